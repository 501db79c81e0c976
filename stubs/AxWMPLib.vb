' Stand-in for the Windows Media Player ActiveX control (AxWMPLib/WMPLib), which is not served here:
' a plain control that keeps the player's state (address, play state, playlist, settings),
' reads .m3u playlists, shows pictures and leaves a black area for video and audio. It is a
' stand-in for the renderer: nothing is decoded; the position moves with the clock while playing.

Imports System.ComponentModel
Imports WMPLib

Namespace WMPLib

    ''' <summary>
    ''' The real WMPPlayState also has ScanForward (4), ScanReverse (5), Buffering (6), Waiting (7),
    ''' MediaEnded (8), Ready (10), Reconnecting (11) and Last (12); this stub never reports any of
    ''' them, so handlers that wait for those states never run here.
    ''' </summary>
    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsTransitioning = 9
    End Enum

    ''' <summary>One media item: a file or an address.</summary>
    Public Class WMPMedia
        Private ReadOnly _sourceURL As String
        Private _read As Boolean
        Private _duration As Double
        Private _size As Size

        Friend Sub New(sourceURL As String)
            _sourceURL = If(sourceURL, "")
        End Sub

        Public ReadOnly Property sourceURL As String
            Get
                Return _sourceURL
            End Get
        End Property

        ''' <summary>Length in seconds: 0 for pictures, and for media whose headers don't tell it.</summary>
        Public ReadOnly Property duration As Double
            Get
                ReadInfo()
                Return _duration
            End Get
        End Property

        Public ReadOnly Property imageSourceWidth As Integer
            Get
                ReadInfo()
                Return _size.Width
            End Get
        End Property

        Public ReadOnly Property imageSourceHeight As Integer
            Get
                ReadInfo()
                Return _size.Height
            End Get
        End Property

        Public Function isIdentical(other As WMPMedia) As Boolean
            Return other Is Me
        End Function

        Friend ReadOnly Property IsPicture As Boolean
            Get
                Return MediaFiles.IsPicture(_sourceURL)
            End Get
        End Property

        Friend ReadOnly Property IsNetworkAddress As Boolean
            Get
                Return _sourceURL.Contains("://") AndAlso Not _sourceURL.StartsWith("file:", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        Private Sub ReadInfo()
            If _read Then Return
            _read = True
            If IsPicture Then
                _size = PictureSize(_sourceURL)
            Else
                ReadMediaInfo(_sourceURL, _duration, _size)
            End If
        End Sub
    End Class

    Public Class WMPPlaylist
        Friend ReadOnly Items As New List(Of WMPMedia)
        ''' <summary>True while the list was read from an .m3u file, which is read-only.</summary>
        Friend FromFile As Boolean

        Public ReadOnly Property count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As WMPMedia
            Get
                Return Items(index)
            End Get
        End Property

        ''' <summary>Empties the list, unless it was read from a playlist file.</summary>
        Public Sub clear()
            If Not FromFile Then Items.Clear()
        End Sub
    End Class

    ''' <summary>The transport controls; they act on the player they belong to.</summary>
    Public Class WMPControls
        Private ReadOnly _player As AxWMPLib.AxWindowsMediaPlayer

        Friend Sub New(player As AxWMPLib.AxWindowsMediaPlayer)
            _player = player
        End Sub

        Private _position As Double
        Private ReadOnly _clock As New Diagnostics.Stopwatch()

        ''' <summary>Position in seconds. While playing it moves on at the play rate, up to the
        ''' media's length where that is known.</summary>
        Public Property currentPosition As Double
            Get
                Dim duration As Double = If(_player.currentMedia Is Nothing, 0, _player.currentMedia.duration)
                If duration <= 0 Then Return _position
                ' Here the position simply stops at the media's length while playState stays
                ' Playing and no event is raised, unlike the real player, which moves to
                ' MediaEnded (8) and then Stopped, raising PlayStateChange for each.
                Return Math.Min(_position + _clock.Elapsed.TotalSeconds * _player.settings.rate, duration)
            End Get
            Set(value As Double)
                _position = value
                If _clock.IsRunning Then _clock.Restart() Else _clock.Reset()
            End Set
        End Property

        ''' <summary>Starts or stops the clock that moves the position.</summary>
        Friend Sub Run(playing As Boolean)
            _position = currentPosition
            _clock.Reset()
            If playing Then _clock.Start()
        End Sub

        Public ReadOnly Property currentItem As WMPMedia
            Get
                Return _player.currentMedia
            End Get
        End Property

        Public Sub play()
            _player.PlayCurrent()
        End Sub

        Public Sub pause()
            If _player.playState = WMPPlayState.wmppsPlaying Then _player.SetPlayState(WMPPlayState.wmppsPaused)
        End Sub

        Public Sub [stop]()
            If _player.currentMedia Is Nothing Then Return
            currentPosition = 0
            _player.SetPlayState(WMPPlayState.wmppsStopped)
        End Sub

        Public Sub [next]()
            _player.MoveBy(1)
        End Sub

        Public Sub previous()
            _player.MoveBy(-1)
        End Sub

        Public Sub playItem(item As WMPMedia)
            If item IsNot Nothing Then _player.Open(item)
        End Sub
    End Class

    Public Class WMPSettings
        Private _volume As Integer = 50

        ''' <summary>0 to 100.</summary>
        Public Property volume As Integer
            Get
                Return _volume
            End Get
            Set(value As Integer)
                _volume = Math.Max(0, Math.Min(100, value))
            End Set
        End Property

        Public Property rate As Double = 1
    End Class

    Public Class WMPNetwork
        Public Property maxBandwidth As Integer
        Public Property bufferingTime As Integer
    End Class

