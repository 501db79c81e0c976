Imports System.Text
Imports WMPLib

#Disable Warning IDE1006 ' Naming Styles
Partial Public Class frmblank
    Inherits System.Windows.Forms.Form
#Enable Warning IDE1006 ' Naming Styles

    ''' <summary>
    ''' Inserts one chosen file right after the current item and moves the selection onto it. It
    ''' only acts with MDI children open, the grid hidden and a file selected; any exception is
    ''' dropped by the empty Catch.
    ''' </summary>
    Private Sub addcontent()
        Try
            If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then
                If frmmp4tube.MdiChildren.Count <> 0 Then
                    If flpGridPanel.Visible = False Then
                        If filelocation <> "Nothing Selected" Then
                            If playlistfilepath = "" Then
                                OpenFileDialog1.FileName = ""
                                OpenFileDialog1.Title = "Add Content"
                                OpenFileDialog1.InitialDirectory = pictureFolder
                                OpenFileDialog1.Filter = openfiletypes.ToString
                                If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                                    ' The new file lands directly after the current item. For
                                    ' example, selection 2 inserts at index 3 and selection
                                    ' becomes 3. Insert throws if selection + 1 is greater than
                                    ' Count.
                                    pictureFileList.Insert(selection + 1, OpenFileDialog1.FileName.ToString)
                                    totalfilecount = pictureFileList.Count
                                    selection += 1
                                    loadsettings()
                                End If
                            Else
                                If pictureFileList.Count <> 0 Then
                                    OpenFileDialog1.FileName = ""
                                    OpenFileDialog1.Title = "Add Content"
                                    OpenFileDialog1.InitialDirectory = pictureFolder
                                    OpenFileDialog1.Filter = openfiletypes.ToString
                                    If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                                        ' The list is rebuilt from the player's own playlist so
                                        ' the insert index refers to the items actually loaded in
                                        ' the player.
                                        pictureFileList.Clear()
                                        For i = 0 To AxWindowsMediaPlayer1.currentPlaylist.count - 1
                                            pictureFileList.Add(AxWindowsMediaPlayer1.currentPlaylist(i).sourceURL)
                                        Next
                                        pictureFileList.Insert(playlistitemnumber, OpenFileDialog1.FileName.ToString)
                                        totalfilecount = pictureFileList.Count
                                        selection = playlistitemnumber
                                        ' Clearing the path leaves playlist mode, so later adds
                                        ' and removes use pictureFileList directly.
                                        playlistfilepath = ""
                                        loadsettings()
                                    End If
                                Else
                                    OpenFileDialog1.FileName = ""
                                    OpenFileDialog1.Title = "Add Content"
                                    OpenFileDialog1.InitialDirectory = pictureFolder
                                    OpenFileDialog1.Filter = openfiletypes.ToString
                                    If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                                        pictureFileList.Clear()
                                        For i = 0 To AxWindowsMediaPlayer1.currentPlaylist.count - 1
                                            pictureFileList.Add(AxWindowsMediaPlayer1.currentPlaylist(i).sourceURL)
                                        Next
                                        pictureFileList.Insert(playlistitemnumber, OpenFileDialog1.FileName.ToString)
                                        totalfilecount = pictureFileList.Count
                                        selection = playlistitemnumber
                                        playlistfilepath = ""
                                        loadsettings()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' This forces bringbackgrid to rebuild the grid, because the list length now
                ' differs from 0 whenever the list is non-empty.
                filelistlot = 0
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Removes the current item and steps the selection back one, wrapping from the first item to
    ''' the end. At least one item always remains.
    ''' </summary>
    Private Sub removecontent()
        Try
            If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then
                If frmmp4tube.MdiChildren.Count <> 0 Then
                    If flpGridPanel.Visible = False Then
                        If filelocation <> "Nothing Selected" Then
                            If playlistfilepath = "" Then
                                If pictureFileList.Count > 1 Then
                                    ' The index to delete is saved first, because selection moves
                                    ' before the removal.
                                    Dim currentselection1 As Integer = selection
                                    If selection = 0 Then
                                        ' This is computed against the list before RemoveAt. With
                                        ' 5 items, selection becomes 3, which is the last valid
                                        ' index once the list drops to 4.
                                        selection = pictureFileList.Count - 2
                                    Else
                                        selection -= 1
                                    End If
                                    ' loadsettings runs after the item is removed, so selection
                                    ' indexes the shortened list.
                                    pictureFileList.RemoveAt(currentselection1)
                                    totalfilecount = pictureFileList.Count
                                    loadsettings()
                                End If
                            Else
                                If pictureFileList.Count <> 0 Then
                                    pictureFileList.Clear()
                                    For i = 0 To AxWindowsMediaPlayer1.currentPlaylist.count - 1
                                        pictureFileList.Add(AxWindowsMediaPlayer1.currentPlaylist(i).sourceURL)
                                    Next
                                    If pictureFileList.Count > 1 Then
                                        ' playlistitemnumber is 1-based, so item 1 is index 0.
                                        Dim currentselection1 As Integer = playlistitemnumber - 1
                                        If playlistitemnumber = 1 Then
                                            selection = AxWindowsMediaPlayer1.currentPlaylist.count - 2
                                        Else
                                            selection = playlistitemnumber - 2
                                        End If
                                        ' After the list is copied out of the player, playlist
                                        ' mode is left, so the next edit goes through the plain
                                        ' list branch.
                                        playlistfilepath = ""
                                        pictureFileList.RemoveAt(currentselection1)
                                        totalfilecount = pictureFileList.Count
                                        loadsettings()
                                    End If

                                Else
                                    pictureFileList.Clear()
                                    For i = 0 To AxWindowsMediaPlayer1.currentPlaylist.count - 1
                                        pictureFileList.Add(AxWindowsMediaPlayer1.currentPlaylist(i).sourceURL)
                                    Next
                                    If pictureFileList.Count > 1 Then
                                        Dim currentselection1 As Integer = playlistitemnumber - 1
                                        If playlistitemnumber = 1 Then
                                            selection = AxWindowsMediaPlayer1.currentPlaylist.count - 2
                                        Else
                                            selection = playlistitemnumber - 2
                                        End If
                                        playlistfilepath = ""
                                        pictureFileList.RemoveAt(currentselection1)
                                        totalfilecount = pictureFileList.Count
                                        loadsettings()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                filelistlot = 0
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The input is 1-based. Blank input, Cancel and non-numeric text fail the implicit
    ''' string-to-number conversion, and the empty Catch then leaves playback unchanged.
    ''' </summary>
    Public Sub jumptotrack()
        Dim tracknumber As String = InputBox("Start from a specific track?", " ", "1")
        Try
            If playlistfilepath <> "" Then
                ' A value of zero or below, or one past the end, falls back to the first item.
                If tracknumber <= 0 Then
                    AxWindowsMediaPlayer1.Ctlcontrols.playItem(AxWindowsMediaPlayer1.currentPlaylist(0))
                    playlistitemnumber = 1
                    loadsettings()
                ElseIf tracknumber = 1 Then
                    AxWindowsMediaPlayer1.Ctlcontrols.playItem(AxWindowsMediaPlayer1.currentPlaylist(0))
                    playlistitemnumber = 1
                    loadsettings()
                ElseIf tracknumber > 1 AndAlso tracknumber <= AxWindowsMediaPlayer1.currentPlaylist.count Then
                    ' For example, input 3 plays currentPlaylist(2) and stores 3 as
                    ' playlistitemnumber.
                    AxWindowsMediaPlayer1.Ctlcontrols.playItem(AxWindowsMediaPlayer1.currentPlaylist(CInt(tracknumber - 1)))
                    playlistitemnumber = tracknumber
                    loadsettings()
                Else
                    AxWindowsMediaPlayer1.Ctlcontrols.playItem(AxWindowsMediaPlayer1.currentPlaylist(0))
                    playlistitemnumber = 1
                    loadsettings()
                End If
            Else
                If tracknumber <= 0 Then
                    selection = 0
                    loadsettings()
                ElseIf tracknumber <= pictureFileList.Count Then
                    ' The 1-based input becomes the 0-based selection, so input 1 gives selection
                    ' 0.
                    selection = tracknumber - 1
                    loadsettings()
                Else
                    selection = 0
                    loadsettings()
                End If
            End If
            tracknumber = ""
        Catch
        End Try
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Set before Close() so the value is already 1 when the form's closing events run.
        closevar = 1
        Close()
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        loadvideorandom()
    End Sub

    Private Sub NextImageRightToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NextImageRightToolStripMenuItem.Click
        NextVideoRight()
    End Sub

    Private Sub PreviousImageLeftToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviousImageLeftToolStripMenuItem.Click
        NextVideoLeft()
    End Sub

    Private Sub IndividualSlideshowWToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles IndividualSlideshowWToolStripMenuItem1.Click
        individualslideshowsub()
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        skipforward()
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        skipbackward()
    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs)
        frmmp4tube.ToolStripMenuItem2a.PerformClick()
    End Sub

    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        restartmedia()
    End Sub

    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        frmmp4tube.ToolStripMenuItem3a.PerformClick()
    End Sub

    Private Sub restartmedia()
        ' Only acts while playing with the browser hidden. Without an HLS source the settings are
        ' also reloaded after seeking to 0.
        If hlssource = Nothing Then
            If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying AndAlso webbrowser1control.Visible = False Then
                AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                loadsettings()
            End If
        ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying AndAlso webbrowser1control.Visible = False Then
            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
        End If
    End Sub

    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles MaximizeRestoreToolStripMenuItem.Click
        maximize()
    End Sub

    Private Sub ClearAllEToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearAllEToolStripMenuItem.Click
        frmmp4tube.ToolStripMenuItem7a.PerformClick()
    End Sub

    Private Sub SlideshowAllEnterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SlideshowAllEnterToolStripMenuItem.Click
        frmmp4tube.ToolStripMenuItem10a.PerformClick()
    End Sub

    Private Sub LocateGifInSpecificFolderinsertToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LocateGifInSpecificFolderinsertToolStripMenuItem.Click
        Process.Start("explorer.exe", "/select," & filelocation)
    End Sub

    Private Sub SendcopyoffiletodesktopToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SendcopyoffiletodesktopToolStripMenuItem1.Click
        Try
            ' CopyFile without overwrite throws when the destination exists. Every failure here,
            ' whatever the cause, shows the same message.
            My.Computer.FileSystem.CopyFile(filelocation, Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\" & filelocation.Substring(filelocation.LastIndexOf(Path.DirectorySeparatorChar)))
        Catch
            MsgBox("The file already exists!", MsgBoxStyle.Exclamation, "")
        End Try
    End Sub

    Private Sub AboutPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutPToolStripMenuItem.Click
        showabout()
    End Sub

    ''' <summary>
    ''' Dragging needs the left button (nButton 1) and a move on both axes away from the press
    ''' point. tilevar 1 moves this form, and 0 moves the main form instead.
    ''' </summary>
    Private Sub AxWindowsMediaPlayer1_MouseMoveEvent(sender As Object, e As AxWMPLib._WMPOCXEvents_MouseMoveEvent) Handles AxWindowsMediaPlayer1.MouseMoveEvent
        ' While a context menu is open, the move is ignored so the menu keeps focus.
        If ContextMenuStrip1.Visible = False AndAlso ContextMenuStrip3.Visible = False Then
            frmmp4tube.Activate()
            Me.Focus()
            If moveform00 AndAlso mousepositionpoint00.X <> e.fX AndAlso mousepositionpoint00.Y <> e.fY AndAlso e.nButton = 1 AndAlso frmmp4tube.tilevar = 1 Then
                MoveForm2()
            ElseIf moveform00 AndAlso mousepositionpoint00.X <> e.fX AndAlso mousepositionpoint00.Y <> e.fY AndAlso e.nButton = 1 AndAlso frmmp4tube.tilevar = 0 Then
                frmmp4tube.MoveForm()
            End If
            var8 = 1
            focuspanel()
        End If
    End Sub

    Private Sub AxWindowsMediaPlayer1_MouseDownEvent(sender As Object, e As AxWMPLib._WMPOCXEvents_MouseDownEvent) Handles AxWindowsMediaPlayer1.MouseDownEvent
        ' The point is reset on every press, so a non-left press never keeps a stale drag origin.
        mousepositionpoint00 = New Point(0, 0)
        If e.nButton = 1 Then
            moveform00 = True
            mousepositionpoint00 = New Point(e.fX, e.fY)
        End If
        ' var8 is 1 while the pointer is pressed or moving over the viewer, and 0 after release.
        var8 = 1
    End Sub

    Private Sub AxWindowsMediaPlayer1_MouseUpEvent(sender As Object, e As AxWMPLib._WMPOCXEvents_MouseUpEvent) Handles AxWindowsMediaPlayer1.MouseUpEvent
        moveform00 = False
        var8 = 0
        focuspanel()
    End Sub

    Private Sub PictureBox1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove, Label1.MouseMove, Label3.MouseMove, Label2.MouseMove, Label4.MouseMove
        If ContextMenuStrip1.Visible = False AndAlso ContextMenuStrip3.Visible = False Then
            frmmp4tube.Activate()
            Me.Focus()
            ' Same drag rule as the player's MouseMove, using the WinForms left button for this
            ' form's own controls.
            If moveform00 AndAlso mousepositionpoint00.X <> e.Location.X AndAlso mousepositionpoint00.Y <> e.Location.Y AndAlso e.Button = Windows.Forms.MouseButtons.Left AndAlso frmmp4tube.tilevar = 1 Then
                MoveForm2()
            ElseIf moveform00 AndAlso mousepositionpoint00.X <> e.Location.X AndAlso mousepositionpoint00.Y <> e.Location.Y AndAlso e.Button = Windows.Forms.MouseButtons.Left AndAlso frmmp4tube.tilevar = 0 Then
                frmmp4tube.MoveForm()
            End If
            var8 = 1
            focuspanel()
        End If
    End Sub

    Private Sub PictureBox1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown, Label1.MouseDown, Label3.MouseDown, Label2.MouseDown, Label4.MouseDown
        ' Only a left press starts a drag. Other buttons just clear the origin.
        mousepositionpoint00 = New Point(0, 0)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            moveform00 = True
            mousepositionpoint00 = e.Location
        End If
        var8 = 1
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp, Label1.MouseUp, Label3.MouseUp, Label2.MouseUp, Label4.MouseUp
        moveform00 = False
        var8 = 0
        focuspanel()
    End Sub

    ''' <summary>
    ''' Writes an extended M3U: a header line, then for each item a blank line, "#EXTINF:0," and the
    ''' path. Only licensed use with MDI children open reaches the dialog.
    ''' </summary>
    Public Sub saveplaylist()
        If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then
            ' Slashes and colons from the current date and time are replaced with dots because
            ' Windows file names cannot contain them.
            SaveFileDialog1.FileName = "playlist_" & Now.ToString.Replace("/", ".").Replace(":", ".") & ".m3u"
            SaveFileDialog1.Filter = "Playlist files (*.m3u)|*.m3u"
            If frmmp4tube.MdiChildren.Count <> 0 Then
                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    Try
                        ' On .NET Framework, Encoding.Default is the system ANSI code page, so
                        ' paths outside it cannot be written exactly.
                        Dim fileEncoding As Encoding = Encoding.Default
                        ' Append is False, so an existing file chosen in the dialog is
                        ' overwritten.
                        Dim fileWriter As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(SaveFileDialog1.FileName.ToString, False, fileEncoding)
                        fileWriter.WriteLine("#EXTM3U")
                        ' In list mode with an empty list, only the header is written.
                        If playlistfilepath = "" AndAlso pictureFileList.Count <> 0 Then
                            For i = 0 To pictureFileList.Count - 1
                                fileWriter.WriteLine("")
                                fileWriter.WriteLine("#EXTINF:0,")
                                fileWriter.WriteLine(pictureFileList(i).TrimEnd())
                            Next
                        ElseIf playlistfilepath <> "" Then
                            For i = 0 To AxWindowsMediaPlayer1.currentPlaylist.count - 1
                                fileWriter.WriteLine("")
                                fileWriter.WriteLine("#EXTINF:0,")
                                fileWriter.WriteLine(AxWindowsMediaPlayer1.currentPlaylist(i).sourceURL.TrimEnd())
                            Next
                        End If
                        fileWriter.Close()
                    Catch
                        MsgBox("Please allow the application to proceed and try again.", MsgBoxStyle.Exclamation, " ")
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches from the grid to the single-item view. It only acts when loading is 4 and a file is
    ''' selected; var1 is set either way.
    ''' </summary>
    Private Sub hidegrid()
        If loading = 4 AndAlso filelocation <> "Nothing Selected" Then
            ' IndexOf returns -1 when filelocation is not in the list.
            selection = pictureFileList.IndexOf(filelocation)
            Label1.Height = 40
            resizebrowser()
            Tabcontrol1.SendToBack()
            Tabcontrol1.Visible = False
            webbrowser1control.SendToBack()
            webbrowser1control.Visible = False
            flpGridPanel.SendToBack()
            flpGridPanel.Visible = False
            Label1.Height = 40
            ' An image keeps the PictureBox on top. Otherwise only the player is shown.
            If PictureBox1.ImageLocation <> Nothing Then
                PictureBox1.BringToFront()
                PictureBox1.Visible = True
                AxWindowsMediaPlayer1.Visible = True
            Else
                AxWindowsMediaPlayer1.Visible = True
            End If
            Label1.Height = 40
            uimodefunction()
            ' The buttons are raised after uimodefunction so they stay above the viewer.
            Button2.BringToFront()
            Button3.BringToFront()
            Button4.BringToFront()
            Button5.BringToFront()
            Button6.BringToFront()
            Label1.Height = 40
        End If
        var1 = 1
    End Sub

    ''' <summary>
    ''' Shows the grid again, rebuilding it only when the list length differs from filelistlot.
    ''' </summary>
    Private Sub bringbackgrid()
        If loading = 4 Then
            If pictureFileList.Count <> filelistlot Then
                ' The wait cursor covers the grid rebuild.
                Cursor = Cursors.WaitCursor
                LoadGridStructure()
            End If
            Button2.SendToBack()
            Button3.SendToBack()
            Button4.SendToBack()
            Button5.SendToBack()
            Button6.SendToBack()
            flpGridPanel.Visible = True
            PictureBox1.Visible = False
            PictureBox1.SendToBack()
            AxWindowsMediaPlayer1.Visible = False
            AxWindowsMediaPlayer1.SendToBack()
            Tabcontrol1.SendToBack()
            Tabcontrol1.Visible = False
            webbrowser1control.SendToBack()
            webbrowser1control.Visible = False
            resizebrowser()
            uimodefunction()
            ' Panel1 and then the grid are raised last so they sit above everything hidden here.
            Panel1.BringToFront()
            flpGridPanel.BringToFront()
        End If
        var1 = 1
    End Sub

    ''' <summary>
    ''' The wheel is turned into Up and Down key presses so it moves the highlighted item in an open
    ''' context menu.
    ''' </summary>
    Private Sub ContextMenuStrip1_MouseWheel(sender As Object, e As MouseEventArgs) Handles ContextMenuStrip3.MouseWheel, ContextMenuStrip1.MouseWheel, ContextMenuStrip5.MouseWheel
        If e.Delta > 0 Then
            SendKeys.Send("{UP}")
        Else
            SendKeys.Send("{DOWN}")
        End If
    End Sub

    Private Sub AxWindowsMediaPlayer1_DoubleClickEvent(sender As Object, e As AxWMPLib._WMPOCXEvents_DoubleClickEvent) Handles AxWindowsMediaPlayer1.DoubleClickEvent
        ' A double-click on the player always leaves full screen.
        AxWindowsMediaPlayer1.fullScreen = False
    End Sub

    Private Sub AxWindowsMediaPlayer1_ClickEvent(sender As Object, e As AxWMPLib._WMPOCXEvents_ClickEvent) Handles AxWindowsMediaPlayer1.ClickEvent
        Try
            ' Holding Alt, having the grid visible, or having no file suppresses all click
            ' actions.
            If filelocation <> Nothing AndAlso Not flpGridPanel.Visible AndAlso Not My.Computer.Keyboard.AltKeyDown Then
                ' Clicks at or below Label4's top edge are ignored unless uimode is 0.
                If e.fY < Label4.Location.Y OrElse uimode = 0 Then
                    ' nButton is a button flag: 1 left, 2 right, 4 middle. A left click in a
                    ' normal window maximizes and hides the grid. In a maximized window it calls
                    ' maximize again and brings the grid back.
                    If e.nButton = 1 AndAlso frmmp4tube.MenuStrip2.Visible AndAlso WindowState = FormWindowState.Normal Then
                        maximize()
                        hidegrid()
                    ElseIf e.nButton = 1 AndAlso frmmp4tube.MenuStrip2.Visible AndAlso WindowState = FormWindowState.Maximized Then
                        maximize()
                        bringbackgrid()
                    ElseIf e.nButton = 1 AndAlso Not frmmp4tube.MenuStrip2.Visible AndAlso WindowState = FormWindowState.Maximized Then
                        maximize()
                        bringbackgrid()
                    ElseIf e.nButton = 1 AndAlso Not frmmp4tube.MenuStrip2.Visible AndAlso WindowState = FormWindowState.Normal Then
                        maximize()
                        hidegrid()
                    ElseIf e.nButton = 2 AndAlso Tabcontrol1.Visible = False Then
                        ContextMenuStrip1.Show(MousePosition.X, MousePosition.Y)
                    ElseIf e.nButton = 2 AndAlso Tabcontrol1.Visible = True Then
                        ContextMenuStrip3.Show(MousePosition.X, MousePosition.Y)
                    ElseIf e.nButton = 4 Then
                        If WindowState = FormWindowState.Normal Then
                            frmmp4tube.ToolStripMenuItem3a.PerformClick()
                        Else
                            loadvideo()
                        End If
                    Else
                        ' Any other button value shows a random frame.
                        randomframe()
                    End If
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseClick
        Try
            If filelocation <> Nothing AndAlso Not flpGridPanel.Visible AndAlso Not My.Computer.Keyboard.AltKeyDown Then
                ' The press point stored by MouseDown is used here, not the click location.
                If mousepositionpoint00.Y < Label4.Location.Y OrElse uimode = 0 Then
                    If e.Button = Windows.Forms.MouseButtons.Left AndAlso frmmp4tube.MenuStrip2.Visible AndAlso WindowState = FormWindowState.Normal Then
                        maximize()
                        hidegrid()
                    ElseIf e.Button = Windows.Forms.MouseButtons.Left AndAlso frmmp4tube.MenuStrip2.Visible AndAlso WindowState = FormWindowState.Maximized Then
                        maximize()
                        bringbackgrid()
                    ElseIf e.Button = Windows.Forms.MouseButtons.Left AndAlso Not frmmp4tube.MenuStrip2.Visible AndAlso WindowState = FormWindowState.Maximized Then
                        maximize()
                        bringbackgrid()
                    ElseIf e.Button = Windows.Forms.MouseButtons.Left AndAlso Not frmmp4tube.MenuStrip2.Visible AndAlso WindowState = FormWindowState.Normal Then
                        maximize()
                        hidegrid()
                    ElseIf e.Button = Windows.Forms.MouseButtons.Right AndAlso Tabcontrol1.Visible = False Then
                        ContextMenuStrip1.Show(MousePosition.X, MousePosition.Y)
                    ElseIf e.Button = Windows.Forms.MouseButtons.Middle Then
                        If WindowState = FormWindowState.Normal Then
                            frmmp4tube.ToolStripMenuItem3a.PerformClick()
                        Else
                            loadvideo()
                        End If
                    End If
                End If
            End If
        Catch
        End Try
    End Sub

    Public Sub fullscreen()
        Label1.Height = 40
        ' The main form switches to full screen first, then its menu item is clicked.
        frmmp4tube.fullscreen()
        frmmp4tube.ToolStripMenuItem5a.PerformClick()
    End Sub

    Private Sub ExitBToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitBToolStripMenuItem.Click
        frmmp4tube.closingfunction()
    End Sub

    Private Sub FullscreenFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FullscreenFToolStripMenuItem.Click
        fullscreen()
    End Sub

    Private Sub OnTopIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OnTopIToolStripMenuItem.Click
        ' This toggles TopMost on the main form, not on this window.
        If frmmp4tube.TopMost = False Then
            frmmp4tube.TopMost = True
        Else
            frmmp4tube.TopMost = False
        End If
    End Sub

    Private Sub OpenFileLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenFileLToolStripMenuItem.Click
        frmmp4tube.ToolStripMenuItem11a.PerformClick()
    End Sub

    Private Sub ViewFolderDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewFolderDToolStripMenuItem.Click
        frmmp4tube.ToolStripMenuItem4a.PerformClick()
    End Sub

    Private Sub ViewMultipleFoldersToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ViewMultipleFoldersToolStripMenuItem1.Click
        frmmp4tube.multipleyes()
    End Sub

    Private Sub ChangeDefaultFolderF4ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChangeDefaultFolderF4ToolStripMenuItem.Click
        frmmp4tube.newhomefolder()
    End Sub

    Private Sub GifscreencapturetoolToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles GifscreencapturetoolToolStripMenuItem1.Click
        frmmp4tube.save()
        frmmp4tube.setcover()
    End Sub

    Private Sub SecToolStripMenuItem0_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem0.Click
        ' The slideshow interval is in milliseconds, so 500 is half a second. The menu steps up by
        ' 500 to 5000.
        Timer2.Interval = 500
    End Sub

    Private Sub SecToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem1.Click
        Timer2.Interval = 1000
    End Sub

    Private Sub SecToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem2.Click
        Timer2.Interval = 1500
    End Sub

    Private Sub SecToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem3.Click
        Timer2.Interval = 2000
    End Sub

    Private Sub SecToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem4.Click
        Timer2.Interval = 2500
    End Sub

    Private Sub SecToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem5.Click
        Timer2.Interval = 3000
    End Sub

    Private Sub SecToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem6.Click
        Timer2.Interval = 3500
    End Sub

    Private Sub SecToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem7.Click
        Timer2.Interval = 4000
    End Sub

    Private Sub SecToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem8.Click
        Timer2.Interval = 4500
    End Sub

    Private Sub SecToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem9.Click
        Timer2.Interval = 5000
    End Sub

    Private Sub ToolStripMenuItem9_Click_1(sender As Object, e As EventArgs) Handles PausePlayToolStripMenuItem.Click
        pauseplay()
    End Sub
End Class
