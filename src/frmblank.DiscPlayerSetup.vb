' Lets a user pick a folder of disc files, choose one in a modal selector and load it into this
' player window, and keeps the window title and menus in step with the player on a timer.
' reloaddiscfolder fills newlist and hands it to opendiscplayer, which shows frmdiscselector and
' then reads selectionnumber to set selection3, replace pictureFileList and optionally start
' playback. Timer6_Tick reads pictureFileList, selection3 and the frmmp4tube fields on each tick
' to build the title and the checked or enabled state of menu items. The grid handlers share
' autoscrollpos so that a click does not move flpGridPanel's scroll position, and the label
' handlers use moveform00, moveform and focuspanel() to drag the window and return focus.
Imports System.IO

Partial Public Class frmblank
    Inherits Form

    ''' <summary>
    ''' Asks for a start point as a percent of the media's length and seeks there. The reply is
    ''' compared and added as a number through late conversion, so a non-numeric reply raises an
    ''' exception and shows the message. Cancel or an empty reply leaves the position alone.
    ''' </summary>
    Private Sub desireddurationsub()
        Try
            Dim strResult As String
            strResult = InputBox("Please enter the desired start time as a percentage of duration complete:", " ", "0")
            Try
                If strResult <> vbNullString Then
                    ' Zero or any negative number seeks to the start. A value above 100 matches
                    ' none of the branches and changes nothing.
                    If strResult <= 0 Then
                        myPlayer.Position.FromBegin = TimeSpan.FromSeconds(0)
                    ElseIf strResult < 100 Then
                        ' Adding to 0 makes the text a number before the division. For example,
                        ' "25" with a 200-second duration gives 25 / 100 * 200 = 50, so playback
                        ' moves to 50 seconds. The duration is rounded to whole seconds by CInt
                        ' first.
                        myPlayer.Position.FromBegin = TimeSpan.FromSeconds((0 + strResult) / 100 * CInt(myPlayer.Media.Duration.TotalSeconds))
                    ElseIf strResult = 100 Then
                        myPlayer.Position.FromBegin = TimeSpan.FromSeconds((0 + strResult) / 100 * CInt(myPlayer.Media.Duration.TotalSeconds))
                    End If
                End If
            Catch
                ' Any exception inside this inner block ends up here, including one from reading
                ' myPlayer, not only a bad number. The outer Try swallows anything else.
                MsgBox("Please enter only valid numerical values.", vbExclamation, " ")
            End Try
            strResult = Nothing
        Catch
        End Try

    End Sub
#Disable Warning CA1822 ' Mark members as static
    ''' <summary>
    ''' Picks a folder, gathers the files that match discfiletypes, and passes them on to
    ''' opendiscplayer. Cancelling the folder dialog leaves filelocation3 and the current lists as
    ''' they were.
    ''' </summary>
    Public Sub reloaddiscfolder()
#Enable Warning CA1822 ' Mark members as static

        If FolderBrowserDialog5.ShowDialog() = Windows.Forms.DialogResult.OK Then
            filelocation3 = FolderBrowserDialog5.SelectedPath
        Else
            Exit Sub
        End If

        ' Scanning only happens when the player library reports MFPresent and a path was chosen.
        If PVS.MediaPlayer.Player.MFPresent AndAlso filelocation3 <> vbNullString Then
            'Get the files from this "filelocation" into here
            Dim newList1 As New List(Of String) ' list
            Select Case MsgBox("Include all subdirectories?", vbYesNoCancel, "")
                Case MsgBoxResult.Yes
                    Try
                        ' A recursive scan can fail on a large or unreadable tree. In that case
                        ' the files found so far are dropped from this result, because the failure
                        ' leaves the loop, and a message is shown instead.
                        For Each foundFile1 As String In My.Computer.FileSystem.GetFiles(filelocation3, FileIO.SearchOption.SearchAllSubDirectories, discfiletypes)
                            newList1.Add(foundFile1)
                        Next

                    Catch
                        MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", vbExclamation, "")
                    End Try
                Case MsgBoxResult.No
                    ' A failure during the top-level scan ends it with a message.
                    Try
                        For Each foundFile1 As String In My.Computer.FileSystem.GetFiles(filelocation3, FileIO.SearchOption.SearchTopLevelOnly, discfiletypes)
                            newList1.Add(foundFile1)
                        Next
                    Catch ex As Exception
                        MsgBox(ex.Message, vbExclamation, "")
                    End Try
                Case MsgBoxResult.Cancel
                    ' On Cancel newList1 stays empty, so the check below skips opendiscplayer.
                    Exit Select
            End Select
            If newList1.Count <> 0 Then
                ' ToList makes a new list, so clearing newList1 on the next line does not empty
                ' newlist.
                newlist = newList1.ToList
                newList1.Clear()
                opendiscplayer()
            End If
        End If
    End Sub
