' Menu, button and context-menu handlers for frmblank that pass document viewing, tab switching,
' media playback and link actions on to helpers on this form and on frmmp4tube. Files picked in
' the two open dialogs go to the active browser control, or, for non-HTML documents, to a new tab
' through newtabpage2. The active browser control is wb2c when webviewinstalled is True and
' webbrowser1control otherwise. The browser paths share the fields tempurl, titleurl, textstring,
' docvar and pgvar, and each load path sets them together. Playback handlers drive
' AxWindowsMediaPlayer1 and keep pausevar, Timer5 and Button2's image in step. The link-retrieval,
' clipboard and custom-interval actions run only when a chain of frmmp4tube fields all match.
Imports Gnostice.Controls.WinForms
Imports PVS.MediaPlayer
Imports Microsoft.Web.WebView2.WinForms

Partial Public Class frmblank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a file through OpenFileDialog5, filtered by pdffiles and starting in pictureFolder,
    ''' and always shows it in the active browser control. Unlike loadpdffile, it never opens a tab.
    ''' Any exception from the dialog or the navigation is swallowed without a message, and
    ''' cancelling the dialog changes nothing.
    ''' </summary>
    Private Sub pdfeditorload()
        ' Clearing FileName on every call stops the dialog from preselecting the previous pick.
        OpenFileDialog5.FileName = ""
        OpenFileDialog5.Title = "Open"
        OpenFileDialog5.InitialDirectory = pictureFolder
        OpenFileDialog5.Filter = pdffiles.ToString
        Try
            If (OpenFileDialog5.ShowDialog() = DialogResult.OK) Then
                If webviewinstalled = True Then
                    ' The load in progress is stopped before the new navigation starts.
                    wb2c.Stop()
                    wb2c.CoreWebView2.Navigate(OpenFileDialog5.FileName.ToString)
                    ' pgvar is reset to 0, docvar becomes 1, and tempurl, titleurl and textstring
                    ' all hold the chosen path. This is the same state loadpdffile sets when it
                    ' sends an HTML file to the browser.
                    pgvar = 0
                    docvar = 1
                    tempurl = OpenFileDialog5.FileName.ToString
                    titleurl = OpenFileDialog5.FileName.ToString
                    textstring = OpenFileDialog5.FileName.ToString
                Else
                    webbrowser1control.Stop()
                    webbrowser1control.Navigate(OpenFileDialog5.FileName.ToString)
                    pgvar = 0
                    docvar = 1
                    tempurl = OpenFileDialog5.FileName.ToString
                    titleurl = OpenFileDialog5.FileName.ToString
                    textstring = OpenFileDialog5.FileName.ToString
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Opens a file from OpenFileDialog3, filtered by documentfiletypes, and routes it by name. A
    ''' path containing ".html" or ".htm" is navigated in the active browser control; any other path
    ''' is opened in a new tab and the tab control is resized to fill the form. Both browser
    ''' branches repeat the same steps and differ only in which control receives the navigation.
    ''' </summary>
    Private Sub loadpdffile()
        OpenFileDialog3.FileName = ""
        OpenFileDialog3.Title = "Open"
        OpenFileDialog3.InitialDirectory = pictureFolder
        OpenFileDialog3.Filter = documentfiletypes.ToString
        Try
            If (OpenFileDialog3.ShowDialog() = DialogResult.OK) Then
                If webviewinstalled = True Then
                    ' pdffile is cleared before the new path is assigned, so it never keeps an
                    ' earlier pick at this point.
                    pdffile = Nothing
                    pdffile = OpenFileDialog3.FileName.ToString
                    ' Comparison binds tighter than Or, so this reads Contains(".html") Or
                    ' (Contains(".htm") = True), which matches any path containing ".htm".
                    ' Contains is case-sensitive, so "notes.htm" goes to the browser while
                    ' "NOTES.HTM" falls to the tab branch.
                    If pdffile.Contains(".html") Or pdffile.Contains(".htm") = True Then
                        docvar = 1
                        textstring = pdffile
                        titleurl = pdffile
                        tempurl = pdffile
                        wb2c.CoreWebView2.Navigate(pdffile)
                        ' HTML picks leave pdffile as Nothing after navigating, while tab picks
                        ' keep their path in pdffile.
                        pdffile = Nothing

                    Else
                        ' In Visual Basic a String compared with Nothing is treated as empty, so
                        ' this test passes for any non-empty path.
                        If pdffile <> Nothing Then
                            newtabpage2(pdffile.ToString)
                            Tabcontrol1.Dock = DockStyle.None
                            ' Moving the tab control to (-4, -22) and growing it by 8 by 26 pushes
                            ' its edges past the form. For an 800 by 600 form it becomes 808 by
                            ' 626, with its top 22 pixels above the form's origin.
                            Tabcontrol1.Location = New Point(-4, -22)
                            Tabcontrol1.Size = New Size(Me.Width + 8, Me.Height + 26)
                            ' The bookmarks panel is hidden and sent back, and minusbutton is
                            ' unchecked, so the new tab fills the view before focus is handed to
                            ' the panel.
                            bookmarks.Visible = False
                            bookmarks.SendToBack()
                            minusbutton.Checked = False
                            focuspanel()
                        End If

                    End If
                Else
                    ' Same routing as the WebView2 branch, but HTML files go to
                    ' webbrowser1control.
                    pdffile = Nothing
                    pdffile = OpenFileDialog3.FileName.ToString
                    If pdffile.Contains(".html") Or pdffile.Contains(".htm") = True Then
                        docvar = 1
                        textstring = pdffile
                        titleurl = pdffile
                        tempurl = pdffile
                        webbrowser1control.Navigate(pdffile)
                        pdffile = Nothing

                    Else
                        If pdffile <> Nothing Then
                            newtabpage2(pdffile.ToString)
                            Tabcontrol1.Dock = DockStyle.None
                            Tabcontrol1.Location = New Point(-4, -22)
                            Tabcontrol1.Size = New Size(Me.Width + 8, Me.Height + 26)
                            bookmarks.Visible = False
                            bookmarks.SendToBack()
                            minusbutton.Checked = False
                            focuspanel()
                        End If
                    End If
                End If
            End If

        Catch
        End Try
    End Sub
    ''' <summary>
    ''' focuspanel runs after loadpdffile in every case, including a cancelled dialog, so focus
    ''' always returns to the panel.
    ''' </summary>
    Private Sub LoadPdfFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadPdfFileToolStripMenuItem.Click
        If webviewinstalled = True Then
            loadpdffile()
            focuspanel()
        Else
            loadpdffile()
            focuspanel()
        End If
    End Sub
    ''' <summary>
    ''' Switches to the first tab only while AxAcroPDF1 is visible. If there are no tab pages,
    ''' TabPages(0) throws and the catch ignores it.
    ''' </summary>
    Private Sub HidePdfViewerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HidePdfViewerToolStripMenuItem.Click
        Try
            If webviewinstalled = True Then
                If AxAcroPDF1.Visible = True Then
                    Tabcontrol1.SelectedTab = Tabcontrol1.TabPages(0)
                End If
            Else
                If AxAcroPDF1.Visible = True Then
                    Tabcontrol1.SelectedTab = Tabcontrol1.TabPages(0)
                End If
            End If

        Catch
        End Try

    End Sub
    Private Sub nexttableft()
        Dim number As Integer = Tabcontrol1.SelectedIndex
        ' Moves one position left from the selected tab's position and wraps -1 to the last index;
        ' with 3 tabs, 0 becomes 2.
        number = number - 1
        If number = -1 Then
            number = Tabcontrol1.TabCount - 1
        End If
        Tabcontrol1.SelectedTab = Tabcontrol1.TabPages(number)
    End Sub
    ''' <summary>
    ''' Steps one tab to the right and wraps past the end. With 3 tabs, index 2 becomes 3, which
    ''' equals TabCount and resets to 0. With no selection, SelectedIndex -1 becomes 0, the first
    ''' tab.
    ''' </summary>
    Private Sub nexttabright()
        Dim number As Integer = Tabcontrol1.SelectedIndex
        number = number + 1
        If number = Tabcontrol1.TabCount Then
            number = 0
        End If
        Tabcontrol1.SelectedTab = Tabcontrol1.TabPages(number)
    End Sub
    Private Sub LoadAPdfFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadAPdfFileToolStripMenuItem.Click
        loadpdffile()
    End Sub
    Private Sub MaximizerestoreToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles MaximizerestoreToolStripMenuItem2.Click
        maximize()
    End Sub
    Private Sub FullscreenToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles FullscreenToolStripMenuItem1.Click
        fullscreen()
    End Sub
    Private Sub CloseToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem1.Click
        removetab()
    End Sub
    ''' <summary>
    ''' Navigates webbrowser1control to the "src" attribute of the element under the stored point
    ''' newpoint, then records that address in tempurl. It runs only when frmmp4tube.pt1029384756
    ''' equals "PRO", rd0 and key0 are non-empty, registered is 1 and securityvar is 1. Any failure
    ''' is swallowed, for example when no element lies at the point or the control has no document.
    ''' </summary>
    Public Sub retrievelinka()
        Try
            If frmmp4tube.pt1029384756 = "PRO" And frmmp4tube.rd0 <> "" And frmmp4tube.key0 <> "" Then
                If frmmp4tube.registered = 1 Then
                    If frmmp4tube.securityvar = 1 Then
                        If newpoint <> Nothing Then
                            ' newpoint holds screen coordinates; PointToClient converts them into
                            ' the browser's client space before the element lookup.
                            webbrowser1control.Navigate(webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(New Point(newpoint.X, newpoint.Y))).GetAttribute("src").ToString)
                            tempurl = webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(New Point(newpoint.X, newpoint.Y))).GetAttribute("src").ToString
                            ' Resetting to (0, 0) marks the stored point as used, so a repeated
                            ' call does nothing until a new point is stored. An exception above
                            ' skips this reset.
                            newpoint = New Point(0, 0)
                        End If
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Same gated navigation as retrievelinka, but it looks up the element under the live cursor
    ''' position instead of a stored point, so it needs no reset.
    ''' </summary>
    Public Sub retrievelinkb()
        Try
            If frmmp4tube.pt1029384756 = "PRO" And frmmp4tube.rd0 <> "" And frmmp4tube.key0 <> "" Then
                If frmmp4tube.registered = 1 Then
                    If frmmp4tube.securityvar = 1 Then
                        webbrowser1control.Navigate(webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).GetAttribute("src").ToString)
                        tempurl = webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).GetAttribute("src").ToString
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' hidebrowser is called only when pictureFileList holds at least one entry.
    ''' </summary>
    Private Sub HideWebBrowserToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HideWebBrowserToolStripMenuItem.Click
        If pictureFileList.Count <> 0 Then
            hidebrowser()
        End If
    End Sub
    ''' <summary>
    ''' Clears the active browser, loads the Google home page in it, then routes the same address
    ''' through navigatebrowser. The two branches differ only in which control receives the direct
    ''' Navigate call.
    ''' </summary>
    Private Sub SearchToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SearchToolStripMenuItem.Click
        If webviewinstalled = True Then
            clearbrowser()
            tempurl = "https://www.google.com/"
            wb2c.CoreWebView2.Navigate("https://www.google.com/")
            pgvar = 0
            If tempurl.IndexOf(":") = 1 Or tempurl.IndexOf(":") = 4 Then
                tempurl = tempurl
                docvar = 1
                textstring = tempurl
                titleurl = tempurl
                navigatebrowser(tempurl)
            Else
                tempurl = tempurl
                docvar = 0
                textstring = ""
                navigatebrowser(tempurl)
            End If
            ' html is cleared after every search navigation, in both branches.
            html = Nothing
        Else
            clearbrowser()
            tempurl = "https://www.google.com/"
            webbrowser1control.Navigate("https://www.google.com/")
            pgvar = 0
            If tempurl.IndexOf(":") = 1 Or tempurl.IndexOf(":") = 4 Then
                tempurl = tempurl
                docvar = 1
                textstring = tempurl
                titleurl = tempurl
                navigatebrowser(tempurl)
            Else
                tempurl = tempurl
                docvar = 0
                textstring = ""
                navigatebrowser(tempurl)
            End If
            html = Nothing
        End If
    End Sub
    Private Sub zoominToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles zoominToolStripMenuItem.Click
        AxAcroPDF1.ZoomIn()
    End Sub
    Private Sub zoomoutToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles zoomoutToolStripMenuItem10.Click
        AxAcroPDF1.ZoomOut()
    End Sub
    ''' <summary>
    ''' Asks for a page number while showing the current page and the page count, then passes the
    ''' typed text to GoToPage.
    ''' </summary>
    Private Sub GoToPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GoToPageToolStripMenuItem.Click
        Try
            Dim tempvar As String
            tempvar = InputBox("What page would you like to go to?" & vbNewLine & "Current Page: " & AxAcroPDF1.CurrentPage & vbNewLine & "Total Pages: " & AxAcroPDF1.PageCount, " ", "")
            ' InputBox returns an empty string on Cancel, and an empty string equals Nothing, so
            ' cancelling skips the jump. Text that GoToPage cannot accept raises an exception,
            ' which shows the message below.
            If tempvar <> Nothing Then
                AxAcroPDF1.GoToPage(tempvar)
            End If
        Catch
            MsgBox("Please enter a valid page number.", vbExclamation, " ")
        End Try
    End Sub
    ''' <summary>
    ''' Cycles LayoutMode 0, then 1, then 2, then back to 0. Any other value is left as it is.
    ''' </summary>
    Private Sub ChangeLayoutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChangeLayoutToolStripMenuItem.Click
        If AxAcroPDF1.PageLayout.LayoutMode = 0 Then
            AxAcroPDF1.PageLayout.LayoutMode = 1
        Else
            If AxAcroPDF1.PageLayout.LayoutMode = 1 Then
                AxAcroPDF1.PageLayout.LayoutMode = 2
            Else
                If AxAcroPDF1.PageLayout.LayoutMode = 2 Then
                    AxAcroPDF1.PageLayout.LayoutMode = 0
                End If
            End If
        End If
    End Sub
    Private Sub OpenNewBrowserToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenNewBrowserToolStripMenuItem.Click
        frmmp4tube.openbrowser()
    End Sub
    ''' <summary>
    ''' Sets Timer2's interval from a number of seconds the user types. The prompt appears only when
    ''' every listed frmmp4tube field matches; otherwise frmmp4tube.reregisterprompt is shown
    ''' instead.
    ''' </summary>
    Private Sub customintervalprompt()
        If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then
            Dim q As String
            q = InputBox("Please enter the individual slideshow/playlist custom interval in seconds:", " ", "10")
            Try
                ' "0" and an empty entry (Cancel) both leave the interval unchanged. Only the
                ' exact text "0" is rejected, so "0.0" is still passed to CDbl.
                If q <> "0" And q <> Nothing Then
                    ' Seconds become milliseconds: "2.5" gives 2500 and the default "10" gives
                    ' 10000. Non-numeric text makes CDbl throw, and the catch shows the error
                    ' message.
                    Timer2.Interval = CDbl(q) * 1000
                End If
            Catch
                MsgBox("Please only enter valid numerical values.", vbExclamation, " ")
            End Try
        Else
            frmmp4tube.reregisterprompt()
        End If
    End Sub
    Private Sub CustomIntervalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomIntervalToolStripMenuItem.Click
        customintervalprompt()
    End Sub
    Public Sub randomframe()
        Try
            ' Seeks to a position drawn by rn2.Next between 0 and the current media's duration in
            ' seconds. With no media loaded, the lookup throws and the catch ignores it.
            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = rn2.Next(0, AxWindowsMediaPlayer1.currentMedia.duration)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Toggles on the player's real state rather than on pausevar, and updates pausevar and Timer5
    ''' to match. In any state other than playing or paused, only focuspanel runs. The button image
    ''' shows the action the next click will take.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As MouseEventArgs) Handles Button2.MouseClick
        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            AxWindowsMediaPlayer1.Ctlcontrols.pause()
            pausevar = 1
            Timer5.Enabled = False
            Button2.BackgroundImage = My.Resources.play
        ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused Then
            AxWindowsMediaPlayer1.Ctlcontrols.play()
            pausevar = 0
            Timer5.Enabled = True
            Button2.BackgroundImage = My.Resources.pause
        End If
        focuspanel()
    End Sub
    Private Sub Button3_Click(sender As Object, e As MouseEventArgs) Handles Button3.MouseClick
        stopbutton()
    End Sub
    ''' <summary>
    ''' After loadvideo the button always shows the play image, whatever state loadvideo leaves the
    ''' player in.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As MouseEventArgs) Handles Button4.MouseClick
        loadvideo()
        Button2.BackgroundImage = My.Resources.play
        focuspanel()
    End Sub
    Private Sub Button5_Click(sender As Object, e As MouseEventArgs) Handles Button5.MouseClick
        skipbackward()
        focuspanel()
    End Sub
    Private Sub Button6_Click(sender As Object, e As MouseEventArgs) Handles Button6.MouseClick
        skipforward()
        focuspanel()
    End Sub
    Private Sub ToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem10.Click
        frmmp4tube.Visible = False
        frmmp4tube.Hide()
    End Sub
    Private Sub recorderToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles recorderToolStripMenuItem11.Click
        frmmp4tube.save()
        frmmp4tube.setcover()
    End Sub
    Private Sub minimizeToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles minimizeToolStripMenuItem11.Click
        frmmp4tube.Visible = False
        frmmp4tube.Hide()
    End Sub
    Private Sub MinimizeNToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MinimizeNToolStripMenuItem.Click
        frmmp4tube.Visible = False
        frmmp4tube.Hide()
    End Sub
    Private Sub PauseplayPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PauseplayPToolStripMenuItem.Click
        Try
            PauseMedia()
        Catch
        End Try
    End Sub
    Private Sub NextChapterRightToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NextChapterRightToolStripMenuItem.Click
        nextdiscfileright()
    End Sub
    Private Sub PreviousChapterLeftToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviousChapterLeftToolStripMenuItem.Click
        previousdiscfileleft()
    End Sub
    Private Sub GifScreenCaptureToolShiftToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GifScreenCaptureToolShiftToolStripMenuItem.Click
        frmmp4tube.save()
        frmmp4tube.setcover()
    End Sub
    Private Sub MaximizerestoreSpacebarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MaximizerestoreSpacebarToolStripMenuItem.Click
        maximize()
    End Sub
    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        frmmp4tube.fullscreen()
    End Sub
    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.Click
        frmmp4tube.Visible = False
        frmmp4tube.Hide()
    End Sub
    Private Sub CloseHToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseHToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub OnTopTToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OnTopTToolStripMenuItem.Click
        Try
            If Not frmmp4tube.TopMost Then
                frmmp4tube.TopMost = True
            Else
                frmmp4tube.TopMost = False
            End If
        Catch
        End Try
    End Sub
    Private Sub RestartMediaSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RestartMediaSToolStripMenuItem.Click
        restartdiscfile()
    End Sub
    Private Sub JumpToTrackKToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JumpToTrackKToolStripMenuItem.Click
        jumptodiscfile()
    End Sub
    Private Sub VolumeUpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VolumeUpToolStripMenuItem.Click
        increasediscfilevol()
    End Sub
    Private Sub VolumeDownToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VolumeDownToolStripMenuItem.Click
        decreasediscfilevol()
    End Sub
    Private Sub SkipFramesForwardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SkipFramesForwardToolStripMenuItem.Click
        skipframesforward()
    End Sub
    Private Sub ReverseFramesSkipToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReverseFramesSkipToolStripMenuItem.Click
        reverseframesskip()
    End Sub
    Private Sub RandomRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RandomRToolStripMenuItem.Click
        randomizediscplayer()
    End Sub
    ''' <summary>
    ''' Toggles by pausevar, not by the player's state, so pausevar must already match the real
    ''' state. Button2_Click and stopbutton keep it in step, and Timer5 is stopped while paused. The
    ''' menu item's check mark is set while paused.
    ''' </summary>
    Public Sub pauseplay()
        If pausevar = 0 Then
            pausevar = 1
            AxWindowsMediaPlayer1.Ctlcontrols.pause()
            Timer5.Enabled = False
            PausePlayToolStripMenuItem.Checked = True
        Else
            pausevar = 0
            AxWindowsMediaPlayer1.Ctlcontrols.play()
            Timer5.Enabled = True
            PausePlayToolStripMenuItem.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' currentPosition is in seconds, so each call moves playback one second forward; skipbackward
    ''' below moves it one second back.
    ''' </summary>
    Public Sub skipforward()
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition += 1
    End Sub
    Private Sub opendiscplayerToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles opendiscplayerToolStripMenuItem13.Click
        frmmp4tube.playdisc()
    End Sub
    Private Sub changedisplaymodeToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles changedisplaymodeToolStripMenuItem13.Click
        copydisplay()
    End Sub
    Public Sub skipbackward()
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition -= 1
    End Sub
    ''' <summary>
    ''' Flips myPlayer's mute flag, then sets the menu check mark from the resulting flag.
    ''' </summary>
    Private Sub mutedpaudio()
        Try
            If myPlayer.Audio.Mute = False Then
                myPlayer.Audio.Mute = True
            Else
                myPlayer.Audio.Mute = False
            End If
        Catch
        End Try
        ' A separate Try lets the check-mark update run even when the toggle above threw, so the
        ' menu shows whatever state myPlayer reports.
        Try
            If myPlayer.Audio.Mute = False Then
                muteToolStripMenuItem13.Checked = False
            Else
                muteToolStripMenuItem13.Checked = True
            End If
        Catch
        End Try
    End Sub
    Private Function mutepossible() As Boolean
        Try
            ' AndAlso binds tighter than OrElse, so this reads totaltime() OrElse (totaltime()
            ' AndAlso totaltimevar = "00:00:00"). When the first call returns False, totaltime()
            ' runs a second time, and the result comes from that call and the totaltimevar test.
            If totaltime() = True OrElse totaltime() = True AndAlso totaltimevar = "00:00:00" Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    Private Sub muteToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles muteToolStripMenuItem13.Click
        mutedpaudio()
    End Sub
    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        frmmp4tube.changecurrenteffect()
    End Sub
    Public Sub showabout()
        frmmp4tube.about()
    End Sub
    ''' <summary>
    ''' Toggles between maximized and normal on a left click, showing or hiding the grid to match.
    ''' It acts only when filelocation is non-empty, flpGridPanel is hidden and uimode is 1. Both
    ''' MenuStrip2 branches do the same thing and only test the window states in a different order.
    ''' focuspanel runs on every click.
    ''' </summary>
    Private Sub Label1_MouseClick(sender As Object, e As MouseEventArgs)
        If filelocation <> Nothing Then
            If flpGridPanel.Visible = False Then
                If e.Button = MouseButtons.Left Then
                    If uimode = 1 Then
                        If frmmp4tube.MenuStrip2.Visible = True Then
                            ' From Normal, maximize() is followed by hidegrid(); from Maximized,
                            ' it is followed by bringbackgrid(). The grid is therefore hidden
                            ' exactly when the window is maximized by this handler.
                            If Me.WindowState = FormWindowState.Normal Then
                                maximize()
                                hidegrid()

                            ElseIf Me.WindowState = FormWindowState.Maximized Then
                                maximize()
                                bringbackgrid()
                            End If
                        Else
                            If Me.WindowState = FormWindowState.Maximized Then
                                maximize()
                                bringbackgrid()
                            ElseIf Me.WindowState = FormWindowState.Normal Then
                                maximize()
                                hidegrid()
                            End If
                        End If
                    End If
                End If
            End If
        End If
        focuspanel()
    End Sub
    ''' <summary>
    ''' Stopping is a pause followed by a seek to 0, not a stop call. The player is left in the
    ''' paused state, which Button2_Click can resume. If the player is neither playing nor paused,
    ''' only focuspanel runs.
    ''' </summary>
    Private Sub stopbutton()
        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            ' pauseplay pauses only if pausevar is 0, which is true while the player is playing
            ' and the two are in step. It also disables Timer5 and checks the menu item.
            pauseplay()
            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
            Button2.BackgroundImage = My.Resources.play
        ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused Then
            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
            Button2.BackgroundImage = My.Resources.play
        End If
        focuspanel()
    End Sub
    Private Sub stopToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles stopToolStripMenuItem14.Click
        stopbutton()
    End Sub
    Private Sub downloadfileToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles downloadfileToolStripMenuItem14.Click
        retrievelinka()
    End Sub
    Private Sub aboutToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles aboutToolStripMenuItem14.Click
        frmmp4tube.about()
    End Sub
    Private Sub opennewtablinkToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles opennewtablinkToolStripMenuItem14.Click
        opennewwindow()
    End Sub
    ''' <summary>
    ''' Opens linkvar through frmmp4tube only when it contains "http", then clears it so the same
    ''' link is not opened again. If linkvar is Nothing, Contains throws and the catch ignores it.
    ''' </summary>
    Private Sub opennewwindow()
        Try
            If linkvar.Contains("http") Then
                frmmp4tube.opennewlink(linkvar.ToString)
                linkvar = ""
            End If
        Catch
        End Try
    End Sub
    Private Sub playorderToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles playorderToolStripMenuItem14.Click
        changeplayorder()
    End Sub
    Private Sub stopdiscmediaToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles stopdiscmediaToolStripMenuItem14.Click
        discstopbutton()
    End Sub
    Private Sub discstopbutton()
        Try
            StopMedia()
        Catch
        End Try
    End Sub
    Private Sub closetabToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles closetabToolStripMenuItem14.Click
        removetab()
    End Sub
    Private Sub opentabToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles opentabToolStripMenuItem14.Click
        ' linkvar is passed as it stands, without the "http" test that opennewwindow applies.
        newtabpagelink(linkvar)
    End Sub
    Private Sub newtabToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles newtabToolStripMenuItem14.Click
        newtabpage()
    End Sub
    Private Sub copyfileaddressToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles copyfileaddressToolStripMenuItem14.Click
        copyselectedfileaddressa()
    End Sub
    ''' <summary>
    ''' Copies the "src" address of the element at the stored point newpoint to the clipboard, under
    ''' the same frmmp4tube checks as retrievelinka.
    ''' </summary>
    Public Sub copyselectedfileaddressa()
        Try
            If frmmp4tube.pt1029384756 = "PRO" And frmmp4tube.rd0 <> "" And frmmp4tube.key0 <> "" Then
                If frmmp4tube.registered = 1 Then
                    If frmmp4tube.securityvar = 1 Then
                        If newpoint <> Nothing Then
                            ' Clipboard.SetText throws on an empty string, so an element with no
                            ' "src" attribute copies nothing. In that case newpoint is not reset
                            ' and stays available for another try.
                            Clipboard.SetText(webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(New Point(newpoint.X, newpoint.Y))).GetAttribute("src").ToString)
                            newpoint = New Point(0, 0)
                        End If
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Same as copyselectedfileaddressa, but it uses the current cursor position instead of a
    ''' stored point.
    ''' </summary>
    Public Sub copyselectedfileaddressb()
        Try
            If frmmp4tube.pt1029384756 = "PRO" And frmmp4tube.rd0 <> "" And frmmp4tube.key0 <> "" Then
                If frmmp4tube.registered = 1 Then
                    If frmmp4tube.securityvar = 1 Then
                        Clipboard.SetText(webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).GetAttribute("src").ToString)
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    Private Sub AboutF1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutF1ToolStripMenuItem.Click
        showabout()
    End Sub
    Private Sub aboutf1ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles aboutf1ToolStripMenuItem14.Click
        showabout()
    End Sub
    Private Sub openthepdfeditorToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles openthepdfeditorToolStripMenuItem14.Click
        pdfeditorload()
    End Sub
    Private Sub zoominToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles zoominToolStripMenuItem14.Click
        zoomin()
    End Sub
    Private Sub zoomoutToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles zoomoutToolStripMenuItem14.Click
        zoomout()
    End Sub
    Private Sub FolderToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles FolderToolStripMenuItem1.Click
        openfolderworkingsource()
    End Sub
    Private Sub PlaylistToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PlaylistToolStripMenuItem1.Click
        openplaylistworkingsource()
    End Sub
    Private Sub FolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FolderToolStripMenuItem.Click
        openfoldersource()
    End Sub
    Private Sub PlaylistToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PlaylistToolStripMenuItem.Click
        openplaylistsource()
    End Sub
    ''' <summary>
    ''' Opens the current folder and file lists in frmmp4tube's explorer view, passing
    ''' pictureFolder, both file lists and selection. It runs only when files are loaded and neither
    ''' m3u8filecheck nor m3u8playlistcheck returns True; any exception is swallowed.
    ''' </summary>
    Public Sub viewinfolderexplorer()
        Try
            If pictureFileList.Count <> 0 Then
                If m3u8filecheck() = False Then
                    If m3u8playlistcheck() = False Then
                        frmmp4tube.opennewlinkexplorer(pictureFolder, pictureFileList, pictureFileList2, selection)
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    Private Sub viewinfolderexplorerToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles viewinfolderexplorerToolStripMenuItem14.Click
        viewinfolderexplorer()
    End Sub
End Class
