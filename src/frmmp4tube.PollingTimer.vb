' Timer1's tick handler acts as a polling loop that keeps the MDI parent's chrome in step with its
' state. It reads timers, menu check marks, the drag selection, the MDI child list and several
' gating fields. It writes back the title, menu enabled and checked flags, the tray icon tooltip
' and which context menu is attached. Each block sits in its own Try with an empty Catch, so a
' failure in one block is swallowed and the later blocks still run on the same tick. Results flow
' downward: recordingvar and mdicount build Me.Text, which is copied into headingtext, which can
' then become the tray tooltip.
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Drawing.Drawing2D
Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' colorcheck runs first and its exceptions are discarded, so a failure there never
            ' blocks the rest of the refresh.
            colorcheck()
        Catch ex As Exception
        End Try
        ' Local counter, so it restarts at 0 on every tick; the tray-tooltip loop below counts the
        ' children that are not maximized in it.
        Dim currentactiveform As Integer
        ' sst serves only as the catch variable of the next Try.
        Dim sst As System.Exception
        Try
            ' Timer4 being enabled is the only input for the title suffix; Nothing concatenates as
            ' empty text, so the title simply drops the suffix.
            If Timer4.Enabled = True Then
                recordingvar = " - ● Recording On"
            Else
                recordingvar = Nothing
            End If
        Catch sst
        End Try

        Try
            ' The selection strings are cleared unless the drag ends strictly right of and below
            ' its start. For example, StartPt (50,50) and EndPt (40,80) clears them because 50 >=
            ' 40. Only a lower-right drag stores SelectedRectangle's numbers, converted to
            ' strings.
            If StartPt = EndPt Then
                srw = Nothing
                srh = Nothing
                sry = Nothing
                srx = Nothing
            ElseIf StartPt.X >= EndPt.X Or StartPt.Y >= EndPt.Y Then
                srw = Nothing
                srh = Nothing
                sry = Nothing
                srx = Nothing

            Else
                srw = CStr(SelectedRectangle.Width)
                srh = CStr(SelectedRectangle.Height)
                sry = CStr(SelectedRectangle.Y)
                srx = CStr(SelectedRectangle.X)
            End If
        Catch

        End Try

        Try
            ' The three corner-style items are tested in order and only the first checked one
            ' applies, reshaping every child on every tick. Because the loop variable is typed
            ' frmblank, a child of another form type throws and the Catch ends the block.
            If SquareCornersToolStripMenuItem.Checked = True Then
                For Each childform As frmblank In Me.MdiChildren
                    childform.squareform(childform)
                Next
            ElseIf RoundedCornersToolStripMenuItem.Checked = True Then
                For Each childform As frmblank In Me.MdiChildren
                    childform.roundCorners(childform)
                Next
            ElseIf CircularCornersToolStripMenuItem.Checked = True Then
                For Each childform As frmblank In Me.MdiChildren
                    childform.circleform(childform)
                Next
            End If
        Catch
        End Try

        Try
            ' var5 works as a one-shot request. A value of 1, 2 or 3 is consumed (reset to 0) only
            ' when the matching aspect item is checked, and only 1 does any work. If the matching
            ' item is not checked, the value stays pending for later ticks.
            If preserveAspectRatioToolStripMenuItem1.Checked = True And var5 = 1 Then
                preserveaspectratio()
                var5 = 0
            ElseIf RandomAspectRatioToolStripMenuItem.Checked = True And var5 = 2 Then
                var5 = 0
            ElseIf SetAspectRatioToolStripMenuItem.Checked = True And var5 = 3 Then
                var5 = 0
            End If
        Catch
        End Try

        Try
            ' tsrecorderopen mirrors ToolStrip2's visibility as 1 or 0.
            If ToolStrip2.Visible = True Then
                tsrecorderopen = 1
            Else
                tsrecorderopen = 0
            End If
        Catch
        End Try

        Try


            ' The band is MenuStrip2's client area starting at x=30 with 115 pixels cut from the
            ' right; a strip 800 wide gives x 30 to 714. While Cover is visible, MenuStrip2 takes
            ' focus unless the mouse is outside the band and over this child, or over ToolStrip2.
            For Each childform As frmblank In Me.MdiChildren
                If Cover.Visible = True Then
                    If New Rectangle(30, 0, MenuStrip2.ClientRectangle.Width - 115, MenuStrip2.ClientRectangle.Height).Contains(MenuStrip2.PointToClient(Control.MousePosition)) = False AndAlso childform.ClientRectangle.Contains(childform.PointToClient(Control.MousePosition)) = True Then
                    ElseIf ToolStrip2.ClientRectangle.Contains(ToolStrip2.PointToClient(Control.MousePosition)) = False Then
                        MenuStrip2.Focus()
                        Continue For
                    End If
                End If

                ' With Cover hidden, focus moves to MenuStrip2 only while the mouse is inside the
                ' band and not over ToolStrip2.
                If Cover.Visible = False Then
                    If New Rectangle(30, 0, MenuStrip2.ClientRectangle.Width - 115, MenuStrip2.ClientRectangle.Height).Contains(MenuStrip2.PointToClient(Control.MousePosition)) = True Then
                        If ToolStrip2.ClientRectangle.Contains(ToolStrip2.PointToClient(Control.MousePosition)) = False Then
                            MenuStrip2.Focus()
                        End If
                    End If
                End If
            Next
            ' Both items are enabled only when all five fields match: pt1029384756 equals "PRO",
            ' rd0 and key0 are non-empty, and registered and securityvar are both 1.
            If pt1029384756 = "PRO" And rd0 <> "" And key0 <> "" And registered = 1 And securityvar = 1 Then
                FileExplorerToolStripMenuItem.Enabled = True
                PdfContentToolStripMenuItem.Enabled = True
            Else
                FileExplorerToolStripMenuItem.Enabled = False
                PdfContentToolStripMenuItem.Enabled = False
            End If

            ' MenuStrip2's visibility set here is read again further down to drive the fullscreen
            ' check marks.
            If Me.WindowState = FormWindowState.Maximized Then
                MenuStrip2.Visible = False
            Else
                MenuStrip2.Visible = True
            End If



            ''SLIDESHOW'' 
            If Timer2.Enabled = True Then
                Timer2.Start()
            Else
                Timer2.Stop()
            End If

            ' The title prefix starts as programname. It is replaced when pt1029384756, rd0 and
            ' key0 are non-empty and registered is 1; unlike the menu gates, this test ignores
            ' securityvar and the exact "PRO" value.
            variable = programname
            If pt1029384756 <> "" And rd0 <> "" And key0 <> "" And registered = 1 Then
                variable = "Branotix PRO"
            End If
            ' mdicount caches the child count. A change fires ToolStripMenuItem5a's click handler
            ' once, and the cached value then supplies the count in the title.
            If mdicount <> Me.MdiChildren.Count Then
                mdicount = Me.MdiChildren.Count
                ToolStripMenuItem5a.PerformClick()
            End If
            If Me.TopMost = True Then
                If mdicount > 1 Then
                    ' The "*" marks TopMost, and the wording switches between singular and plural.
                    ' For example, 3 children while topmost and recording gives "Branotix PRO* -
                    ' Now viewing 3 media files. - ● Recording On".
                    Me.Text = (variable & "*" & " - Now viewing " & mdicount & " media files." + recordingvar)
                ElseIf mdicount = 1 Then
                    Me.Text = variable & "*" & " - Now viewing " & mdicount & " media file." + recordingvar
                Else
                    Me.Text = (variable & "*" + recordingvar)

                End If
            Else
                ' Without TopMost the wording is the same minus the "*". With no children, only
                ' the prefix and any recording suffix remain.
                If mdicount > 1 Then
                    Me.Text = variable & " - Now viewing " & mdicount & " media files." + recordingvar
                ElseIf mdicount = 1 Then
                    Me.Text = variable & " - Now viewing " & mdicount & " media file." + recordingvar
                Else
                    Me.Text = variable + recordingvar

                End If
            End If

            ' headingtext repeats the title and is sized to what the four right-hand menu items
            ' leave. A strip 800 wide with items 40 wide each gives 800 - 160 - 10 = 630.
            headingtext.Text = Me.Text
            headingtext.Width = MenuStrip2.Width - ToolStripMenuItem6.Width - ToolStripMenuItem5.Width - ToolStripMenuItem4.Width - ToolStripMenuItem3.Width - 10

            ' Any maximized child turns Timer2 off, while a normal child turns it back on if the
            ' slideshow-all item is checked. Children are visited in order, so the last one wins:
            ' a maximized child followed by a normal one leaves Timer2 enabled.
            For Each childform As frmblank In Me.MdiChildren

                If Me.MdiChildren.Count <> 0 Then
                    If childform.WindowState = FormWindowState.Maximized Then
                        If Timer2.Enabled = True Then
                            Timer2.Enabled = False
                        End If
                    End If
                End If
                If Me.MdiChildren.Count <> 0 Then
                    If childform.WindowState = FormWindowState.Normal Then
                        If SlideshowAllEnterToolStripMenuItem.Checked = True Then
                            If Timer2.Enabled = False Then
                                Timer2.Enabled = True
                            End If
                        End If
                    End If
                End If
            Next

            ' fullscreenToolStripMenuItemBig is set again further down from MenuStrip2.Visible,
            ' which was itself derived from WindowState earlier in this tick.
            If Me.WindowState = FormWindowState.Maximized Then
                fullscreenToolStripMenuItemBig.Checked = True
                Me.fullscreenToolStripMenuItemSmall.Checked = True
            Else
                fullscreenToolStripMenuItemBig.Checked = False
                Me.fullscreenToolStripMenuItemSmall.Checked = False
            End If

            ' With all five fields matching, the add item is enabled. Otherwise fewer than 5
            ' children enables it and resets msgvar to 0, and 6 or more disables it only once
            ' msgvar is 1. Exactly 5 leaves it unchanged.
            If pt1029384756 = "PRO" And rd0 <> "" And key0 <> "" And registered = 1 And securityvar = 1 Then
                AddNewAToolStripMenuItem.Enabled = True
            ElseIf Me.MdiChildren.Count < 5 Then
                AddNewAToolStripMenuItem.Enabled = True
                msgvar = 0
            ElseIf Me.MdiChildren.Count >= 6 Then
                If msgvar = 1 Then
                    AddNewAToolStripMenuItem.Enabled = False
                End If

            End If
            ' Second pass over the same item. A non-empty pictureFileList plus the four-field test
            ' enables it; an empty list with every field set changes nothing; any other case
            ' disables it above 4 children.
            If pictureFileList.Count <> 0 And pt1029384756 <> "" And rd0 <> "" And key0 <> "" And registered = 1 Then
                AddNewAToolStripMenuItem.Enabled = True
            ElseIf pictureFileList.Count = 0 And pt1029384756 <> "" And registered <> 0 And rd0 <> "" And key0 <> "" And securityvar <> 0 Then
            Else
                If Me.MdiChildren.Count > 4 Then
                    AddNewAToolStripMenuItem.Enabled = False
                End If
            End If
            ' This test has the final say: an empty pictureFileList disables the add item
            ' regardless of the two passes above.
            If pictureFileList.Count = 0 Then
                AddNewAToolStripMenuItem.Enabled = False
                OpenFolderExplorerToolStripMenuItem3.Enabled = False
            Else
                OpenFolderExplorerToolStripMenuItem3.Enabled = True
            End If

            ' With no children, both slideshow check marks are cleared and tilevar, CV, KV and
            ' count are reset to 0.
            If Me.MdiChildren.Count = 0 Then
                IndividualSlideshowWToolStripMenuItem1.Checked = False
                SlideshowAllEnterToolStripMenuItem.Checked = False
                tilevar = 0
                CV = 0
                KV = 0
                count = 0
            End If
            ' webbrowservar is 1 whenever at least one child is open and 0 otherwise.
            If Me.MdiChildren.Count = 0 Then
                webbrowservar = 0
            Else
                webbrowservar = 1
            End If

            ' The GIF capture item uses the four-field test, so neither the "PRO" value nor
            ' securityvar matters here.
            If pt1029384756 <> "" And rd0 <> "" And key0 <> "" And registered = 1 Then

                GifscreencapturetoolToolStripMenuItem1.Enabled = True

            Else
                GifscreencapturetoolToolStripMenuItem1.Enabled = False

            End If

            ' Both branches toggle the same list of child-dependent items, all off with no
            ' children and all on otherwise. An item added to one branch needs adding to the
            ' other.
            If Me.MdiChildren.Count = 0 Then
                CloseHToolStripMenuItem.Enabled = False
                RandomRToolStripMenuItem.Enabled = False
                NextImageRightToolStripMenuItem.Enabled = False
                PreviousImageLeftToolStripMenuItem.Enabled = False
                IndividualSlideshowWToolStripMenuItem1.Enabled = False

                AdjustDurationToolStripMenuItem.Enabled = False
                SortAllSToolStripMenuItem.Enabled = False
                RefreshAllControlToolStripMenuItem.Enabled = False
                ClearAllEToolStripMenuItem.Enabled = False
                SkipForwardToolStripMenuItem.Enabled = False
                SlideshowAllEnterToolStripMenuItem.Enabled = False
                ReverseSkipToolStripMenuItem.Enabled = False

                LocateGifInSpecificFolderinsertToolStripMenuItem.Enabled = False
                SendcopyoffiletodesktopToolStripMenuItem1.Enabled = False
                MaximizeRestoreToolStripMenuItem.Enabled = False
                PausePlayToolStripMenuItem.Enabled = False
                ScanFramesOnToolStripMenuItem.Enabled = False
                changeuimodeToolStripMenuItem.Enabled = False
                mixvolumesToolStripMenuItem.Enabled = False
            Else
                CloseHToolStripMenuItem.Enabled = True
                RandomRToolStripMenuItem.Enabled = True
                NextImageRightToolStripMenuItem.Enabled = True
                PreviousImageLeftToolStripMenuItem.Enabled = True
                IndividualSlideshowWToolStripMenuItem1.Enabled = True

                AdjustDurationToolStripMenuItem.Enabled = True
                SortAllSToolStripMenuItem.Enabled = True
                RefreshAllControlToolStripMenuItem.Enabled = True
                ClearAllEToolStripMenuItem.Enabled = True
                SkipForwardToolStripMenuItem.Enabled = True
                SlideshowAllEnterToolStripMenuItem.Enabled = True
                ReverseSkipToolStripMenuItem.Enabled = True

                LocateGifInSpecificFolderinsertToolStripMenuItem.Enabled = True
                SendcopyoffiletodesktopToolStripMenuItem1.Enabled = True
                MaximizeRestoreToolStripMenuItem.Enabled = True
                PausePlayToolStripMenuItem.Enabled = True
                ScanFramesOnToolStripMenuItem.Enabled = True
                changeuimodeToolStripMenuItem.Enabled = True
                mixvolumesToolStripMenuItem.Enabled = True
            End If

            ' The border is removed whenever the parent is not maximized; nothing in this handler
            ' restores it on maximize.
            If Me.WindowState <> FormWindowState.Maximized Then
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            End If

            ' Only a child whose Panel1 has focus changes these marks. Its Timer2.Enabled sets the
            ' individual slideshow check. The ten Sec items match intervals 500 to 5000 ms in 500
            ' ms steps, item n matching (n+1)*500, so 2500 ms checks SecToolStripMenuItem4. Any
            ' other interval unchecks all ten.
            If Me.MdiChildren.Count <> 0 Then
                For Each fm As frmblank In Me.MdiChildren
                    If fm.Panel1.Focused = True And fm.Timer2.Enabled = True Then
                        IndividualSlideshowWToolStripMenuItem1.Checked = True
                    ElseIf fm.Panel1.Focused = True And fm.Timer2.Enabled = False Then
                        IndividualSlideshowWToolStripMenuItem1.Checked = False

                    End If

                    If fm.Panel1.Focused = True And fm.Timer2.Interval = 500 Then
                        SecToolStripMenuItem0.Checked = True
                    ElseIf fm.Panel1.Focused = True And fm.Timer2.Interval <> 500 Then
                        SecToolStripMenuItem0.Checked = False

                    End If
                    If fm.Panel1.Focused = True And fm.Timer2.Interval = 1000 Then
                        SecToolStripMenuItem1.Checked = True
                    ElseIf fm.Panel1.Focused = True And fm.Timer2.Interval <> 1000 Then
                        SecToolStripMenuItem1.Checked = False
                    End If
                    If fm.Panel1.Focused = True And fm.Timer2.Interval = 1500 Then
                        SecToolStripMenuItem2.Checked = True
                    ElseIf fm.Panel1.Focused = True And fm.Timer2.Interval <> 1500 Then
                        SecToolStripMenuItem2.Checked = False
                    End If
                    If fm.Panel1.Focused = True And fm.Timer2.Interval = 2000 Then
                        SecToolStripMenuItem3.Checked = True
                    ElseIf fm.Panel1.Focused = True And fm.Timer2.Interval <> 2000 Then
                        SecToolStripMenuItem3.Checked = False
                    End If
                    If fm.Panel1.Focused = True And fm.Timer2.Interval = 2500 Then
                        SecToolStripMenuItem4.Checked = True
                    ElseIf fm.Panel1.Focused = True And fm.Timer2.Interval <> 2500 Then
                        SecToolStripMenuItem4.Checked = False
                    End If
                    If fm.Panel1.Focused = True And fm.Timer2.Interval = 3000 Then
                        SecToolStripMenuItem5.Checked = True
                    ElseIf fm.Panel1.Focused = True And fm.Timer2.Interval <> 3000 Then
                        SecToolStripMenuItem5.Checked = False
                    End If
                    If fm.Panel1.Focused = True And fm.Timer2.Interval = 3500 Then
                        SecToolStripMenuItem6.Checked = True
                    ElseIf fm.Panel1.Focused = True And fm.Timer2.Interval <> 3500 Then
                        SecToolStripMenuItem6.Checked = False
                    End If
                    If fm.Panel1.Focused = True And fm.Timer2.Interval = 4000 Then
                        SecToolStripMenuItem7.Checked = True
                    ElseIf fm.Panel1.Focused = True And fm.Timer2.Interval <> 4000 Then
                        SecToolStripMenuItem7.Checked = False
                    End If
                    If fm.Panel1.Focused = True And fm.Timer2.Interval = 4500 Then
                        SecToolStripMenuItem8.Checked = True
                    ElseIf fm.Panel1.Focused = True And fm.Timer2.Interval <> 4500 Then
                        SecToolStripMenuItem8.Checked = False
                    End If
                    If fm.Panel1.Focused = True And fm.Timer2.Interval = 5000 Then
                        SecToolStripMenuItem9.Checked = True
                    ElseIf fm.Panel1.Focused = True And fm.Timer2.Interval <> 5000 Then
                        SecToolStripMenuItem9.Checked = False
                    End If
                Next
            End If

            ' The parent's fullscreen mark and every child's FullscreenF mark follow MenuStrip2's
            ' visibility, so they stay consistent with the maximized-state check above.
            If MenuStrip2.Visible = False Then
                fullscreenToolStripMenuItemBig.Checked = True
                For Each fm As frmblank In Me.MdiChildren
                    fm.FullscreenFToolStripMenuItem.Checked = True
                Next
            Else
                fullscreenToolStripMenuItemBig.Checked = False
                For Each fm As frmblank In Me.MdiChildren
                    fm.FullscreenFToolStripMenuItem.Checked = False
                Next
            End If

            ' With no children, scan-frames and slideshow-all are unchecked, Timer2 is stopped and
            ' ToolStripMenuItem10a shows "[]".
            If Me.MdiChildren.Count = 0 Then
                ScanFramesOnToolStripMenuItem.Checked = False
                SlideshowAllEnterToolStripMenuItem.Checked = False
                Timer2.Enabled = False
                ToolStripMenuItem10a.Text = "[]"
            End If

            ' The on-top check mark mirrors TopMost on every tick.
            If Me.TopMost = True Then
                OnTopIToolStripMenuItem.Checked = True
            Else
                OnTopIToolStripMenuItem.Checked = False
            End If

        Catch
        End Try

        Try


            ' NotifyIcon text is kept to 63 characters: longer text becomes its first 60
            ' characters plus "...", so a 70-character title ends as exactly 63. With several
            ' children, a maximized child's own title is used and that child is not counted. The
            ' heading is used only when every child is non-maximized. For example, 3 normal
            ' children bring the count to 3 on the third, while one maximized child caps the count
            ' at 2.
            If Me.MdiChildren.Count > 1 Then


                For Each childform As frmblank In MdiChildren


                    If childform.WindowState = FormWindowState.Maximized Then
                        ' The web, PDF and other branches all set the same text; only the visible
                        ' viewer differs.
                        If childform.webbrowser1control.Visible Or childform.wb2c.Visible Then
                            Try
                                If childform.Text.Length <= 63 Then
                                    NotifyIcon1.Text = childform.Text.ToString
                                Else
                                    NotifyIcon1.Text = childform.Text.Substring(0, 60) & "..."
                                End If
                            Catch
                            End Try
                        ElseIf childform.AxAcroPDF1.Visible Then
                            Try
                                If childform.Text.Length <= 63 Then
                                    NotifyIcon1.Text = childform.Text.ToString
                                Else
                                    NotifyIcon1.Text = childform.Text.Substring(0, 60) & "..."
                                End If
                            Catch
                            End Try
                        Else
                            Try
                                If childform.Text.Length <= 63 Then
                                    NotifyIcon1.Text = childform.Text.ToString
                                Else
                                    NotifyIcon1.Text = childform.Text.Substring(0, 60) & "..."
                                End If
                            Catch
                            End Try
                        End If

                        Continue For

                    End If


                    currentactiveform = currentactiveform + 1


                    If currentactiveform = Me.MdiChildren.Count Then
                        Try
                            If headingtext.Text.Length <= 63 Then
                                NotifyIcon1.Text = headingtext.Text.ToString
                            Else
                                NotifyIcon1.Text = headingtext.Text.Substring(0, 60) & "..."
                            End If
                        Catch
                        End Try

                    End If

                Next

            ElseIf Me.MdiChildren.Count = 1 Then

                ' With a single child, its title is used whatever its window state.
                For Each childform As frmblank In MdiChildren

                    If childform.webbrowser1control.Visible Or childform.wb2c.Visible Then
                        Try
                            If childform.Text.Length <= 63 Then
                                NotifyIcon1.Text = childform.Text.ToString
                            Else
                                NotifyIcon1.Text = childform.Text.Substring(0, 60) & "..."
                            End If
                        Catch
                        End Try
                    ElseIf childform.AxAcroPDF1.Visible Then
                        Try
                            If childform.Text.Length <= 63 Then
                                NotifyIcon1.Text = childform.Text.ToString
                            Else
                                NotifyIcon1.Text = childform.Text.Substring(0, 60) & "..."
                            End If
                        Catch
                        End Try
                    Else
                        Try
                            If childform.Text.Length <= 63 Then
                                NotifyIcon1.Text = childform.Text.ToString
                            Else
                                NotifyIcon1.Text = childform.Text.Substring(0, 60) & "..."
                            End If
                        Catch
                        End Try
                    End If

                Next
            Else


                ' With no children the tooltip falls back to headingtext, which at this point is
                ' the prefix plus any recording suffix.
                Try
                    If headingtext.Text.Length <= 63 Then
                        NotifyIcon1.Text = headingtext.Text.ToString
                    Else
                        NotifyIcon1.Text = headingtext.Text.Substring(0, 60) & "..."
                    End If
                Catch
                End Try

            End If
        Catch


        End Try

        Try

            ' While Cover is visible, all three context menus are detached. Otherwise each child
            ' that is maximized or has Panel1 focused picks the menu. When several children
            ' qualify, the last in MdiChildren order wins. When none qualifies, the previous
            ' assignment stays.
            If Cover.Visible = False Then
                If Me.MdiChildren.Count > 0 Then
                    Try


                        For Each fm As frmblank In Me.MdiChildren

                            If fm.WindowState = FormWindowState.Maximized Or fm.Panel1.Focused = True Then


                                If fm.loading = 7 Then
                                    If fm.webbrowser1control.Visible Or fm.wb2c.Visible = True Then
                                        Me.ContextMenuStrip = fm.ContextMenuStrip3
                                        MenuStrip2.ContextMenuStrip = fm.ContextMenuStrip3
                                        ToolStrip2.ContextMenuStrip = fm.ContextMenuStrip3

                                        ' Skipping the later checks means a child with both a web
                                        ' control and the PDF control visible keeps
                                        ' ContextMenuStrip3.
                                        Continue For
                                    End If

                                End If

                                If fm.loading = 7 And fm.AxAcroPDF1.Visible = True Then
                                    Me.ContextMenuStrip = fm.ContextMenuStrip4
                                    MenuStrip2.ContextMenuStrip = fm.ContextMenuStrip4
                                    ToolStrip2.ContextMenuStrip = fm.ContextMenuStrip4

                                ElseIf fm.loading = 5 Then
                                    Me.ContextMenuStrip = fm.ContextMenuStrip5
                                    MenuStrip2.ContextMenuStrip = fm.ContextMenuStrip5
                                    ToolStrip2.ContextMenuStrip = fm.ContextMenuStrip5


                                ElseIf fm.loading <> 5 Then
                                    ' This also catches loading 7 with neither a web control nor
                                    ' the PDF control visible, which gets the parent's own
                                    ' ContextMenuStrip1.
                                    If fm.webbrowser1control.Visible = False And fm.wb2c.Visible = False Then
                                        If fm.AxAcroPDF1.Visible = False Then
                                            Me.ContextMenuStrip = ContextMenuStrip1
                                            MenuStrip2.ContextMenuStrip = ContextMenuStrip1
                                            ToolStrip2.ContextMenuStrip = ContextMenuStrip1
                                        End If
                                    End If

                                End If

                            End If
                        Next
                    Catch
                    End Try
                Else
                    ' With no children open, the parent's own menu is attached to all three
                    ' surfaces.
                    Me.ContextMenuStrip = ContextMenuStrip1
                    MenuStrip2.ContextMenuStrip = ContextMenuStrip1
                    ToolStrip2.ContextMenuStrip = ContextMenuStrip1
                End If
            Else
                Me.ContextMenuStrip = Nothing
                MenuStrip2.ContextMenuStrip = Nothing
                ToolStrip2.ContextMenuStrip = Nothing

            End If
        Catch
        End Try
    End Sub


End Class
