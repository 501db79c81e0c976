' Handles mouse input, shortcut-menu commands, volume steps and resizing for this child window,
' mostly by forwarding to frmmp4tube or to other frmblank methods. The handlers mddp, mmdp and
' mudp share state: mddp stores the left-press point and sets moveform and var8, mmdp compares the
' current point with it to set var1 and either drag a window or act on the extra mouse buttons,
' and mudp clears moveform and decides from var1 whether the release counts as a still click.
' Several actions, such as opening a grid item or middle-click randomizing, run only while var1 is
' 1, meaning the pointer has not moved since the press. Many menu items pass this window's folder,
' both file lists and the selection index to frmmp4tube, or trigger one of its menu items with
' PerformClick so that both menus share one implementation. Most handlers swallow exceptions in
' empty Catch blocks.
Imports Microsoft.Web.WebView2.Core
Imports System.Drawing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports Microsoft.Win32


Partial Public Class frmblank
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Win32 message for a left press in the non-client area. MoveForm2 sends the same value with
    ''' hit-test 2 (the caption) so that Windows drags the window as if its title bar were held.
    ''' </summary>
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1


#Region "volume changes"
    ''' <summary>
    ''' Same action as RandomizeToolStripMenuItem. Any exception from frmmp4tube is ignored, so a
    ''' failure leaves no visible trace.
    ''' </summary>
    Private Sub RandomToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RandomToolStripMenuItem.Click
        Try
            frmmp4tube.addrandomitem()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The First, Last and Clone items hand frmmp4tube this window's folder, both file lists and
    ''' the current selection index. Their twins on the other menu, FirstToolStripMenuItem1 and
    ''' LastToolStripMenuItem1, pass the same arguments.
    ''' </summary>
    Private Sub FirstToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstToolStripMenuItem.Click
        Try
            frmmp4tube.addfirstitem(pictureFolder, pictureFileList, pictureFileList2, selection)
        Catch
        End Try
    End Sub
    Private Sub LastToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastToolStripMenuItem.Click
        Try
            frmmp4tube.addlastitem(pictureFolder, pictureFileList, pictureFileList2, selection)
        Catch
        End Try
    End Sub
    Private Sub CloneToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloneToolStripMenuItem.Click
        Try
            frmmp4tube.addcloneitem(pictureFolder, pictureFileList, pictureFileList2, selection)
        Catch
        End Try
    End Sub
    Private Sub JumpToSelectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmmp4tube.ToolStripMenuItem11a.PerformClick()
    End Sub
    ''' <summary>
    ''' Runs only when the list is not empty, because Count compared with Nothing is compared with
    ''' 0, and when no entry is an .m3u8 playlist. ViewInFolderExplorerToolStripMenuItem1 repeats
    ''' the same checks.
    ''' </summary>
    Private Sub ViewInFolderExplorerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewInFolderExplorerToolStripMenuItem.Click
        Try
            If pictureFileList.Count <> Nothing Then
                If m3u8playlistcheck() = False Then
                    If m3u8playlistcheck() = False Then
                        frmmp4tube.opennewlinkexplorer2(pictureFolder, pictureFileList, pictureFileList2, selection)
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Counts entries whose text contains ".m3u8" anywhere and returns True if there is at least
    ''' one. The match is case-sensitive, so {"a.mp4", "list.m3u8"} gives a count of 1 and True,
    ''' while "LIST.M3U8" is not counted.
    ''' </summary>
    Private Function m3u8playlistcheck()
        Try
            ' VB sets a local Integer to 0, so the count starts from zero on each call.
            Dim m3u8filecount As Integer
            For Each element In pictureFileList
                If element.Contains(".m3u8") Then
                    m3u8filecount = m3u8filecount + 1
                End If
            Next
            If m3u8filecount > 0 Then
                m3u8playlistcheck = True
            Else
                m3u8playlistcheck = False
            End If
        Catch
        End Try
    End Function
    ''' <summary>
    ''' This is the handler bound to the menu item; it triggers the same frmmp4tube item as
    ''' openfileL2 and ToolStripMenuItem17.
    ''' </summary>
    Private Sub JumpToSelectionToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JumpToSelectionToolStripMenuItem.Click
        frmmp4tube.ToolStripMenuItem11a.PerformClick()
    End Sub
    ''' <summary>
    ''' The website, file manager and PDF handlers each set lastvar to 1 before calling frmmp4tube,
    ''' so a change to that flag must be made in all three.
    ''' </summary>
    Private Sub WebsiteContentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebsiteContentToolStripMenuItem.Click
        Try
            lastvar = 1
            frmmp4tube.websitecontent()
        Catch
        End Try
    End Sub
    Private Sub FileManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileManagerToolStripMenuItem.Click
        Try
            lastvar = 1
            frmmp4tube.fileexplorer()
        Catch
        End Try
    End Sub
    Private Sub PdfContentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PdfContentToolStripMenuItem.Click
        Try
            lastvar = 1
            frmmp4tube.pdfcontent()
        Catch
        End Try
    End Sub
    Private Sub MaximizerestoreToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaximizerestoreToolStripMenuItem3.Click
        maximize()
    End Sub
    ''' <summary>
    ''' The volume field moves in steps of 10 only while it is below 100, so a field at 95 becomes
    ''' 105. The player's own volume is raised by 10 separately, with no check.
    ''' </summary>
    Public Sub volumeup()
        If volume < 100 Then
            volume += 10
        End If
        AxWindowsMediaPlayer1.settings.volume += 10
    End Sub
    ''' <summary>
    ''' Lowers the volume field in steps of 10 while it is above 0 and lowers the player volume by
    ''' 10 separately. It then sets volvar to describe the muted or mixed state.
    ''' </summary>
    Public Sub volumedown()
        If volume > 0 Then
            volume -= 10
        End If
        AxWindowsMediaPlayer1.settings.volume -= 10
        If AxWindowsMediaPlayer1.settings.volume = 0 Then
            volvar = 1
        Else
            volvar = 0
        End If


        ' From here the volume field decides the final volvar. At 0 it is 1. Otherwise it is 2
        ' when frmmp4tube's hold-mix item is checked, and 0 when it is not.
        If volume = 0 Then
            volvar = 1
        End If
        If volume = 0 Then
        ElseIf volume <> 0 Then
            If frmmp4tube.HoldMixAllVolumesToolStripMenuItem.Checked = True Then
                volvar = 2
                Exit Sub
            End If
            volvar = 0
        End If
    End Sub

    ''' <summary>
    ''' A left click opens ContextMenuStrip2 at the cursor only when the current grid cell has a
    ''' path in its tooltip and var1 is 1. A middle click, unless loading is 4, runs frmmp4tube's
    ''' refresh-all item in a normal window and runs loadvideo in a maximized one.
    ''' </summary>
    Public Sub opennewwindow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' VB treats Nothing as an empty string in a string comparison, so an empty tooltip
            ' fails this test.
            If NewGrid.CurrentCell.ToolTipText.ToString <> Nothing Then
                If var1 = 1 Then
                    ContextMenuStrip2.Show(MousePosition.X, MousePosition.Y)
                End If
            End If
        End If
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            If loading <> 4 Then
                If Me.WindowState = FormWindowState.Normal Then
                    frmmp4tube.ToolStripMenuItem3a.PerformClick()
                Else
                    loadvideo()
                End If
            End If
        End If
    End Sub

    Private Sub OpenNewWebBrowserToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenNewWebBrowserToolStripMenuItem.Click
        frmmp4tube.openbrowser2()
    End Sub
    ''' <summary>
    ''' Uses the tooltip path of the current grid cell as the file to play. IndexOf gives -1 when
    ''' the path is not in pictureFileList, and selection keeps that -1. loadsettings runs before
    ''' hidegrid.
    ''' </summary>
    Private Sub openinplayer()
        If NewGrid.CurrentCell.ToolTipText.ToString <> Nothing Then
            If var1 = 1 Then
                filelocation2 = NewGrid.CurrentCell.ToolTipText.ToString
                selection = pictureFileList.IndexOf(filelocation2)
                loadsettings()
                hidegrid()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Instead of playing the file in this window, hands the tooltip path, folder and list to
    ''' frmmp4tube.Toolstripmenuitem0a.
    ''' </summary>
    Private Sub openinplayer2()
        If NewGrid.CurrentCell.ToolTipText.ToString <> Nothing Then
            If var1 = 1 Then
                frmmp4tube.Toolstripmenuitem0a(NewGrid.CurrentCell.ToolTipText.ToString, pictureFolder, pictureFileList)
            End If
        End If
    End Sub
#End Region
    ''' <summary>
    ''' When loading is 5 only panel2_resize runs. Otherwise the full layout pass runs in order:
    ''' fixed label height, UI mode, controls, browser and borders.
    ''' </summary>
    Private Sub frmblank_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If loading <> 5 Then
            Label1.Height = 40
            uimodefunction()
            resizeformcontrols()
            resizebrowser()
            setborders()
        Else
            panel2_resize()
        End If
    End Sub
    ''' <summary>
    ''' Used only when WebView2 is not installed. The fallback browser control is placed at the
    ''' origin and sized to the whole form, both in the normal and the maximized state. A minimized
    ''' window leaves it unchanged.
    ''' </summary>
    Private Sub resizebrowser()
        If webviewinstalled = False Then
            If Me.WindowState = FormWindowState.Normal Then
                ' In the normal state the size and location are set only when frmmp4tube has at
                ' least one MDI child; both count branches do the same thing.
                If frmmp4tube.MdiChildren.Count = 1 Then
                    webbrowser1control.Width = Me.Width
                    webbrowser1control.Height = Me.Height
                ElseIf frmmp4tube.MdiChildren.Count > 1 Then
                    webbrowser1control.Width = Me.Width
                    webbrowser1control.Height = Me.Height
                End If
                If frmmp4tube.MdiChildren.Count = 1 Then
                    webbrowser1control.Location = New Point(0, 0)
                ElseIf frmmp4tube.MdiChildren.Count > 1 Then
                    webbrowser1control.Location = New Point(0, 0)
                End If
            ElseIf Me.WindowState = FormWindowState.Maximized Then

                webbrowser1control.Location = New Point(0, 0)

                If frmmp4tube.MdiChildren.Count = 1 Then
                    webbrowser1control.Width = Me.Width
                    webbrowser1control.Height = Me.Height
                ElseIf frmmp4tube.MdiChildren.Count > 1 Then
                    webbrowser1control.Width = Me.Width
                    webbrowser1control.Height = Me.Height
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' A left click toggles between maximized and normal and hides or restores the grid. A right
    ''' click shows ContextMenuStrip1. Nothing happens while loading is 5, while no file is loaded,
    ''' or while the grid panel is showing.
    ''' </summary>
    Private Sub Panel1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseClick
        Try

            If loading = 5 Then Exit Sub
            If filelocation = Nothing Then Exit Sub
            If flpGridPanel.Visible = True Then Exit Sub

            ' A press at or below Label4's top edge, taken from mousepositionpoint00, is ignored
            ' unless uimode is 0.
            If mousepositionpoint00.Y >= Label4.Location.Y Then
                If uimode <> 0 Then Exit Sub
            End If
            If e.Button = Windows.Forms.MouseButtons.Left Then
                If uimode = 0 Then
                    ' Both MenuStrip2 branches do the same thing. From Normal, maximize() and then
                    ' hidegrid(). From Maximized, maximize() and then bringbackgrid().
                    If frmmp4tube.MenuStrip2.Visible = True Then
                        If Me.WindowState = FormWindowState.Normal Then
                            maximize()
                            hidegrid()
                        ElseIf Me.WindowState = FormWindowState.Maximized Then
                            maximize()
                            bringbackgrid()
                        End If
                    ElseIf frmmp4tube.MenuStrip2.Visible = False Then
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
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If Tabcontrol1.Visible = False Then
                    ContextMenuStrip1.Show(MousePosition.X, MousePosition.Y)
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Decides whether the pointer has moved since the press stored by mddp. If it has, drags a
    ''' window. It also handles the extra mouse buttons and focuses the panel when the pointer is
    ''' inside the form.
    ''' </summary>
    Public Sub mmdp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Both X and Y must differ for a move to count. With a press at (10,10) and the
            ' pointer at (15,10), var1 is not cleared here, and the still-check below also fails,
            ' so var1 keeps its earlier value.
            If mousepositionpoint.X <> e.Location.X Then
                If mousepositionpoint.Y <> e.Location.Y Then
                    If moveform = True Then
                        var1 = 0
                        GoTo continuepoint
                    End If
                End If
            End If
            If mousepositionpoint.X = e.Location.X Then
                If mousepositionpoint.Y = e.Location.Y Then
                    var1 = 1
                End If
            End If