#Disable Warning CA1822 ' Mark members as static
    ''' <summary>
    ''' Shows the disc selector for newlist, or for pictureFileList when newlist is empty, then acts
    ''' on the one-based selectionnumber read after the dialog closes. Every path that cannot load a
    ''' file closes this window unless playing() reports that something is already playing.
    ''' </summary>
    Private Sub opendiscplayer()
#Enable Warning CA1822 ' Mark members as static
        Try
            If filelocation3 = vbNullString Then
                If Not playing() Then Close()
                Exit Sub
            End If
            ' With nothing in either list there is nothing to choose from.
            If pictureFileList.Count = 0 AndAlso newlist.Count = 0 Then
                If Not playing() Then Close()
                Exit Sub
            End If
            Try

                Try
                    If newlist.Count >= 1 AndAlso newlist.Count <> 0 Then
                        Dim newdiscselection As New frmdiscselector
                        newdiscselection.templist = newlist.ToList
                        ' ShowDialog blocks until the selector closes, so selectionnumber is read
                        ' only after the user has finished choosing.
                        newdiscselection.ShowDialog()

                    ElseIf pictureFileList.Count >= 1 AndAlso pictureFileList.Count <> 0 Then
                        Dim newdiscselection As New frmdiscselector
                        newdiscselection.templist = pictureFileList.ToList
                        newdiscselection.ShowDialog()
                    End If
                Catch
                    If Not playing() Then
                        Close()
                        Exit Sub
                    End If
                End Try

                ' selectionnumber is one-based, so 0 or less means that nothing was chosen.
                If selectionnumber - 1 >= 0 Then
                    ' A pick that fits newlist comes first. For example, selectionnumber 3 with
                    ' five new files gives selection3 = 2, and newlist then becomes the playlist.
                    If selectionnumber <> 0 AndAlso selectionnumber - 1 >= 0 AndAlso selectionnumber - 1 <= newlist.Count - 1 AndAlso newlist.Count <> 0 Then

                        Select Case MsgBox("Auto-start the video disc player?", vbYesNoCancel, " ")
                            Case MsgBoxResult.Yes
                                StopMedia()
                                pictureFileList.Clear()
                                ' The playlist is replaced with a copy before newlist is cleared,
                                ' so clearing newlist does not empty it.
                                pictureFileList = newlist.ToList
                                newlist.Clear()
                                selection3 = selectionnumber - 1
                                PlayMedia(selection3)
                                frmmp4tube.activatefunction()
                                focuspanel()
                            ' No loads the list and the index the same way as Yes, but does not
                            ' call PlayMedia.
                            Case MsgBoxResult.No
                                StopMedia()
                                pictureFileList.Clear()
                                pictureFileList = newlist.ToList
                                newlist.Clear()
                                selection3 = selectionnumber - 1
                                frmmp4tube.activatefunction()
                                focuspanel()
                            Case MsgBoxResult.Cancel
                                If Not playing() Then
                                    Close()
                                    Exit Sub

                                End If
                        End Select

                    ElseIf selectionnumber <> 0 AndAlso selectionnumber - 1 >= 0 AndAlso selectionnumber - 1 <= pictureFileList.Count - 1 AndAlso pictureFileList.Count <> 0 Then

                        Select Case MsgBox("Auto-start the video disc player?", vbYesNoCancel, " ")
                            Case MsgBoxResult.Yes
                                StopMedia()

                                selection3 = selectionnumber - 1
                                PlayMedia(selection3)
                                frmmp4tube.activatefunction()
                                focuspanel()
                            Case MsgBoxResult.No
                                StopMedia()
                                selection3 = selectionnumber - 1
                                frmmp4tube.activatefunction()
                                focuspanel()
                            Case MsgBoxResult.Cancel
                                If Not playing() Then
                                    Close()
                                    Exit Sub
                                End If
                        End Select

                    ElseIf selectionnumber - 1 > pictureFileList.Count - 1 OrElse selectionnumber - 1 > newlist.Count - 1 Then

                        If Not playing() Then
                            Close()
                            Exit Sub
                        End If

                    ElseIf selectionnumber < 1 Then

                        If Not playing() Then
                            Close()
                            Exit Sub
                        End If

                    Else
                        If Not playing() Then
                            Close()
                            Exit Sub
                        End If
                    End If

                Else
                    If Not playing() Then
                        Close()
                        Exit Sub
                    End If
                End If

            Catch
                If Not playing() Then
                    Close()
                    Exit Sub
                End If

            End Try

        Catch
            If Not playing() Then
                Close()
                Exit Sub
            End If

        End Try
    End Sub

    Private Sub reloadfolder_Click(sender As Object, e As EventArgs) Handles reloadfolder.Click
        reloaddiscfolder()
    End Sub

    ''' <summary>
    ''' Does its work only while loading equals 5 and the form handle exists. Each tick syncs the
    ''' title and the menu check marks with the player and with frmmp4tube.
    ''' </summary>
    Private Sub Timer6_Tick(sender As Object, e As EventArgs) Handles Timer6.Tick
        If loading <> 5 Then
            Exit Sub
        End If
        Try
            If Not Created Then
                Exit Sub
            End If
            If loading <> 5 Then
                Exit Sub
            End If

            panel2_resize()

            ' closevar = 1 is also set by the XButton2 handler in mousedownnewgrid, so the window
            ' closes here even if that Close() did not complete.
            If closevar = 1 Then Close()

            Try

                ' Picking an entry in ToolStripComboBox4 changes its text away from the
                ' placeholder. The entry's index is passed on, then the placeholder comes back, so
                ' the next tick does not act on the same pick again.
                If ToolStripComboBox4.Text <> "select current file" Then
                    var6 = 1
                    If var6 = 1 Then
                        ' IndexOf gives -1 when the text typed in the box is not one of its items.
                        selectcurrentdiscfile(ToolStripComboBox4.Items.IndexOf(ToolStripComboBox4.Text))
                        ToolStripComboBox4.Text = "select current file"
                        ContextMenuStrip5.Visible = False
                        var6 = 0
                    End If
                End If


            Catch
            End Try

            If discplayfunctionsvar = 0 Then playbackfunctions()

            If myPlayer.Paused Then
                PauseplayPToolStripMenuItem.Checked = True
            Else
                PauseplayPToolStripMenuItem.Checked = False
            End If

            ' The title reads "[position/count] - file name - Window #n - elapsed/total - Status:
            ' ...". For example, selection3 = 2 in a five-file list gives "[3/5]". Elapsed time
            ' appears only when checktimeavailable() is true, and otherwise "00:00:00" stands in
            ' its place.
            If checktimeavailable() AndAlso totaltime() Then

                ' Duration() makes the position positive before it is formatted. For example,
                ' 3,725,000 ms formats as "01:02:05" with hh\:mm\:ss.
                Text = "[" & selection3 + 1 & "/" & pictureFileList.Count & "] - " & Path.GetFileName(pictureFileList(selection3).ToString) & " - " &
                "Window #" & windowcount & " - " & System.TimeSpan.FromMilliseconds(myPlayer.Position.FromStart.Duration.TotalMilliseconds).ToString("hh\:mm\:ss") & "/" & totaltimevar.ToString & " - " & "Status: " & myplayerstatus

            ElseIf checktimeavailable() AndAlso Not totaltime() Then

                Text = "[" & selection3 + 1 & "/" & pictureFileList.Count & "] - " & Path.GetFileName(pictureFileList(selection3).ToString) & " - " &
                "Window #" & windowcount & " - " & System.TimeSpan.FromMilliseconds(myPlayer.Position.FromStart.Duration.TotalMilliseconds).ToString("hh\:mm\:ss") & "/" & totaltimevar.ToString & " - " & "Status: " & myplayerstatus

            ElseIf Not checktimeavailable() AndAlso totaltime() Then

                Text = "[" & selection3 + 1 & "/" & pictureFileList.Count & "] - " & Path.GetFileName(pictureFileList(selection3).ToString) & " - " &
                "Window #" & windowcount & " - " & "00:00:00" & "/" & totaltimevar.ToString & " - " & "Status: " & myplayerstatus

            Else
                ' If pictureFileList is empty, indexing it throws. The outer Catch then skips the
                ' rest of this tick, including the menu updates below.
                Text = "[" & selection3 + 1 & "/" & pictureFileList.Count & "] - " & Path.GetFileName(pictureFileList(selection3).ToString) & " - " &
                       "Window #" & windowcount & " - " & "00:00:00" & "/" & totaltimevar.ToString & " - " & "Status: " & myplayerstatus
            End If

            If myPlayer.Paused Then
                PauseplayPToolStripMenuItem.Checked = True
            Else
                PauseplayPToolStripMenuItem.Checked = False
            End If

            If frmmp4tube.TopMost Then
                OnTopTToolStripMenuItem.Checked = True
            Else
                OnTopTToolStripMenuItem.Checked = False
            End If
            If frmmp4tube.MenuStrip2.Visible Then
                ' This item is checked when frmmp4tube's MenuStrip2 is hidden, which is the
                ' inverse of the usual pairing.
                ToolStripMenuItem11.Checked = False
            Else
                ToolStripMenuItem11.Checked = True
            End If

            ' The GIF capture item is enabled only when all five frmmp4tube fields hold these
            ' exact values, and it is disabled otherwise.
            If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then
                GifScreenCaptureToolShiftToolStripMenuItem.Enabled = True
            Else
                GifScreenCaptureToolShiftToolStripMenuItem.Enabled = False
            End If
            Try
                If frmmp4tube.pictureFileList.Count = 0 Then
                    addnewfordvdToolStripMenuItem14.Enabled = False
                Else
                    addnewfordvdToolStripMenuItem14.Enabled = True
                End If
            Catch
            End Try
            Try
                If frmmp4tube.tilevar = 1 Then
                    movearounditemsToolStripMenuItem18.Checked = True
                Else
                    movearounditemsToolStripMenuItem18.Checked = False
                End If
            Catch
            End Try
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Reapplies the saved scroll offset first, so the click does not shift flpGridPanel. It then
    ''' records the press point that mouseupnewgrid compares against.
    ''' </summary>
    Public Sub mousedownnewgrid(sender As Object, e As MouseEventArgs)
        flpGridPanel.AutoScrollPosition = autoscrollpos
        moveform00 = False
        If e.Button = MouseButtons.Left Then
            moveform = True
            mousepositionpoint = e.Location
        End If
        If e.Button = MouseButtons.Left Then
            ' The cursor becomes NoMove2D when the pointer is inside this form's client area, and
            ' Hand when it is outside.
            If ClientRectangle.Contains(PointToClient(MousePosition)) Then
                offsetvariable = e.Location
                NewGrid.Cursor = Cursors.NoMove2D
            End If
        End If
        If e.Button = MouseButtons.Left Then
            If Not ClientRectangle.Contains(PointToClient(MousePosition)) Then
                NewGrid.Cursor = Cursors.Hand
            End If
        End If
        If e.Button = MouseButtons.XButton1 Then
            frmmp4tube.ToolStripMenuItem1a.PerformClick()
        End If
        ' The second extra mouse button sets closevar before Close(), so Timer6_Tick also closes
        ' the window on its next tick.
        If e.Button = MouseButtons.XButton2 Then
            closevar = 1
            Close()
        End If
    End Sub

    Private Sub mouseupnewgrid(sender As Object, e As MouseEventArgs)
        moveform = False
        flpGridPanel.AutoScrollPosition = autoscrollpos

        ' var1 becomes 1 only for a single click released at the point where it was pressed. For
        ' example, a press and release both at (10,20) gives 1, while a release at (12,20) gives
        ' 0.
        If e.Clicks = 1 AndAlso mousepositionpoint.X = e.Location.X AndAlso mousepositionpoint.Y = e.Location.Y AndAlso Not moveform Then
            var1 = 1
        Else
            var1 = 0
        End If
        If e.Button = MouseButtons.Left Then
            NewGrid.Cursor = Cursors.Hand
        End If
    End Sub

    ''' <summary>
    ''' Stores the panel's current scroll values, which are never negative and are the form
    ''' AutoScrollPosition expects when assigned, and then selects the cell under the pointer. A
    ''' header cell has index -1, so indexing fails and the Catch ignores it.
    ''' </summary>
    Private Sub cellmousemovenewgrid(sender As Object, e As DataGridViewCellEventArgs)
        autoscrollpos.X = flpGridPanel.HorizontalScroll.Value
        autoscrollpos.Y = flpGridPanel.VerticalScroll.Value
        flpGridPanel.AutoScrollPosition = autoscrollpos
        Try
            NewGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors cellmousemovenewgrid: the same scroll values are saved and reapplied, and the cell
    ''' being left is deselected.
    ''' </summary>
    Private Sub cellleavenewgrid(sender As Object, e As DataGridViewCellEventArgs)
        autoscrollpos.X = flpGridPanel.HorizontalScroll.Value
        autoscrollpos.Y = flpGridPanel.VerticalScroll.Value
        flpGridPanel.AutoScrollPosition = autoscrollpos
        Try
            NewGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = False
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Keeps autoscrollpos current as the user scrolls. The mouse handlers reapply this value.
    ''' </summary>
    Private Sub flpGridPanel_Scroll(sender As Object, e As ScrollEventArgs) Handles flpGridPanel.Scroll
        autoscrollpos.X = flpGridPanel.HorizontalScroll.Value
        autoscrollpos.Y = flpGridPanel.VerticalScroll.Value
        flpGridPanel.AutoScrollPosition = autoscrollpos
    End Sub

    Private Sub frmblank_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            focuspanel()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Acts only when filelocation is set and the grid panel is hidden. The errors caught here are
    ''' ignored, and focus returns to the panel afterwards in every case.
    ''' </summary>
    Private Sub Label5_MouseClick(sender As Object, e As MouseEventArgs) Handles Label5.MouseClick, Label8.MouseClick, Label7.MouseClick, Label6.MouseClick
        Try
            If filelocation <> vbNullString Then
                If Not flpGridPanel.Visible Then
                    ' With uimode 0, a Normal window gets maximize() then hidegrid(), and a
                    ' Maximized window gets maximize() then bringbackgrid(), whichever way
                    ' MenuStrip2's visibility is.
                    If e.Button = MouseButtons.Left AndAlso uimode = 0 AndAlso frmmp4tube.MenuStrip2.Visible AndAlso WindowState = FormWindowState.Normal Then
                        maximize()
                        hidegrid()
                    ElseIf e.Button = MouseButtons.Left AndAlso uimode = 0 AndAlso frmmp4tube.MenuStrip2.Visible AndAlso WindowState = FormWindowState.Maximized Then
                        maximize()
                        bringbackgrid()
                    ElseIf e.Button = MouseButtons.Left AndAlso uimode = 0 AndAlso Not frmmp4tube.MenuStrip2.Visible AndAlso WindowState = FormWindowState.Maximized Then
                        maximize()
                        bringbackgrid()
                    ElseIf e.Button = MouseButtons.Left AndAlso uimode = 0 AndAlso Not frmmp4tube.MenuStrip2.Visible AndAlso WindowState = FormWindowState.Normal Then
                        maximize()
                        hidegrid()
                    ElseIf e.Button = MouseButtons.Right AndAlso Not Tabcontrol1.Visible Then
                        ContextMenuStrip1.Show(MousePosition.X, MousePosition.Y)
                    ElseIf e.Button = MouseButtons.Middle Then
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
        focuspanel()
    End Sub
    ''' <summary>
    ''' The rectangle uses this form's Width and Height, not obj's, so the region covers obj exactly
    ''' only when obj is this form or has the same size.
    ''' </summary>
    Public Sub squareform(obj As Form)
        Dim gp As New Drawing2D.GraphicsPath

        gp.AddRectangle(New Rectangle(0, 0, Width, Height))
        obj.Region = New Region(gp)
        gp.Dispose()
    End Sub
    ''' <summary>
    ''' As in squareform, the ellipse is sized from this form and then set on obj. A form with equal
    ''' width and height becomes a circle, and any other form becomes an ellipse.
    ''' </summary>
    Public Sub circleform(obj As Form)
        Dim gp As New Drawing2D.GraphicsPath

        gp.AddEllipse(New Rectangle(0, 0, Width, Height))
        obj.Region = New Region(gp)
        gp.Dispose()
    End Sub
    ''' <summary>
    ''' Each corner is a quarter arc in a 40-by-40 box, which gives a 20-pixel radius. Going
    ''' clockwise from top-left, the figure auto-joins the arcs and edges into one outline. For
    ''' example, a 300-by-200 form has its arc boxes at (0,0), (260,0), (260,160) and (0,160).
    ''' </summary>
    Public Sub roundCorners(obj As Form)
        Dim gp As New Drawing2D.GraphicsPath

        gp.StartFigure()
        gp.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        gp.AddLine(40, 0, obj.Width - 40, 0)
        gp.AddArc(New Rectangle(obj.Width - 40, 0, 40, 40), -90, 90)
        gp.AddLine(obj.Width, 40, obj.Width, obj.Height - 40)
        gp.AddArc(New Rectangle(obj.Width - 40, obj.Height - 40, 40, 40), 0, 90)
        gp.AddLine(obj.Width - 40, obj.Height, 40, obj.Height)
        gp.AddArc(New Rectangle(0, obj.Height - 40, 40, 40), 90, 90)
        gp.CloseFigure()

        obj.Region = New Region(gp)
        gp.Dispose()
    End Sub
    ''' <summary>
    ''' While moveform00 is set and the left button is held, dragging a label moves the window
    ''' through frmmp4tube.MoveForm. Label1 to Label4 also raise Label1_MouseMove, which clears
    ''' moveform00.
    ''' </summary>
    Private Sub MDIclient_MouseMove(sender As Object, e As MouseEventArgs) Handles Label1.MouseMove, Label3.MouseMove, Label2.MouseMove, Label4.MouseMove, Label5.MouseMove, Label8.MouseMove, Label7.MouseMove, Label6.MouseMove
        If moveform00 Then

            If e.Button = MouseButtons.Left Then
                frmmp4tube.MoveForm()

            End If

        End If

        ' Focus is left alone while ContextMenuStrip1 or ContextMenuStrip3 is open. Otherwise the
        ' form gets focus when loading equals 5, and the panel gets it in any other case.
        If ContextMenuStrip1.Visible Then
        ElseIf ContextMenuStrip3.Visible Then
        Else
            If loading = 5 Then
                Focus()
            Else
                focuspanel()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Both branches hand focus to focuspanel(), whatever the value of loading is.
    ''' </summary>
    Private Sub frmblank_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        If loading = 5 Then
            focuspanel()
        Else
            focuspanel()
        End If
    End Sub

    Private Sub Label1_MouseUp(sender As Object, e As MouseEventArgs) Handles Label1.MouseUp, Label3.MouseUp, Label2.MouseUp, Label4.MouseUp, Label5.MouseUp, Label8.MouseUp, Label7.MouseUp, Label6.MouseUp
        ' Releasing the button over any of the eight labels ends the label drag.
        moveform00 = False
        focuspanel()
    End Sub
    ''' <summary>
    ''' Enables the fourteen browser and PDF menu items only when the same five frmmp4tube fields
    ''' used in Timer6_Tick match, and disables all of them otherwise. The second step calls
    ''' MoveForm2 during a drag, but only while loading equals 7, tilevar is 1 and the pointer has
    ''' left the client area.
    ''' </summary>
    Private Sub tabcontrolmousemove()
        Try
            If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then
                openpdffile.Enabled = True
                loadfilemanagerToolStripMenuItem14.Enabled = True
                LoadUrlToolStripMenuItem.Enabled = True
                HomeToolStripMenuItem.Enabled = True
                CopyUrlToolStripMenuItem.Enabled = True
                LoadPdfFileToolStripMenuItem.Enabled = True
                SearchToolStripMenuItem.Enabled = True
                recorderToolStripMenuItem11.Enabled = True
                downloadfileToolStripMenuItem14.Enabled = True
                opentabToolStripMenuItem14.Enabled = True
                opennewtablinkToolStripMenuItem14.Enabled = True
                copyfileaddressToolStripMenuItem14.Enabled = True
                openthepdfeditorToolStripMenuItem14.Enabled = True
                loadasetoffilesToolStripMenuItem14.Enabled = True
            Else
                openpdffile.Enabled = False
                loadfilemanagerToolStripMenuItem14.Enabled = False
                LoadUrlToolStripMenuItem.Enabled = False
                HomeToolStripMenuItem.Enabled = False
                CopyUrlToolStripMenuItem.Enabled = False
                LoadPdfFileToolStripMenuItem.Enabled = False
                SearchToolStripMenuItem.Enabled = False
                recorderToolStripMenuItem11.Enabled = False
                downloadfileToolStripMenuItem14.Enabled = False
                opentabToolStripMenuItem14.Enabled = False
                opennewtablinkToolStripMenuItem14.Enabled = False
                copyfileaddressToolStripMenuItem14.Enabled = False
                openthepdfeditorToolStripMenuItem14.Enabled = False
                loadasetoffilesToolStripMenuItem14.Enabled = False
            End If
        Catch
        End Try

        Try
            If moveform AndAlso loading = 7 Then
                If Not ClientRectangle.Contains(PointToClient(MousePosition)) Then
                    If frmmp4tube.tilevar = 1 Then
                        MoveForm2()
                    End If
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub Label1_MouseMove(sender As Object, e As MouseEventArgs) Handles Label1.MouseMove, Label3.MouseMove, Label2.MouseMove, Label4.MouseMove
        moveform00 = False

        focuspanel()
    End Sub
    ''' <summary>
    ''' Runs on every Buffering event, whether the event reports that buffering started or ended.
    ''' Each time, it raises the Windows Media Player control's network bandwidth cap and buffering
    ''' time to Integer.MaxValue.
    ''' </summary>
    Private Sub AxWindowsMediaPlayer1_Buffering(sender As Object, e As AxWMPLib._WMPOCXEvents_BufferingEvent) Handles AxWindowsMediaPlayer1.Buffering
        AxWindowsMediaPlayer1.network.maxBandwidth = Integer.MaxValue
        AxWindowsMediaPlayer1.network.bufferingTime = Integer.MaxValue
    End Sub

    ''' <summary>
    ''' Either menu closing empties both combo boxes, so each opening starts with no items until
    ''' something fills them again.
    ''' </summary>
    Private Sub ContextMenuStrip1_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs) Handles ContextMenuStrip3.Closed, ContextMenuStrip1.Closed
        ToolStripComboBox1.Items.Clear()
        ToolStripComboBox2.Items.Clear()
    End Sub

End Class
