' Stand-in for the PVS.MediaPlayer library (a Media Foundation player), which is not served here:
' a plain player that keeps the file, position, volume and display settings it is given and
' raises its events. It is a stand-in for the renderer: nothing is decoded or shown, and the
' position only moves when it is set or stepped.

Namespace PVS.MediaPlayer

    Public Enum DisplayMode
        Stretch
        CoverDisplay
    End Enum

    Public Enum DisplayShape
        Normal
    End Enum

    ''' <summary>Metadata of the media being played.</summary>
    Public Class Metadata
    End Class

    Public Class Player
        Implements IDisposable

        Friend FileName As String

        Public Sub New()
            Display = New PlayerDisplay()
            Events = New PlayerEvents()
            Position = New PlayerPosition(Me)
            Media = New PlayerMedia(Me)
            Audio = New PlayerAudio()
            Copy = New PlayerCopy(Me)
        End Sub

        ''' <summary>Whether the player can be used; the stand-in always can.</summary>
        Public Shared ReadOnly Property MFPresent As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Display As PlayerDisplay
        Public ReadOnly Property Events As PlayerEvents
        Public ReadOnly Property Position As PlayerPosition
        Public ReadOnly Property Media As PlayerMedia
        Public ReadOnly Property Audio As PlayerAudio
        Public ReadOnly Property Copy As PlayerCopy
        Public Property Repeat As Boolean
        Public Property SleepDisabled As Boolean

        ''' <summary>True while media is open and not paused.</summary>
        Public ReadOnly Property Playing As Boolean
            Get
                Return FileName IsNot Nothing AndAlso Not Paused
            End Get
        End Property

        ''' <summary>Pausing takes effect only while media is open.</summary>
        Public Property Paused As Boolean
            Get
                Return _paused
            End Get
            Set(value As Boolean)
                _paused = value AndAlso FileName IsNot Nothing
            End Set
        End Property
        Private _paused As Boolean

        Public Sub Play(fileName As String)
            Me.FileName = fileName
            _paused = False
            Media.Read(fileName)
            Position.Reset()
            Events.RaiseMediaStarted(Me)
            Events.RaiseMediaPositionChanged(Me)
        End Sub

        Public Sub [Stop]()
            FileName = Nothing
            _paused = False
            Media.Read(Nothing)
            Position.Reset()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            [Stop]()
        End Sub
    End Class

    Public Class PlayerDisplay
        ''' <summary>The window the video would be drawn on.</summary>
        Public Property Window As Control
        Public Property Mode As DisplayMode = DisplayMode.Stretch
        Public Property Shape As DisplayShape = DisplayShape.Normal
        Public Property DragEnabled As Boolean
    End Class

    Public Class PlayerEvents
        Public Event MediaStarted As EventHandler
        Public Event MediaEnded As EventHandler
        Public Event MediaPositionChanged As EventHandler

        Friend Sub RaiseMediaStarted(sender As Player)
            RaiseEvent MediaStarted(sender, EventArgs.Empty)
        End Sub

        Friend Sub RaiseMediaEnded(sender As Player)
            RaiseEvent MediaEnded(sender, EventArgs.Empty)
        End Sub

        Friend Sub RaiseMediaPositionChanged(sender As Player)
            RaiseEvent MediaPositionChanged(sender, EventArgs.Empty)
        End Sub
    End Class

    Public Class PlayerPosition
        ' Time of one step when the frame rate is not known (25 frames a second).
        Private Shared ReadOnly FrameTime As TimeSpan = TimeSpan.FromMilliseconds(40)
        Private ReadOnly _player As Player
        Private _position As TimeSpan

        Friend Sub New(player As Player)
            _player = player
        End Sub

        ''' <summary>Position from the beginning of the media; it keeps what is set. When the media's
        ''' length is known, a position at or past it is the end of the media.</summary>
        Public Property FromBegin As TimeSpan
            Get
                Return _position
            End Get
            Set(value As TimeSpan)
                If _player.FileName Is Nothing Then Return
                If value < TimeSpan.Zero Then value = TimeSpan.Zero
                Dim length As TimeSpan = _player.Media.Duration
                If length > TimeSpan.Zero AndAlso value >= length Then
                    ' Reaching the end starts again with Repeat, and otherwise ends the media.
                    If Not _player.Repeat Then
                        _player.Stop()
                        _player.Events.RaiseMediaEnded(_player)
                        Return
                    End If
                    value = TimeSpan.Zero
                End If
                _position = value
                _player.Events.RaiseMediaPositionChanged(_player)
            End Set
        End Property

        ''' <summary>Position from the start of playback; the same as FromBegin here.</summary>
        Public Property FromStart As TimeSpan
            Get
                Return FromBegin
            End Get
            Set(value As TimeSpan)
                FromBegin = value
            End Set
        End Property

        ''' <summary>Time left to the end of the media (zero when its length is not known).</summary>
        Public ReadOnly Property ToEnd As TimeSpan
            Get
                Dim left As TimeSpan = _player.Media.Duration - _position
                Return If(left > TimeSpan.Zero, left, TimeSpan.Zero)
            End Get
        End Property

        ''' <summary>Moves by a number of frames, backwards when negative.</summary>
        Public Sub [Step](frames As Integer)
            FromBegin = _position + TimeSpan.FromTicks(FrameTime.Ticks * frames)
        End Sub

        Friend Sub Reset()
            _position = TimeSpan.Zero
        End Sub
    End Class

    Public Class PlayerMedia
        Private ReadOnly _player As Player
        Private _duration As TimeSpan

        Friend Sub New(player As Player)
            _player = player
        End Sub

        ''' <summary>Length of the media, as far as its headers tell; zero otherwise.</summary>
        Public ReadOnly Property Duration As TimeSpan
            Get
                Return _duration
            End Get
        End Property

        ''' <summary>Metadata of the media being played, or Nothing when none is open.</summary>
        Public Function GetMetadata() As Metadata
            Return If(_player.FileName Is Nothing, Nothing, New Metadata())
        End Function

        Friend Sub Read(fileName As String)
            Dim seconds As Double = 0
            Dim size As Size
            If fileName IsNot Nothing Then ReadMediaInfo(fileName, seconds, size)
            _duration = TimeSpan.FromSeconds(seconds)
        End Sub
    End Class

    Public Class PlayerAudio
        Private _volume As Single = 1

        ''' <summary>0 to 1.</summary>
        Public Property Volume As Single
            Get
                Return _volume
            End Get
            Set(value As Single)
                _volume = Math.Max(0, Math.Min(1, value))
            End Set
        End Property

        Public Property Mute As Boolean
    End Class

    Public Class PlayerCopy
        Private ReadOnly _player As Player

        Friend Sub New(player As Player)
            _player = player
        End Sub

        ''' <summary>Copies the video picture to the clipboard: with nothing decoded, a black
        ''' picture the size of the display window.</summary>
        Public Sub ToClipboard()
            Dim window As Control = _player.Display.Window
            If _player.FileName Is Nothing OrElse window Is Nothing Then Return
            Dim area As Size = window.ClientSize
            If area.Width <= 0 OrElse area.Height <= 0 Then Return
            Using picture As New Bitmap(area.Width, area.Height), g As Graphics = Graphics.FromImage(picture)
                g.Clear(Color.Black)
                Clipboard.SetImage(picture)
            End Using
        End Sub
    End Class

End Namespace