continuepoint:
            ' With no left press in progress, the pointer is always treated as still.
            If moveform = False Then
                var1 = 1
            End If
            ' var1 = 0 means a drag. When tilevar is 1 this window moves itself; when it is 0
            ' frmmp4tube moves.
            If var1 = 0 Then
                If frmmp4tube.tilevar = 1 Then
                    MoveForm2()
                ElseIf frmmp4tube.tilevar = 0 Then
                    frmmp4tube.MoveForm()
                End If
            End If
            Try
                ' XButton2 closes this window only when all of these hold: the panel has focus,
                ' the pointer is inside, frmmp4tube.mdicount equals its live child count, the
                ' pointer is still, and var8 was set by mddp. Clearing var8 means one press closes
                ' at most once.
                If Control.MouseButtons.HasFlag(System.Windows.Forms.MouseButtons.XButton2) Then
                    If Panel1.Focused Then
                        If Me.ClientRectangle.Contains(Me.PointToClient(MousePosition)) Then
                            If frmmp4tube.mdicount = frmmp4tube.MdiChildren.Count Then
                                If var1 = 1 Then
                                    If var8 = 1 Then
                                        closevar = 1
                                        Me.Close()
                                        var8 = 0
                                        GoTo closedonde
                                    End If
                                End If
                            End If
                        End If
                    End If
                    var8 = 0
