Partial Public Class frmblank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The tile's background for the main window's colour mode: the main window's colour, drawn
    ''' over with the randomcolorvar gradient in colour mode (2).
    ''' </summary>
    Public Sub ColorBackground()
        BackColor = frmmp4tube.BackColor
        If frmmp4tube.colormode = 2 AndAlso ClientRectangle.Width > 0 AndAlso ClientRectangle.Height > 0 Then
            BackgroundImage = Gradient2D(ClientRectangle)
        Else
            BackgroundImage = Nothing
        End If
    End Sub

    Public Sub BlackBackground()
        BackgroundImage = Nothing
        BackColor = Color.Black
    End Sub

    ''' <summary>
    ''' The file-type tests compare the current item's extension with the lists of frmblank.Constructor.vb:
    ''' filelocation for audio and GIF, pictureFileList(selection) without a playlist file and
    ''' the player's current media with one. filetypes holds the items that Timer4 advances after
    ''' the slideshow interval, filetypes2 the still pictures shown in PictureBox1.
    ''' </summary>
    Public Function audiofiletypes() As Boolean
        Return currentfiletype(filetypes1, 0)
    End Function

    Public Function giffiletype() As Boolean
        Return currentfiletype(filetypes3, 0)
    End Function

    Private Function playlistfiletypes() As Boolean
        Return currentfiletype(filetypes, 1)
    End Function

    Private Function playlistfiletypes0() As Boolean
        Return currentfiletype(filetypes, 2)
    End Function

    Private Function playlistfiletypes2() As Boolean
        Return currentfiletype(filetypes2, 1)
    End Function

    Private Function playlistfiletypes00() As Boolean
        Return currentfiletype(filetypes2, 2)
    End Function

    ''' <summary>
    ''' source 0 is filelocation, 1 pictureFileList(selection) and 2 the player's current media.
    ''' A missing item counts as no match.
    ''' </summary>
    Private Function currentfiletype(types() As String, source As Integer) As Boolean
        Try
            Dim item As String
            If source = 0 Then
                item = filelocation
            ElseIf source = 1 Then
                item = pictureFileList(selection)
            Else
                item = AxWindowsMediaPlayer1.currentMedia.sourceURL
            End If
            Return types.Contains(Path.GetExtension(item).ToLower())
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The playlist control panel: sets this tile's playlist state, numbered as in the playlist
    ''' combo: repeat 0, sequential 1, shuffled 2, stop 3.
    ''' </summary>
    Public Sub loadplaylist()
        Dim answer As String = InputBox("Playlist state:" & vbNewLine & "0: repeat single media" & vbNewLine & "1: sequential playlist" & vbNewLine & "2: shuffle playlist" & vbNewLine & "3: stop playlist", " ", playlistmode.ToString())
        If answer = "0" OrElse answer = "1" OrElse answer = "2" OrElse answer = "3" Then
            playlistmode = CInt(answer)
        End If
    End Sub

    ''' <summary>
    ''' The player reads the .m3u at playlistfilepath into its playlist, and loadsettings shows its
    ''' current item.
    ''' </summary>
    Private Sub loadplaylistfile()
        Try
            AxWindowsMediaPlayer1.URL = playlistfilepath
            loadsettings()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Sets the slideshow interval of every tile, in seconds.
    ''' </summary>
    Private Sub changegolobalinterval()
        Try
            Dim userinput As String = InputBox("Please enter the desired global transition interval in seconds:", " ", (Timer2.Interval / 1000).ToString())
            If userinput <> Nothing AndAlso userinput > 0 Then
                For Each child1 As frmblank In frmmp4tube.MdiChildren
                    child1.Timer2.Interval = (1000 * userinput)
                Next
            End If
        Catch
            MsgBox("Please enter only valid numerical values.", MsgBoxStyle.Exclamation, " ")
        End Try
    End Sub

    ''' <summary>
    ''' The disc player's wheel raises or lowers its volume.
    ''' </summary>
    Private Sub panel2mousewheel(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Delta > 0 Then
            increasediscfilevol()
        Else
            decreasediscfilevol()
        End If
    End Sub

    Private Sub Panel1_MouseWheel(sender As Object, e As MouseEventArgs) Handles Panel1.MouseWheel
        If Control.ModifierKeys = Keys.Alt Then
            If e.Delta > 0 Then
                zoomin()
            Else
                zoomout()
            End If
        End If
    End Sub

    Private Sub zoomin()
        zoompicture(zoomratio)
    End Sub

    Private Sub zoomout()
        zoompicture(1 / zoomratio)
    End Sub

    ''' <summary>
    ''' Timer1 lays PictureBox1 out over the tile on every tick, so the tile itself is scaled about
    ''' its centre and the picture follows it.
    ''' </summary>
    Private Sub zoompicture(ratio As Double)
        Dim newsize As New Size(CInt(Width * ratio), CInt(Height * ratio))
        Bounds = New Rectangle(Left - (newsize.Width - Width) \ 2, Top - (newsize.Height - Height) \ 2, newsize.Width, newsize.Height)
    End Sub
End Class
