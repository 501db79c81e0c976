' Runs one media window, a frmblank child of frmmp4tube: it reports whether playback is active,
' loads the next item and syncs playlist skipping on timers, tears the window down on close,
' toggles maximize while dimming sibling windows, and mutes or restores volume as the panel gains
' or loses focus. Much of this state is shared with sibling children through
' frmmp4tube.MdiChildren. Examples are Timer2 and its menu check, volvar and the window opacity.
' sortfolder replaces pictureFileList with a reordered copy and then rebuilds either the grid or
' the settings view. The flag loading = 5 changes how the window reacts: maximize skips dcf/ecf
' and Panel1 hands focus back to the form.
Option Strict Off
Option Explicit On
Imports AxWMPLib
Imports System.IO
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Security.Permissions
Imports System.Xml.XPath
Imports System.Windows.Media.Color
Imports System.ComponentModel
Imports System.IO.Directory
Imports System.IO.File
Imports System.Security.Principal
Imports System.Net.Mail
Imports System.Threading.Timer
Imports System.Media
Imports System.Drawing.Imaging
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Partial Public Class frmblank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reports whether the current location names an .m3u8 file anywhere in its text. If
    ''' filelocation is Nothing, Contains throws, the Catch swallows it and the function returns the
    ''' Boolean default, False.
    ''' </summary>
    Public Function m3u8filecheck() As Boolean
        Try
            If filelocation.Contains(".m3u8") Then
                Return True
            Else
                Return False
            End If
        Catch
        End Try
    End Function
    ''' <summary>
    ''' Treats a paused player as still playing, so this returns True for Playing or Paused. It
    ''' returns False when both are False and also when reading the player throws.
    ''' </summary>
    Private Function playing() As Boolean
        Try
            ' Paused is covered here, so the later branches only ever see Playing = False with
            ' Paused = False.
            If myPlayer.Playing OrElse myPlayer.Paused Then

                Return True
            ElseIf myPlayer.Playing = False Then
                If myPlayer.Paused = False Then
                    Return False
                Else

                End If
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Caches the media length in totaltimevar and reports whether a length is known. Once
    ''' totaltimevar differs from "00:00:00" the player is not queried again, so a new file needs
    ''' totaltimevar reset to pick up its duration.
    ''' </summary>
    Private Function totaltime() As Boolean
        Try
            If totaltimevar <> "00:00:00" Then
                Return True
            ElseIf myPlayer.Position.ToEnd.TotalMilliseconds = 0 Then
                Return False
            ElseIf TimeSpan.FromMilliseconds(myPlayer.Position.ToEnd.TotalMilliseconds) = TimeSpan.FromMilliseconds(0) Then
                Return False
            Else
                ' Formats the full media duration rather than the remaining time. For example,
                ' 3,725,000 ms becomes "01:02:05". Any exception here, such as Media being
                ' unavailable, lands in the Catch and yields False with the cache unchanged.
                totaltimevar = TimeSpan.FromMilliseconds(myPlayer.Media.Duration.TotalMilliseconds).ToString("hh\:mm\:ss")
                Return True
            End If
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Gives the same answer as playing(). The Catch repeats the call, and playing() already
    ''' catches its own errors.
    ''' </summary>
    Private Function checktimeavailable() As Boolean
        Try
            If playing() = False Then
                Return False
            Else
                Return True
            End If
        Catch
            If playing() = False Then
                Return False
            Else
                Return True
            End If
        End Try
    End Function
    ''' <summary>
    ''' Calls focuspanel only when all of these hold: the mouse is over this form and over wb2c,
    ''' wb2c is visible, Panel1 lacks focus and the parent's Cover is hidden. The nested loops then
    ''' call it once for every focused control found in any child form while MenuStrip2 is
    ''' unfocused, so it can run more than once per call.
    ''' </summary>
    Private Sub refreshwebview()
        If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) AndAlso wb2c.Visible AndAlso Panel1.Focused = False AndAlso frmmp4tube.Cover.Visible = False Then
            If wb2c.ClientRectangle.Contains(wb2c.PointToClient(Control.MousePosition)) Then
                ' This test takes frmmp4tube's client rectangle and checks it against a point
                ' expressed in wb2c's client coordinates.
                If frmmp4tube.ClientRectangle.Contains(wb2c.PointToClient(Control.MousePosition)) Then
                    For Each rd As frmblank In frmmp4tube.MdiChildren
                        For Each processresource As Control In rd.Controls
                            If frmmp4tube.MenuStrip2.Focused = False Then
                                If processresource.Focused = True Then
                                    'webview 2 chromium doesn't refresh globally
                                    focuspanel()
                                End If
                            End If
                        Next
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Re-enables and repaints the form and picture box, then resumes the media player only when
    ''' pausevar is 0. A window that was paused stays paused. Any failure is swallowed, so the steps
    ''' before it keep their effect.
    ''' </summary>
    Public Sub refreshimage()
        Try
            Me.Enabled = True
            Me.Refresh()
            PictureBox1.Refresh()
            If pausevar = 0 Then
                AxWindowsMediaPlayer1.Ctlcontrols.play()
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Acts as the slideshow clock. Its Interval is set in individualslideshowsub as 1000 times the
    ''' chosen seconds, and Timer4 copies it. A tick loads the next item only in plain viewing mode:
    ''' the list is non-empty, the PDF, grid and both browsers are hidden, no HLS source is set and
    ''' loading is not 5.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        'load video
        If pictureFileList.Count <> 0 Then
            If AxAcroPDF1.Visible = False Then
                If flpGridPanel.Visible = False Then
                    If webbrowser1control.Visible = False AndAlso wb2c.Visible = False Then
                        If hlssource = Nothing Then
                            If loading <> 5 Then
                                loadvideo()
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each tick hands control to randomframe, so the tick rate of Timer3 sets how often it runs.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        randomframe()
    End Sub
    ''' <summary>
    ''' Copies Timer2's interval first, so playlist skipping runs at the slideshow rate.
    ''' </summary>
    Private Sub Timer4_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer4.Tick
        Timer4.Interval = Timer2.Interval
        ' With no playlist file path the check uses playlistfiletypes; otherwise it uses
        ' playlistfiletypes0. In both cases modes 1 and 2 raise skipvar to 1. Any other mode, or a
        ' failed type check, disables Timer4 until something re-enables it.
        If playlistfilepath = "" Then
            If playlistfiletypes() AndAlso playlistmode = 1 Then
                skipvar = 1
            ElseIf playlistfiletypes() AndAlso playlistmode = 2 Then
                skipvar = 1
            Else
                Timer4.Enabled = False
            End If
        Else
            If playlistfiletypes0() AndAlso playlistmode = 1 Then
                skipvar = 1
            ElseIf playlistfiletypes0() AndAlso playlistmode = 2 Then
                skipvar = 1
            Else
                Timer4.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Marks the window as closing, resets the UI and disc flags, and then stops and disposes the
    ''' players, browser, tab control and grid in this order. Everything sits in one Try, so the
    ''' first step that throws silently skips all later steps.
    ''' </summary>
    Private Sub frmblank_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            closevar = 1 'when closing form set to closing var
            uimode = 0
            discplayvar = 0
            Label1.Height = 40
            ' myPlayer is disposed first. If it throws, for instance because it is Nothing, the
            ' media player keeps its URL and the other controls are not disposed.
            myPlayer.Dispose()
            AxAcroPDF1.Dispose()
            AxWindowsMediaPlayer1.Ctlcontrols.stop()
            AxWindowsMediaPlayer1.currentPlaylist.clear()
            AxWindowsMediaPlayer1.URL = Nothing
            PictureBox1.ImageLocation = Nothing
            Button2.Visible = False
            Button3.Visible = False
            Button4.Visible = False
            Button5.Visible = False
            Button6.Visible = False
            Label1.Visible = False
            Label2.Visible = False
            Label3.Visible = False
            Label4.Visible = False
            AxWindowsMediaPlayer1.Dispose()
            ' Only one browser is disposed, chosen by whether WebView2 is installed, because only
            ' that control is used in that mode.
            If webviewinstalled = True Then
                wb2c.Dispose()
            Else
                webbrowser1control.Dispose()
            End If
            Tabcontrol1.Dispose()
            NewGrid.Dispose()
            flpGridPanel.Dispose()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Repeats the Closing teardown after the form has closed. A step that fails because its
    ''' control was already disposed ends the rest of this block silently.
    ''' </summary>
    Private Sub frmblank_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        Try
            closevar = 1
            uimode = 0 'when closing form set to closing var
            discplayvar = 0
            Label1.Height = 40
            myPlayer.Dispose()
            AxAcroPDF1.Dispose()
            AxWindowsMediaPlayer1.Ctlcontrols.stop()
            AxWindowsMediaPlayer1.currentPlaylist.clear()
            AxWindowsMediaPlayer1.URL = Nothing
            PictureBox1.ImageLocation = Nothing
            Button2.Visible = False
            Button3.Visible = False
            Button4.Visible = False
            Button5.Visible = False
            Button6.Visible = False
            Label1.Visible = False
            Label2.Visible = False
            Label3.Visible = False
            Label4.Visible = False
            AxWindowsMediaPlayer1.Dispose()
            If webviewinstalled = True Then
                wb2c.Dispose()
            Else
                webbrowser1control.Dispose()
            End If
            Tabcontrol1.Dispose()
            NewGrid.Dispose()
            flpGridPanel.Dispose()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Shows the window state through the cursor: a hand when Normal, a cross when Maximized and an
    ''' arrow otherwise, which covers Minimized.
    ''' </summary>
    Public Sub switchcursor()
        If WindowState = FormWindowState.Normal Then
            Me.Cursor = Cursors.Hand
        ElseIf WindowState = FormWindowState.Maximized Then
            Me.Cursor = Cursors.Cross
        Else
            Me.Cursor = Cursors.Arrow
        End If
    End Sub
    ''' <summary>
    ''' Writes the Windows Media Player effect preset for the current user. It goes through
    ''' HKEY_USERS under the user's SID, which reaches the same hive as HKEY_CURRENT_USER. The key
    ''' is opened writable, so this needs write access. If the key does not exist, an exception is
    ''' thrown to the caller rather than the key being created.
    ''' </summary>
    Public Sub SetCurrentEffectPreset(ByVal value As Integer)
        Dim currentUser As WindowsIdentity = WindowsIdentity.GetCurrent()
        Dim userSID As String = String.Format("{0}\Software\Microsoft\MediaPlayer\Preferences", currentUser.User.Value)
        Dim subKey As RegistryKey = Registry.Users.OpenSubKey(userSID, True)
        If subKey Is Nothing Then
            Throw New Exception("Registry key not found!")
        End If
        ' Stored as a DWORD, so value is written as a 32-bit integer.
        subKey.SetValue("CurrentEffectPreset", value, RegistryValueKind.DWord)
        subKey.Close()
    End Sub
    Public Sub maximize() 'maximize window
        ' The normal path, used when not loading, wraps the toggle in dcf and ecf, applies the
        ' aspect-ratio size mode and sets setbordervar. The loading = 5 path in the Else only
        ' toggles the state, resizes panel2 and clicks the parent menu item.
        If loading <> 5 Then
            dcf()
            ' The opacity of sibling windows is decided from the state before the toggle. A Normal
            ' window about to maximize sets every child with an unfocused Panel1 to 0, and a
            ' maximized window about to restore sets them back to 100.
            If Me.WindowState = FormWindowState.Normal Then
                For Each child1 As frmblank In frmmp4tube.MdiChildren
                    If child1.Panel1.Focused = False Then
                        child1.Opacity = 0
                    End If
                Next
            ElseIf Me.WindowState = FormWindowState.Maximized Then
                For Each child1 As frmblank In frmmp4tube.MdiChildren
                    If child1.Panel1.Focused = False Then
                        child1.Opacity = 100
                    End If
                Next
            End If
            ' The window toggles only when a file is selected or the media player has no URL. If
            ' "Nothing Selected" is shown while a URL is set, the siblings are dimmed but this
            ' window keeps its state.
            If filelocation <> "Nothing Selected" Then
                Label1.Height = 40
                If Me.WindowState = FormWindowState.Normal Then
                    Me.WindowState = FormWindowState.Maximized
                Else
                    Me.WindowState = FormWindowState.Normal
                End If
                frmmp4tube.ToolStripMenuItem5a.PerformClick()
            ElseIf AxWindowsMediaPlayer1.URL = Nothing Then
                Label1.Height = 40
                If Me.WindowState = FormWindowState.Normal Then
                    Me.WindowState = FormWindowState.Maximized
                Else
                    Me.WindowState = FormWindowState.Normal
                End If
                frmmp4tube.ToolStripMenuItem5a.PerformClick()
            End If
            ' Applies only when the parent's full-aspect-ratio option is checked and the picture
            ' box is showing. Maximized always zooms. Normal stretches when uimode is 0 and zooms
            ' otherwise.
            If frmmp4tube.FullAspectRatioToolStripMenuItem.Checked = True AndAlso Me.WindowState = FormWindowState.Maximized AndAlso PictureBox1.Visible = True Then
                PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
            ElseIf frmmp4tube.FullAspectRatioToolStripMenuItem.Checked = True AndAlso Me.WindowState = FormWindowState.Normal AndAlso PictureBox1.Visible = True Then
                If uimode = 0 Then
                    PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
                Else
                    PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                End If
            End If
            ecf()
            setbordervar = 1
        Else
            If Me.WindowState = FormWindowState.Normal Then
                For Each child1 As frmblank In frmmp4tube.MdiChildren
                    If child1.Panel1.Focused = False Then
                        child1.Opacity = 0
                    End If
                Next
            ElseIf Me.WindowState = FormWindowState.Maximized Then
                For Each child1 As frmblank In frmmp4tube.MdiChildren
                    If child1.Panel1.Focused = False Then
                        child1.Opacity = 100
                    End If
                Next
            End If
            Label1.Height = 40
            If Me.WindowState = FormWindowState.Normal Then
                Me.WindowState = FormWindowState.Maximized
                ' panel2_resize runs after the state change, so it sees the new window size.
                panel2_resize()
            Else
                Me.WindowState = FormWindowState.Normal
                panel2_resize()
            End If
            frmmp4tube.ToolStripMenuItem5a.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Restores this window's volume to the stored volume whenever Panel1 gains focus, unless
    ''' volvar is 2, which leaves the volume as it is. Both window-state branches do the same thing.
    ''' While loading is 5, focus is sent back to the form instead.
    ''' </summary>
    Private Sub Panel1_GotFocus(sender As Object, e As EventArgs) Handles Panel1.GotFocus
        Try
            If loading <> 5 Then
                If volvar <> 2 Then
                    If Me.WindowState = FormWindowState.Normal Then
                        volvar = 0
                        AxWindowsMediaPlayer1.settings.volume = volume
                    Else
                        volvar = 0
                        AxWindowsMediaPlayer1.settings.volume = volume
                    End If
                End If
            Else
                Me.Focus()
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Mutes sibling windows only when this window is Normal and more than one child is open. Every
    ''' child that is not itself focused is muted, unless the parent's hold-mix-all-volumes option
    ''' is checked. volvar = 1 marks those children as muted so that Panel1_GotFocus brings their
    ''' volume back.
    ''' </summary>
    Private Sub Panel1_LostFocus(sender As Object, e As EventArgs) Handles Panel1.LostFocus
        Try
            If Me.WindowState = FormWindowState.Normal Then
                If Panel1.Focused = False Then
                    If frmmp4tube.MdiChildren.Count > 1 Then
                        For Each child As frmblank In frmmp4tube.MdiChildren
                            If frmmp4tube.HoldMixAllVolumesToolStripMenuItem.Checked = False Then
                                If child.Focused = False Then
                                    child.volvar = 1
                                    child.AxWindowsMediaPlayer1.settings.volume = 0
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Hides the browser, tab control and bookmarks only when there are files to show. With an
    ''' empty list the browser stays visible. The address combo box is cleared so entries from the
    ''' last page are not carried over.
    ''' </summary>
    Private Sub hidebrowser()
        If webviewinstalled = True Then
            If pictureFileList.Count <> 0 Then
                ToolStripComboBox2.Items.Clear()
                bookmarks.Visible = False
                Tabcontrol1.Visible = False
                Tabcontrol1.SendToBack()
                wb2c.SendToBack()
                wb2c.Visible = False
            End If
        ElseIf pictureFileList.Count <> 0 Then
            ToolStripComboBox2.Items.Clear()
            bookmarks.Visible = False
            Tabcontrol1.Visible = False
            Tabcontrol1.SendToBack()
            webbrowser1control.SendToBack()

            webbrowser1control.Visible = False
            wb2c.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Blanks only the legacy WebBrowser. When WebView2 is installed this does nothing.
    ''' </summary>
    Private Sub clearbrowser()
        If webviewinstalled = True Then
        Else
            webbrowser1control.DocumentText = Nothing
            webbrowser1control.Url = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Toggles the slideshow based on whether Timer2 is currently running. Yes applies the change
    ''' to every child, No applies it to this window only, and Cancel offers to stop the slideshow
    ''' in every child. That Cancel offer appears even when the request was to turn the slideshow
    ''' on.
    ''' </summary>
    Private Sub individualslideshowsub()
        If Timer2.Enabled = False Then
            Dim msg01 As MsgBoxResult = MsgBox("The current player will now turn the individual slideshow On." & vbNewLine & "Update this setting for every player?", MsgBoxStyle.YesNoCancel, " ")
            Select Case msg01
                Case MsgBoxResult.Yes
                    ' Asks for a global interval only when all five parent-form conditions hold.
                    ' Otherwise each child's Timer2 starts with the interval it already has.
                    If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then
                        Try
                            Dim userinput As String = InputBox("Please enter the desired global transition interval in seconds:", " ", "10")
                            ' An empty reply is skipped. With Option Strict Off the text is
                            ' converted for the numeric comparisons, so "2.5" gives a 2500 ms
                            ' interval. Non-numeric text throws, the Catch shows the message, and
                            ' a value of 0 or below changes nothing.
                            If userinput <> Nothing Then
                                If userinput = 0 Then

                                ElseIf userinput > 0 Then
                                    For Each child1 As frmblank In frmmp4tube.MdiChildren
                                        child1.Timer2.Interval = (1000 * userinput)
                                        child1.Timer2.Enabled = True
                                        child1.IndividualSlideshowWToolStripMenuItem1.Checked = True
                                    Next
                                End If
                            End If
                        Catch
                            MsgBox("Please enter only valid numerical values.", MsgBoxStyle.Exclamation, " ")
                        End Try
                    Else
                        For Each child1 As frmblank In frmmp4tube.MdiChildren
                            child1.Timer2.Enabled = True
                            child1.IndividualSlideshowWToolStripMenuItem1.Checked = True
                        Next
                    End If
                Case MsgBoxResult.No
                    Timer2.Enabled = True
                    IndividualSlideshowWToolStripMenuItem1.Checked = True
                Case MsgBoxResult.Cancel
                    Dim msg012 As MsgBoxResult = MsgBox("Stop individual slideshow for every player?", MsgBoxStyle.YesNo, " ")
                    Select Case msg012
                        Case MsgBoxResult.Yes
                            For Each child1 As frmblank In frmmp4tube.MdiChildren
                                child1.Timer2.Enabled = False
                                child1.IndividualSlideshowWToolStripMenuItem1.Checked = False
                            Next
                        Case Else

                    End Select
            End Select
        ElseIf Timer2.Enabled = True Then
            Dim msg02 As MsgBoxResult = MsgBox("The current player will now turn the individual slideshow Off." & vbNewLine & "Update this setting for every player?", MsgBoxStyle.YesNoCancel, " ")
            Select Case msg02
                Case MsgBoxResult.Yes
                    For Each child1 As frmblank In frmmp4tube.MdiChildren
                        child1.Timer2.Enabled = False
                        child1.IndividualSlideshowWToolStripMenuItem1.Checked = False
                    Next
                Case MsgBoxResult.No
                    Timer2.Enabled = False
                    IndividualSlideshowWToolStripMenuItem1.Checked = False
                Case MsgBoxResult.Cancel
                    Dim msg012 As MsgBoxResult = MsgBox("Stop individual slideshow for every player?", MsgBoxStyle.YesNo, " ")
                    Select Case msg012
                        Case MsgBoxResult.Yes
                            For Each child1 As frmblank In frmmp4tube.MdiChildren
                                child1.Timer2.Enabled = False
                                child1.IndividualSlideshowWToolStripMenuItem1.Checked = False
                            Next

                        Case Else

                    End Select
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Advances sortvar through name (0), date (1), size (2), extension (3) and random (4),
    ''' wrapping back to 0. A value outside 0 to 4 is left unchanged and none of the branches below
    ''' runs.
    ''' </summary>
    Private Sub sortfolder()
        If sortvar = 0 Then
            sortvar = 1
        ElseIf sortvar = 1 Then
            sortvar = 2
        ElseIf sortvar = 2 Then
            sortvar = 3
        ElseIf sortvar = 3 Then
            sortvar = 4
        ElseIf sortvar = 4 Then
            sortvar = 0
        End If
        If sortvar = 1 Then 'date
            ' The condition is true for every value of playlistitemnumber, so the block always
            ' runs when this sort mode is selected.
            If flpGridPanel.Visible = True OrElse playlistitemnumber = 0 OrElse playlistitemnumber <> 0 Then
                ' Resets filelistlot to 0 and replaces pictureFileList with a new sorted list.
                filelistlot = 0
                Dim listx As New List(Of String)
                listx = SortByDate().ToList
                pictureFileList.Clear()
                pictureFileList = listx.ToList
                listx.Clear()
                ToolStripComboBox1.Items.Clear()
                ToolStripComboBox2.Items.Clear()
                ' Advances to the next item only when the grid is hidden and either
                ' playlistitemnumber is 0 with nothing selected, or selection is -1 with a file
                ' selected.
                If playlistitemnumber = 0 AndAlso flpGridPanel.Visible = False AndAlso filelocation = "Nothing Selected" Then
                    NextVideoRight()
                ElseIf selection = -1 AndAlso flpGridPanel.Visible = False AndAlso filelocation <> "Nothing Selected" Then
                    NextVideoRight()
                End If
                ' Afterwards the view is rebuilt from the new order: the grid when it is visible,
                ' otherwise loadsettings.
                If flpGridPanel.Visible = True Then
                    LoadGridStructure()
                Else
                    loadsettings()
                End If
            End If
        ElseIf sortvar = 2 Then 'file size
            If flpGridPanel.Visible = True OrElse playlistitemnumber = 0 OrElse playlistitemnumber <> 0 Then
                filelistlot = 0
                Dim list3 As New List(Of String)
                ' The file-size order comes entirely from SortByFilesize.
                list3 = SortByFilesize().ToList
                pictureFileList.Clear()
                pictureFileList = list3.ToList
                list3.Clear()
                ToolStripComboBox1.Items.Clear()
                ToolStripComboBox2.Items.Clear()
                If playlistitemnumber = 0 AndAlso flpGridPanel.Visible = False AndAlso filelocation = "Nothing Selected" Then
                    NextVideoRight()
                ElseIf selection = -1 AndAlso flpGridPanel.Visible = False AndAlso filelocation <> "Nothing Selected" Then
                    NextVideoRight()
                End If
                If flpGridPanel.Visible = True Then
                    LoadGridStructure()
                Else
                    loadsettings()
                End If
            End If
        ElseIf sortvar = 3 Then 'extension
            If flpGridPanel.Visible = True OrElse playlistitemnumber = 0 OrElse playlistitemnumber <> 0 Then
                filelistlot = 0
                Dim list4 As New List(Of String)
                ' Sorting by name first matters because OrderBy is stable, so files that share an
                ' extension stay in name order. For example, b.jpg, a.png and a.jpg become a.jpg,
                ' a.png, b.jpg and then a.jpg, b.jpg, a.png.
                pictureFileList.Sort()
                list4 = SortByEXT().ToList
                pictureFileList.Clear()
                pictureFileList = list4.ToList
                list4.Clear()
                ToolStripComboBox1.Items.Clear()
                ToolStripComboBox2.Items.Clear()
                If playlistitemnumber = 0 AndAlso flpGridPanel.Visible = False AndAlso filelocation = "Nothing Selected" Then
                    NextVideoRight()
                ElseIf selection = -1 AndAlso flpGridPanel.Visible = False AndAlso filelocation <> "Nothing Selected" Then
                    NextVideoRight()
                End If
                If flpGridPanel.Visible = True Then
                    LoadGridStructure()
                Else
                    loadsettings()
                End If
            End If
        ElseIf sortvar = 4 Then 'random
            If flpGridPanel.Visible = True OrElse playlistitemnumber = 0 OrElse playlistitemnumber <> 0 Then
                filelistlot = 0
                ' Reorders the list in place using a Randomizer(Of String) comparer. Unlike the
                ' date, size and extension branches, it does not build a new list.
                pictureFileList.Sort(New Randomizer(Of String)())
                ToolStripComboBox1.Items.Clear()
                ToolStripComboBox2.Items.Clear()
                If playlistitemnumber = 0 AndAlso flpGridPanel.Visible = False AndAlso filelocation = "Nothing Selected" Then
                    NextVideoRight()
                ElseIf selection = -1 AndAlso flpGridPanel.Visible = False AndAlso filelocation <> "Nothing Selected" Then
                    NextVideoRight()
                End If
                If flpGridPanel.Visible = True Then
                    LoadGridStructure()
                Else
                    loadsettings()
                End If
            End If
        ElseIf sortvar = 0 Then 'name
            If flpGridPanel.Visible = True OrElse playlistitemnumber = 0 OrElse playlistitemnumber <> 0 Then
                filelistlot = 0
                ' The default string sort compares full paths, so the folder part decides the
                ' order before the file name does.
                pictureFileList.Sort()
                ToolStripComboBox1.Items.Clear()
                ToolStripComboBox2.Items.Clear()
                If playlistitemnumber = 0 AndAlso flpGridPanel.Visible = False AndAlso filelocation = "Nothing Selected" Then
                    NextVideoRight()
                ElseIf selection = -1 AndAlso flpGridPanel.Visible = False AndAlso filelocation <> "Nothing Selected" Then
                    NextVideoRight()
                End If
                If flpGridPanel.Visible = True Then
                    LoadGridStructure()
                Else
                    loadsettings()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds a new list from last item to first and leaves source unchanged. An empty source
    ''' returns an empty list. For example, {a, b, c} becomes {c, b, a}.
    ''' </summary>
    Private Function reverseorder(ByVal source As List(Of String)) As List(Of String)
        Dim listx As New List(Of String)
        For i = source.Count - 1 To 0 Step -1
            listx.Add(source.Item(i))
        Next
        Return listx
    End Function
    ''' <summary>
    ''' Orders the current files by creation time, oldest first. Files with equal times keep their
    ''' list order because OrderBy is stable. The returned list holds the full path of each file.
    ''' </summary>
    Private Function SortByDate() As List(Of String)
        Dim fileInfoList As New List(Of System.IO.FileInfo)
        For Each filename As String In pictureFileList
            Dim fInfo As New System.IO.FileInfo(filename)
            fileInfoList.Add(fInfo)
        Next
        Return fileInfoList.OrderBy(Function(f) f.CreationTime).Select(Function(f) f.FullName).ToList()
    End Function
    ''' <summary>
    ''' Orders the current files by the Extension of each FileInfo, which includes the leading dot.
    ''' A file with no extension sorts first because its Extension is empty. The result holds full
    ''' paths.
    ''' </summary>
    Private Function SortByEXT() As List(Of String)
        Dim fileInfoList As New List(Of System.IO.FileInfo)
        For Each filename As String In pictureFileList
            Dim fInfo As New System.IO.FileInfo(filename)
            fileInfoList.Add(fInfo)
        Next
        Return fileInfoList.OrderBy(Function(f) f.Extension).Select(Function(f) f.FullName).ToList()
    End Function
End Class