closedonde:
                End If
            Catch
            End Try
            Try
                ' XButton1 works under the same conditions but triggers
                ' frmmp4tube.ToolStripMenuItem1a, the same item used by the add-new-for-DVD menu
                ' entry.
                If Control.MouseButtons.HasFlag(System.Windows.Forms.MouseButtons.XButton1) Then
                    If Panel1.Focused Then
                        If Me.ClientRectangle.Contains(Me.PointToClient(MousePosition)) Then
                            If frmmp4tube.mdicount = frmmp4tube.MdiChildren.Count Then
                                If var1 = 1 Then
                                    If var8 = 1 Then
                                        frmmp4tube.ToolStripMenuItem1a.PerformClick()
                                        var8 = 0
                                        GoTo backdonde
                                    End If
                                End If
                            End If
                        End If
                    End If
                    var8 = 0
backdonde:
                End If
            Catch
            End Try
            ' var8 is cleared after every call, so the extra-button actions can fire only on the
            ' first call after mddp sets it.
            var8 = 0
            Try
                If Me.ClientRectangle.Contains(Me.PointToClient(MousePosition)) Then
                    focuspanel()
                End If
            Catch
            End Try
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' A left press starts a possible drag by storing the press point in client coordinates. A
    ''' middle press randomizes the disc player only when var1 is 1. Any button sets var8 so that
    ''' mmdp may act on the extra buttons once.
    ''' </summary>
    Public Sub mddp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                moveform = True
                mousepositionpoint = e.Location
            End If
            If e.Button = Windows.Forms.MouseButtons.Middle Then
                If var1 = 1 Then
                    randomizediscplayer()
                End If
            End If
            var8 = 1
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' moveform is cleared first, so the inner moveform check always passes. var1 becomes 1 only
    ''' for a single click released at the exact press point; a double click (Clicks = 2) or any
    ''' movement gives 0.
    ''' </summary>
    Private Sub mudp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            moveform = False
            If e.Clicks = 1 Then
                If mousepositionpoint.X = e.Location.X Then
                    If mousepositionpoint.Y = e.Location.Y Then
                        If moveform = False Then
                            var1 = 1
                            GoTo continuemu
                        End If
                    End If
                End If
            End If
            var1 = 0