End Namespace

Namespace AxWMPLib

    ''' <summary>Mouse event data as the player gives it: nButton 1 left, 2 right, 4 middle;
    ''' nShiftState 1 Shift, 2 Ctrl, 4 Alt; fX and fY in the control's client coordinates.</summary>
    Public Class WMPMouseEvent
        Inherits EventArgs
        Public nButton As Short
        Public nShiftState As Short
        Public fX As Integer
        Public fY As Integer

        Public Sub New(nButton As Short, nShiftState As Short, fX As Integer, fY As Integer)
            Me.nButton = nButton
            Me.nShiftState = nShiftState
            Me.fX = fX
            Me.fY = fY
        End Sub
    End Class

    Public Class _WMPOCXEvents_ClickEvent
        Inherits WMPMouseEvent
        Public Sub New(nButton As Short, nShiftState As Short, fX As Integer, fY As Integer)
            MyBase.New(nButton, nShiftState, fX, fY)
        End Sub
    End Class

    Public Class _WMPOCXEvents_DoubleClickEvent
        Inherits WMPMouseEvent
        Public Sub New(nButton As Short, nShiftState As Short, fX As Integer, fY As Integer)
            MyBase.New(nButton, nShiftState, fX, fY)
        End Sub
    End Class

    Public Class _WMPOCXEvents_MouseDownEvent
        Inherits WMPMouseEvent
        Public Sub New(nButton As Short, nShiftState As Short, fX As Integer, fY As Integer)
            MyBase.New(nButton, nShiftState, fX, fY)
        End Sub
    End Class

    Public Class _WMPOCXEvents_MouseMoveEvent
        Inherits WMPMouseEvent
        Public Sub New(nButton As Short, nShiftState As Short, fX As Integer, fY As Integer)
            MyBase.New(nButton, nShiftState, fX, fY)
        End Sub
    End Class

    Public Class _WMPOCXEvents_MouseUpEvent
        Inherits WMPMouseEvent
        Public Sub New(nButton As Short, nShiftState As Short, fX As Integer, fY As Integer)
            MyBase.New(nButton, nShiftState, fX, fY)
        End Sub
    End Class

    Public Class _WMPOCXEvents_PlayStateChangeEvent
        Inherits EventArgs
        Public newState As Integer

        Public Sub New(newState As Integer)
            Me.newState = newState
        End Sub
    End Class

    Public Class _WMPOCXEvents_BufferingEvent
        Inherits EventArgs
        Public start As Boolean

        Public Sub New(start As Boolean)
            Me.start = start
        End Sub
    End Class

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _playlist As New WMPPlaylist()
        Private _url As String = ""
        Private _media As WMPMedia
        Private _state As WMPPlayState = WMPPlayState.wmppsUndefined
        Private _picture As Bitmap

        Public Event ClickEvent(sender As Object, e As _WMPOCXEvents_ClickEvent)
        Public Event DoubleClickEvent(sender As Object, e As _WMPOCXEvents_DoubleClickEvent)
        Public Event MouseDownEvent(sender As Object, e As _WMPOCXEvents_MouseDownEvent)
        Public Event MouseMoveEvent(sender As Object, e As _WMPOCXEvents_MouseMoveEvent)
        Public Event MouseUpEvent(sender As Object, e As _WMPOCXEvents_MouseUpEvent)
        Public Event PlayStateChange(sender As Object, e As _WMPOCXEvents_PlayStateChangeEvent)
        Public Event Buffering(sender As Object, e As _WMPOCXEvents_BufferingEvent)

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            BackColor = Color.Black
            Ctlcontrols = New WMPControls(Me)
        End Sub

        ''' <summary>The designer's saved ActiveX state; kept and otherwise unused.</summary>
        Public Property OcxState As AxHost.State

        Public ReadOnly Property Ctlcontrols As WMPControls
        Public ReadOnly Property settings As New WMPSettings()
        Public ReadOnly Property network As New WMPNetwork()
        Public Property uiMode As String = "full"
        ''' <summary>
        ''' In this stub the value is only stored and the control keeps its size, whereas the real
        ''' player switches to full-screen display while video is playing.
        ''' </summary>
        Public Property fullScreen As Boolean
        Public Property stretchToFit As Boolean
        Public Property windowlessVideo As Boolean
        Public Property enableContextMenu As Boolean = True

        Public ReadOnly Property playState As WMPPlayState
            Get
                Return _state
            End Get
        End Property

        ''' <summary>The media being played, or Nothing when none is open.</summary>
        Public ReadOnly Property currentMedia As WMPMedia
            Get
                Return _media
            End Get
        End Property

        Public ReadOnly Property currentPlaylist As WMPPlaylist
            Get
                Return _playlist
            End Get
        End Property

        ''' <summary>Setting a file or address opens and plays it. An .m3u file fills the playlist
        ''' with its entries and plays the first; an empty value closes the media.</summary>
        Public Property URL As String
            Get
                Return _url
            End Get
            Set(value As String)
                _url = If(value, "")
                _playlist.Items.Clear()
                _playlist.FromFile = False
                If _url = "" Then
                    Open(Nothing)
                    Return
                End If
                If ExtensionOf(_url) = ".m3u" AndAlso File.Exists(_url) Then
                    For Each entry As String In ReadPlaylist(_url)
                        _playlist.Items.Add(New WMPMedia(entry))
                    Next
                    _playlist.FromFile = True
                Else
                    _playlist.Items.Add(New WMPMedia(_url))
                End If
                Open(If(_playlist.count > 0, _playlist(0), Nothing))
            End Set
        End Property

        Public Function newMedia(bstrURL As String) As WMPMedia
            Return New WMPMedia(bstrURL)
        End Function

        ''' <summary>
        ''' BeginInit and EndInit do nothing in this stub, whereas AxHost uses this pair to hold
        ''' back creating the ActiveX control until the designer has applied its saved properties.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' Makes an item the current media and plays it from the start.
        Friend Sub Open(media As WMPMedia)
            _media = media
            Ctlcontrols.currentPosition = 0
            If _picture IsNot Nothing Then _picture.Dispose()
            _picture = If(media IsNot Nothing AndAlso media.IsPicture, LoadPicture(media.sourceURL), Nothing)
            Invalidate()
            If media Is Nothing Then
                SetPlayState(WMPPlayState.wmppsUndefined)
                Return
            End If
            SetPlayState(WMPPlayState.wmppsTransitioning)
            If media.IsNetworkAddress Then
                ' The stub raises Buffering start and end back to back, with no delay and no
                ' Buffering play state, whereas the real player raises them as network buffering
                ' actually begins and ends.
                RaiseEvent Buffering(Me, New _WMPOCXEvents_BufferingEvent(True))
                RaiseEvent Buffering(Me, New _WMPOCXEvents_BufferingEvent(False))
            End If
            SetPlayState(WMPPlayState.wmppsPlaying)
        End Sub

        Friend Sub PlayCurrent()
            If _media Is Nothing Then
                If _playlist.count > 0 Then Open(_playlist(0))
            Else
                SetPlayState(WMPPlayState.wmppsPlaying)
            End If
        End Sub

        ' Moves through the playlist by the given number of items, wrapping at either end.
        Friend Sub MoveBy(offset As Integer)
            Dim count As Integer = _playlist.count
            If count = 0 Then Return
            Dim index As Integer = _playlist.Items.IndexOf(_media)
            Open(_playlist(((index + offset) Mod count + count) Mod count))
        End Sub

        Friend Sub SetPlayState(state As WMPPlayState)
            If state = _state Then Return
            _state = state
            Ctlcontrols.Run(state = WMPPlayState.wmppsPlaying)
            RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent(state))
        End Sub

        ' The entries of an .m3u file: its non-comment lines, relative paths taken from its folder.
        Private Shared Function ReadPlaylist(playlistPath As String) As List(Of String)
            Dim entries As New List(Of String)
            Dim folder As String = Path.GetDirectoryName(Path.GetFullPath(playlistPath))
            For Each line As String In File.ReadAllLines(playlistPath, System.Text.Encoding.Default)
                Dim entry As String = line.Trim()
                If entry = "" OrElse entry.StartsWith("#") Then Continue For
                Try
                    If Not entry.Contains("://") AndAlso Not Path.IsPathRooted(entry) Then
                        entry = Path.GetFullPath(Path.Combine(folder, entry))
                    End If
                Catch ex As Exception
                    ' An entry that is not a valid path is kept as written.
                End Try
                entries.Add(entry)
            Next
            Return entries
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _picture Is Nothing OrElse _picture.Width = 0 OrElse _picture.Height = 0 Then Return
            ' The picture is fitted into the area keeping its shape; it is enlarged only with stretchToFit.
            Dim area As Rectangle = ClientRectangle
            Dim scale As Double = Math.Min(area.Width / _picture.Width, area.Height / _picture.Height)
            If Not stretchToFit Then scale = Math.Min(scale, 1)
            Dim width As Integer = CInt(_picture.Width * scale)
            Dim height As Integer = CInt(_picture.Height * scale)
            e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            e.Graphics.DrawImage(_picture, area.X + (area.Width - width) \ 2, area.Y + (area.Height - height) \ 2, width, height)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            RaiseEvent MouseDownEvent(Me, New _WMPOCXEvents_MouseDownEvent(ButtonCode(e.Button), ShiftCode(), e.X, e.Y))
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            RaiseEvent MouseMoveEvent(Me, New _WMPOCXEvents_MouseMoveEvent(ButtonCode(e.Button), ShiftCode(), e.X, e.Y))
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            RaiseEvent MouseUpEvent(Me, New _WMPOCXEvents_MouseUpEvent(ButtonCode(e.Button), ShiftCode(), e.X, e.Y))
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            RaiseEvent ClickEvent(Me, New _WMPOCXEvents_ClickEvent(ButtonCode(e.Button), ShiftCode(), e.X, e.Y))
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            RaiseEvent DoubleClickEvent(Me, New _WMPOCXEvents_DoubleClickEvent(ButtonCode(e.Button), ShiftCode(), e.X, e.Y))
        End Sub

        Private Shared Function ButtonCode(buttons As MouseButtons) As Short
            Dim code As Short = 0
            If (buttons And MouseButtons.Left) <> 0 Then code = code Or 1S
            If (buttons And MouseButtons.Right) <> 0 Then code = code Or 2S
            If (buttons And MouseButtons.Middle) <> 0 Then code = code Or 4S
            Return code
        End Function

        Private Shared Function ShiftCode() As Short
            Dim code As Short = 0
            If (ModifierKeys And Keys.Shift) <> 0 Then code = code Or 1S
            If (ModifierKeys And Keys.Control) <> 0 Then code = code Or 2S
            If (ModifierKeys And Keys.Alt) <> 0 Then code = code Or 4S
            Return code
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _picture IsNot Nothing Then
                _picture.Dispose()
                _picture = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