continuemu:
            ' Only a still left release toggles maximize. Other buttons just reset var8 and
            ' refocus the form.
            If Not e.Button = Windows.Forms.MouseButtons.Left Then
            Else
                If var1 = 1 Then
                    maximize()
                End If
            End If
            var8 = 0
            Me.Focus()
        Catch
        End Try
    End Sub
#Region "Shortcuts"
    Private Sub movearounditemsToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles movearounditemsToolStripMenuItem14.Click
        frmmp4tube.movearoundswitch()
    End Sub
    Private Sub loadfilemanagerToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loadfilemanagerToolStripMenuItem14.Click
        openfolderdir()
    End Sub
    ''' <summary>
    ''' The exit items on both menus, including ExitEscape and dvdexit, all go through
    ''' frmmp4tube.closingfunction.
    ''' </summary>
    Private Sub exitToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exitToolStripMenuItem14.Click
        frmmp4tube.closingfunction()
    End Sub
#End Region
    Private Sub RandomizeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RandomizeToolStripMenuItem.Click
        Try
            frmmp4tube.addrandomitem()
        Catch
        End Try
    End Sub
    Private Sub JumpToSelectionToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JumpToSelectionToolStripMenuItem1.Click

        frmmp4tube.ToolStripMenuItem11a.PerformClick()
    End Sub
    Private Sub ViewInFolderExplorerToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewInFolderExplorerToolStripMenuItem1.Click
        Try
            If pictureFileList.Count <> Nothing Then
                If m3u8playlistcheck() = False Then
                    If m3u8playlistcheck() = False Then
                        frmmp4tube.opennewlinkexplorer2(pictureFolder, pictureFileList, pictureFileList2, selection)
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    Private Sub FirstToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstToolStripMenuItem1.Click
        Try
            frmmp4tube.addfirstitem(pictureFolder, pictureFileList, pictureFileList2, selection)
        Catch
        End Try
    End Sub
    Private Sub LastToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastToolStripMenuItem1.Click
        Try
            frmmp4tube.addlastitem(pictureFolder, pictureFileList, pictureFileList2, selection)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Same frmmp4tube item (ToolStripMenuItem7a) as ToolStripMenuItem15.
    ''' </summary>
    Private Sub clearallToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clearallToolStripMenuItem14.Click
        frmmp4tube.ToolStripMenuItem7a.PerformClick()
    End Sub

    Private Sub slideshowallToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles slideshowallToolStripMenuItem14.Click
        frmmp4tube.ToolStripMenuItem10a.PerformClick()
    End Sub
    ''' <summary>
    ''' Toggles TopMost on frmmp4tube, not on this child window. OnTopTToolStripMenuItem1 repeats
    ''' the same toggle.
    ''' </summary>
    Private Sub ontopToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ontopToolStripMenuItem14.Click
        If frmmp4tube.TopMost = False Then
            frmmp4tube.TopMost = True
        Else
            frmmp4tube.TopMost = False
        End If
    End Sub

    ''' <summary>
    ''' ToolStripMenuItem3a is also what a middle click in opennewwindow triggers while the window
    ''' is normal.
    ''' </summary>
    Private Sub refreshallToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles refreshallToolStripMenuItem14.Click
        frmmp4tube.ToolStripMenuItem3a.PerformClick()
    End Sub
    Private Sub loadplaylistToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loadplaylistToolStripMenuItem14.Click
        frmmp4tube.loadplaylistfile()
    End Sub

    ''' <summary>
    ''' Same frmmp4tube item (ToolStripMenuItem4a) as ToolStripMenuItem16.
    ''' </summary>
    Private Sub loadfolderordiscToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loadfolderordiscToolStripMenuItem14.Click
        frmmp4tube.ToolStripMenuItem4a.PerformClick()
    End Sub

    ''' <summary>
    ''' The browser is hidden before a random item is loaded.
    ''' </summary>
    Private Sub refreshcontentToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles refreshcontentToolStripMenuItem14.Click
        Try
            hidebrowser()
            loadvideorandom()
        Catch
        End Try
    End Sub

    Private Sub SkipTrackForwardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SkipTrackForwardToolStripMenuItem.Click
        NextVideoRight()
    End Sub

    Private Sub SkipTrackBackwardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SkipTrackBackwardToolStripMenuItem.Click
        NextVideoLeft()
    End Sub

    Private Sub PauseplayToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PauseplayToolStripMenuItem1.Click
        pauseplay()
    End Sub
    Private Sub StopMediaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopMediaToolStripMenuItem.Click
        stopbutton()
    End Sub
    ''' <summary>
    ''' Acts only while the player is playing or paused, playlistmode is 3 and giffiletype() reports
    ''' True. It then writes the current position back to the player, which seeks to where it
    ''' already is.
    ''' </summary>
    Private Sub Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer5.Tick
        Try
            If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused Then
                If playlistmode = 3 Then
                    If giffiletype() = True Then
                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = AxWindowsMediaPlayer1.Ctlcontrols.currentPosition
                    End If
                End If
            End If
        Catch
        End Try
    End Sub


    Private Sub loadasetoffilesToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loadasetoffilesToolStripMenuItem14.Click
        loadasetoffilessub()
    End Sub


    ''' <summary>
    ''' Sorts with whatever sortvar was last set, unlike the sort items below, which set sortvar
    ''' first.
    ''' </summary>
    Private Sub SortFolderDeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SortFolderDeleteToolStripMenuItem.Click
        sortfolder()
    End Sub
    Private Sub ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addnewfordvdToolStripMenuItem14.Click
        frmmp4tube.ToolStripMenuItem1a.PerformClick()
    End Sub
    Private Sub ToolStripMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click
        frmmp4tube.ToolStripMenuItem4a.PerformClick()
    End Sub
    Private Sub openfileL2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles openfileL2ToolStripMenuItem.Click
        frmmp4tube.ToolStripMenuItem11a.PerformClick()
    End Sub
    Private Sub ToolStripMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click
        frmmp4tube.ToolStripMenuItem7a.PerformClick()
    End Sub
    Private Sub loadstreamToolStripMenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loadstreamToolStripMenuItem17.Click
        frmmp4tube.openbrowser()
    End Sub
    ''' <summary>
    ''' Same as ToolStripMenuItem14_Click_1; both open the grid through frmmp4tube.
    ''' </summary>
    Private Sub folderexplorerToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles folderexplorerToolStripMenuItem18.Click
        frmmp4tube.opengrid()
    End Sub
    Private Sub movearounditemsToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles movearounditemsToolStripMenuItem18.Click
        frmmp4tube.movearoundswitch()
    End Sub
    Private Sub ExitEscapeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitEscapeToolStripMenuItem.Click
        frmmp4tube.closingfunction()
    End Sub
    Private Sub dvdexitToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dvdexitToolStripMenuItem14.Click
        frmmp4tube.closingfunction()
    End Sub
    ''' <summary>
    ''' playdvd and playdiscf9 both call frmmp4tube.playdisc.
    ''' </summary>
    Private Sub playdvdToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles playdvdToolStripMenuItem14.Click
        frmmp4tube.playdisc()
    End Sub
    Private Sub loadplaylistb2ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loadplaylistb2ToolStripMenuItem14.Click
        frmmp4tube.loadplaylistfile()
    End Sub
    Private Sub playdiscf9ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles playdiscf9ToolStripMenuItem14.Click
        frmmp4tube.playdisc()
    End Sub
    Private Sub ToolStripMenuItem14_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem14.Click
        frmmp4tube.opengrid()
    End Sub
    Private Sub ToolStripMenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click
        frmmp4tube.ToolStripMenuItem11a.PerformClick()
    End Sub
    ''' <summary>
    ''' Each sort item stores its code in sortvar before sortfolder reads it: 4 alphabetical, 0
    ''' chronological, 1 file size, 2 file type, 3 randomized.
    ''' </summary>
    Private Sub AlphabeticalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlphabeticalToolStripMenuItem.Click
        sortvar = 4
        sortfolder()
    End Sub
    Private Sub ChronologicalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChronologicalToolStripMenuItem.Click
        sortvar = 0
        sortfolder()
    End Sub
    Private Sub ByFilesizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByFilesizeToolStripMenuItem.Click
        sortvar = 1
        sortfolder()
    End Sub
    Private Sub ByFiletypeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByFiletypeToolStripMenuItem.Click
        sortvar = 2
        sortfolder()
    End Sub
    Private Sub RandomizedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RandomizedToolStripMenuItem.Click
        sortvar = 3
        sortfolder()
    End Sub
    ''' <summary>
    ''' Reverses pictureFileList, then either rebuilds the grid or reloads the player view from the
    ''' reversed list.
    ''' </summary>
    Private Sub ReverseOrderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReverseOrderToolStripMenuItem.Click
        Try
            If flpGridPanel.Visible = False Then
                If playlistitemnumber = 0 Then
                ElseIf playlistitemnumber <> 0 Then
                Else
                    Exit Sub
                End If
            End If
            ' filelistlot is reset to 0 before the list is replaced.
            filelistlot = 0
            Dim newlist As New List(Of String)
            ' The reversed items go into a new list. The old list object is cleared, and the field
            ' then points to a fresh copy, so another holder of the old reference sees it empty.
            newlist = reverseorder(pictureFileList).ToList
            pictureFileList.Clear()
            pictureFileList = newlist.ToList
            newlist.Clear()
            ' Both combo boxes are emptied here, and this method does not refill them.
            ToolStripComboBox1.Items.Clear()
            ToolStripComboBox2.Items.Clear()
            ' Playback moves to the next item when nothing is playing ("Nothing Selected" with
            ' item number 0), or when the current file's selection index is -1.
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
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Loads the playlist and starts its first item only when no file is selected yet.
    ''' </summary>
    Private Sub BeginPlaylistToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeginPlaylistToolStripMenuItem.Click
        loadplaylist()
        If filelocation = "Nothing Selected" Then
            NextVideoRight()
        End If
    End Sub
    Private Sub OnTopTToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnTopTToolStripMenuItem1.Click
        If frmmp4tube.TopMost = False Then
            frmmp4tube.TopMost = True
        Else
            frmmp4tube.TopMost = False
        End If
    End Sub
    ''' <summary>
    ''' ReleaseCapture frees the mouse so that the faked caption press lets Windows run its own move
    ''' loop for this window.
    ''' </summary>
    Public Sub MoveForm2()
        ReleaseCapture()
        SendMessage(Me.Handle, &HA1, 2, 0)
    End Sub

    ''' <summary>
    ''' Inside the form it focuses this window, activates frmmp4tube, updates var1 as mmdp does, and
    ''' either drags frmmp4tube or drag-scrolls the grid. Outside the form, with tilevar 1, it moves
    ''' this window instead.
    ''' </summary>
    Public Sub mousemovenewgrid(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Me.ClientRectangle.Contains(Me.PointToClient(MousePosition)) Then
            Me.Focus()
            frmmp4tube.Activate()
            If moveform = False Then
                var1 = 1
            End If
            mousepositionpoint2 = e.Location
            ' With moveform00 set, a left-button move on both axes drags frmmp4tube rather than
            ' scrolling the grid.
            If moveform00 = True Then
                If mousepositionpoint00.X <> e.X Then
                    If mousepositionpoint00.Y <> e.Y Then
                        If e.Button = Windows.Forms.MouseButtons.Left Then
                            frmmp4tube.MoveForm()
                        End If
                    End If
                End If
            End If
            If mousepositionpoint.X <> e.Location.X Then
                If mousepositionpoint.Y <> e.Location.Y Then
                    If moveform = True Then
                        var1 = 0
                    End If
                End If
            End If
            ' AutoScrollPosition reads back negative offsets but is set with positive ones, hence
            ' the subtraction. With offsetvariable.X = 100 and the pointer at 80, DeltaX is 20; a
            ' grid scrolled to 50 reads -50, so it is set to 70.
            If e.Button = Windows.Forms.MouseButtons.Left Then
                If moveform00 = False Then
                    DeltaX = offsetvariable.X - mousepositionpoint2.X
                    DeltaY = offsetvariable.Y - mousepositionpoint2.Y
                    autoscrollpos = New Point(DeltaX - flpGridPanel.AutoScrollPosition.X, DeltaY - flpGridPanel.AutoScrollPosition.Y)
                    flpGridPanel.AutoScrollPosition = autoscrollpos
                End If
            End If
            focuspanel()
        Else
            If frmmp4tube.tilevar = 1 Then
                MoveForm2()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs desireddurationsub and ignores any exception it throws.
    ''' </summary>
    Private Sub desiredduration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles desiredduration.Click
        Try
            desireddurationsub()

        Catch
        End Try
    End Sub
End Class
