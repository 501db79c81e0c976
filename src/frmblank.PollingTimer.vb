Imports System.IO

Partial Class frmblank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Polled housekeeping for one tab window, run on every Timer1 tick on the UI thread. Most
    ''' steps sit in their own Try with an empty Catch. A step that throws, such as one reading a
    ''' control not yet created, a WebView2 whose CoreWebView2 is still Nothing, or an empty tab
    ''' page, is dropped for this tick and the next step still runs. Mouse buttons are read from
    ''' Control.MouseButtons, not from click events. An action fires on any tick that finds its
    ''' button held, and a press shorter than the timer interval can be missed. Several steps end
    ''' with Exit Sub, which skips every later step until the next tick. State carried between ticks
    ''' lives in form fields such as var8, var5, skipvar and closevar.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' refreshimage and refreshpdfsize run first, each isolated, so a failure in either cannot
        ' stop the menu, focus and playlist steps below.
        Try
            ' Later steps read what earlier ones wrote in the same tick, such as var8, hlssource,
            ' statusvar and closevar, so moving a step changes what its neighbours see.
            ' refreshimage comes before every Exit Sub in the method, so it runs on every tick. If
            ' it throws, the call is simply made again on the next tick.
            refreshimage()
        Catch
        End Try
        Try
            ' Like refreshimage, refreshpdfsize comes before any step that can end the tick early,
            ' so it runs on every tick whatever the pointer, buttons or pending addresses are. A
            ' failure here changes nothing for the steps below, which still run in the same tick.
            refreshpdfsize()
        Catch
        End Try
        ' This step comes before every Exit Sub in the method. The embedded player therefore stays
        ' in its own full-screen mode for at most about one timer interval, whatever state the
        ' rest of the window is in.
        Try
            ' The embedded player is taken out of its own full-screen mode on every tick.
            ' Full-screen state for this window is shown through the parent's WindowState instead
            ' (see the Fullscreen menu items further down).
            AxWindowsMediaPlayer1.fullScreen = False
        Catch

        End Try
        ' loading is compared with 2, 5 and 7 in this method. State 5 turns this step on and
        ' switches off everything after the loading <> 5 test further down. State 7 turns on the
        ' pointer-driven browser, PDF and side-button steps.
        Try

            ' Only in loading state 5: while the parent's toolstripfocusvar is 1 and its
            ' ToolStrip2 is showing, keyboard focus is kept on the parent's ToolStripComboBox3.
            ' Focus is requested only when the box has lost it.
            If loading = 5 AndAlso frmmp4tube.toolstripfocusvar = 1 AndAlso frmmp4tube.ToolStrip2.Visible Then
                ' The focus test reads the parent's combo box, which every open tab's timer also
                ' checks. Any tab in state 5 can pull focus there while the parent's condition
                ' holds.
                If frmmp4tube.ToolStripComboBox3.Focused = False Then
                    ' Moving focus to the parent's combo box takes it away from this tab's Panel1.
                    ' So while this condition holds, every later step that needs Panel1.Focused
                    ' stays idle, including the side-button actions.
                    frmmp4tube.ToolStripComboBox3.Focus()
                End If
            End If
        Catch
        End Try
        ' Alt is read from the live keyboard state through My.Computer.Keyboard, not from key
        ' events. Holding Alt over a tab raises its siblings again on every tick until the key is
        ' released or the pointer leaves.
        Try
            ' Alt held with the pointer over this window, Panel1 not focused, and neither the
            ' parent's Cover nor its Shadow showing: raise sibling tabs. Both ClientRectangles
            ' start at (0,0) in their own coordinates, so Contains compares sizes only. A tab is
            ' raised when its client area is no wider and no taller than this one's, wherever it
            ' sits. Example: an 800 x 600 window raises a 640 x 480 tab but not a 900 x 500 one.
            ' This window is itself in MdiChildren and passes its own test, so it is raised too,
            ' at its place in the loop order.
            If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) = True AndAlso Panel1.Focused = False AndAlso My.Computer.Keyboard.AltKeyDown = True AndAlso frmmp4tube.Cover.Visible = False AndAlso frmmp4tube.Shadow.Visible = False Then
                ' The loop variable is typed frmblank, so every MDI child must be a frmblank; any
                ' other child type throws and ends this step.
                For Each tabs As frmblank In frmmp4tube.MdiChildren
                    ' A sibling whose Panel1 holds focus is skipped. The tab that is currently
                    ' taking input is therefore not moved in the z-order by another tab's Alt
                    ' check.
                    If Me.ClientRectangle.Contains(tabs.ClientRectangle) AndAlso tabs.Panel1.Focused = False Then
                        ' Tabs are raised in MdiChildren order, so when several qualify, the last
                        ' one raised in the loop ends up topmost among them.
                        tabs.BringToFront()
                    End If
                Next
            End If
        Catch
        End Try



        Try
            ' The inner Try isolates the hand-off. An exception from reading wb2c or from
            ' opennewlink still reaches the clear of newwindowuri0 just after it.
            Try
                ' A pending new-window address in newwindowuri0 goes to the parent's opennewlink
                ' only while the bookmarks bar is showing and the pointer is over the web view.
                ' Exit Sub then ends this tick.
                If webviewinstalled = True AndAlso bookmarks.Visible = True Then
                    ' For Strings, Visual Basic's <> Nothing is also False for "", so an empty
                    ' newwindowuri0 counts as nothing pending. The pointer test uses wb2c's own
                    ' client area, not the form's, so a pointer over the bookmarks bar does not
                    ' count.
                    If wb2c.ClientRectangle.Contains(wb2c.PointToClient(Control.MousePosition)) AndAlso newwindowuri0 <> Nothing Then
                        ' opennewlink is the parent's method. The address is cleared only after
                        ' the call returns; if it throws, the Catch skips the clear and the Exit
                        ' Sub, and the clear after the inner Try drops the address anyway.
                        frmmp4tube.opennewlink(newwindowuri0)
                        newwindowuri0 = Nothing
                        ' Exit Sub ends the tick right after the hand-off. The side-button,
                        ' licence, title and playback steps wait for the next tick.
                        Exit Sub
                    End If
                End If
            Catch
            End Try
            ' This is reached whenever the hand-off above did not happen, including when the inner
            ' Try threw, and the pending address is dropped. It is honoured only on the tick it is
            ' first seen, and only if the pointer is over the web view at that moment.
            newwindowuri0 = Nothing
        Catch
        End Try
        Try
            ' As with newwindowuri0, the inner Try lets the clear below run even when the pointer
            ' test or newtabpagelink throws.
            Try
                ' Same rule for newwindowuri, which opens as a new tab page inside this window
                ' through newtabpagelink instead of through the parent.
                If webviewinstalled = True AndAlso bookmarks.Visible = True Then
                    If wb2c.ClientRectangle.Contains(wb2c.PointToClient(Control.MousePosition)) AndAlso newwindowuri <> Nothing Then
                        ' newtabpagelink is this form's own method. If both pending fields are set
                        ' and newwindowuri0 is handed off first, that step ends the tick, and
                        ' newwindowuri is tested on the next tick instead.
                        newtabpagelink(newwindowuri)
                        newwindowuri = Nothing
                        Exit Sub
                    End If
                End If
            Catch
            End Try
            ' newwindowuri is dropped whenever it was not handed off this tick, including after an
            ' exception in the inner Try. A caller gets one chance per address.
            newwindowuri = Nothing
        Catch
        End Try
        Try


            ' Side button XButton2 closes this tab. It acts only when all of these hold: Panel1
            ' has focus, the pointer is inside this window, the parent's mdicount equals its real
            ' MdiChildren count, var1 = 1, var8 = 1, and NewGrid is hidden. closevar is set before
            ' Close so the closevar check further down keeps calling Close on later ticks.
            If Control.MouseButtons.HasFlag(MouseButtons.XButton2) Then
                ' Panel1 focus is the test that this tab is the one taking input. A tab whose
                ' Panel1 lacks focus ignores the side button even with the pointer over it.
                If Panel1.Focused = True Then
                    ' The mdicount comparison pauses side-button actions while the parent's stored
                    ' count and its live MdiChildren count differ. var1 must be exactly 1; nothing
                    ' in this method writes var1, so its value is set elsewhere in the form.
                    If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) = True AndAlso frmmp4tube.mdicount = frmmp4tube.MdiChildren.Count AndAlso var1 = 1 AndAlso var8 = 1 AndAlso NewGrid.Visible = False Then
                        ' If Close throws, the Catch skips the var8 reset and the Exit Sub. The
                        ' later steps then still run, and the closevar latch near the end of this
                        ' method calls Close again in the same tick.
                        closevar = 1
                        Me.Close()
                        var8 = 0
                        ' Exit Sub stops the tick straight after Close, so no later step reads or
                        ' changes this window's controls in the tick that closed it.
                        Exit Sub
                    End If
                End If
                ' var8 is cleared on every tick that sees the button down, whether or not the tab
                ' closed, so one arming of var8 serves at most one press. Within this method only
                ' the PDF pointer check below sets var8, to 1 or 2.
                var8 = 0
            End If

        Catch
        End Try
        Try

            ' XButton1 uses the same gating but clicks the parent's ToolStripMenuItem1a instead of
            ' closing.
            If Control.MouseButtons.HasFlag(MouseButtons.XButton1) Then
                ' The XButton2 step above clears var8 only while XButton2 is down. Holding
                ' XButton1 alone therefore finds var8 as the previous tick left it.
                If Panel1.Focused = True Then
                    If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) = True AndAlso frmmp4tube.mdicount = frmmp4tube.MdiChildren.Count AndAlso var1 = 1 AndAlso var8 = 1 AndAlso NewGrid.Visible = False Then
                        ' ToolStripMenuItem1a belongs to the parent. PerformClick raises its Click
                        ' event as a user's click would, so what happens next is decided by that
                        ' item's handler on the parent.
                        frmmp4tube.ToolStripMenuItem1a.PerformClick()
                        var8 = 0
                        Exit Sub
                    End If
                End If
                ' As in the XButton2 step, var8 is cleared on every tick that sees XButton1 down,
                ' whether or not the click was performed.
                var8 = 0
            End If

        Catch
        End Try
        Try
            If Control.MouseButtons.HasFlag(MouseButtons.XButton2) Then
                If Panel1.Focused = True Then
                    ' This second XButton2 step drops the NewGrid test. Instead, the two tests
                    ' below require a visible picture or player, loading state 7 and both browsers
                    ' hidden, so it covers media tabs. It reads var8 after the first XButton2 step
                    ' has already run in this tick.
                    If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) = True AndAlso frmmp4tube.mdicount = frmmp4tube.MdiChildren.Count AndAlso var1 = 1 AndAlso var8 = 1 Then
                        If PictureBox1.Visible = True OrElse AxWindowsMediaPlayer1.Visible = True Then
                            ' Both browser controls must be hidden. A media tab that still shows a
                            ' page in either browser does not react to this step.
                            If loading = 7 AndAlso webbrowser1control.Visible = False AndAlso wb2c.Visible = False Then

                                ' As in the first close step, closevar is set before Close, so the
                                ' latch further down repeats the close on later ticks and covers a
                                ' Close that throws here.
                                closevar = 1
                                Me.Close()
                                var8 = 0
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                ' The reset runs on any tick with XButton2 down, whether or not the media tests
                ' passed.
                var8 = 0
            End If

        Catch
        End Try
        Try

            If Control.MouseButtons.HasFlag(MouseButtons.XButton1) Then
                If Panel1.Focused = True Then
                    ' This uses the same media gating as the second XButton2 step, but the action
                    ' is the parent's ToolStripMenuItem1a click instead of closing the tab.
                    If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) = True AndAlso frmmp4tube.mdicount = frmmp4tube.MdiChildren.Count AndAlso var1 = 1 AndAlso var8 = 1 Then
                        If PictureBox1.Visible = True OrElse AxWindowsMediaPlayer1.Visible = True Then
                            If loading = 7 AndAlso webbrowser1control.Visible = False AndAlso wb2c.Visible = False Then
                                frmmp4tube.ToolStripMenuItem1a.PerformClick()
                                var8 = 0
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                ' var8 is cleared whether or not the media tests passed, so the arming is used up
                ' for the steps below in this tick.
                var8 = 0
            End If

        Catch
        End Try
        Try

            ' For a visible PDF viewer, var8 records whether the pointer is inside (1) or outside
            ' (2) this window. It is written after the side-button handlers above have read it, so
            ' they see the value left by the previous tick, while the handlers below see this
            ' tick's value. Without a visible PDF viewer it keeps whatever value it had.
            If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) = True AndAlso AxAcroPDF1.Visible = True Then
                ' 1 is the value every side-button step needs. For a PDF tab, those steps can act
                ' only after this step has seen the pointer inside the window.
                var8 = 1
            ElseIf Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) = False AndAlso AxAcroPDF1.Visible = True Then
                ' 2 matches none of the side-button tests. A PDF tab whose pointer has left the
                ' window ignores side buttons until a tick sees the pointer back inside.
                var8 = 2
            End If
        Catch
        End Try
        Try
            If Control.MouseButtons.HasFlag(MouseButtons.XButton2) Then
                If Panel1.Focused = True Then
                    ' This PDF version adds AxAcroPDF1.Visible, a hidden NewGrid and loading state
                    ' 7 to the gate. It reads the var8 value just written from the pointer
                    ' position in this same tick.
                    If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) = True AndAlso frmmp4tube.mdicount = frmmp4tube.MdiChildren.Count AndAlso var1 = 1 AndAlso var8 = 1 AndAlso AxAcroPDF1.Visible = True AndAlso NewGrid.Visible = False AndAlso loading = 7 Then
                        closevar = 1
                        Me.Close()
                        var8 = 0

                        Exit Sub
                    End If
                End If
                ' On the next tick, the four side-button steps before the PDF pointer step read
                ' the var8 cleared here, because they run before that step rewrites it.
                var8 = 0
            End If

        Catch
        End Try

        Try

            If Control.MouseButtons.HasFlag(MouseButtons.XButton1) Then
                If Panel1.Focused = True Then
                    If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) = True AndAlso frmmp4tube.mdicount = frmmp4tube.MdiChildren.Count AndAlso var1 = 1 AndAlso var8 = 1 AndAlso AxAcroPDF1.Visible = True AndAlso NewGrid.Visible = False AndAlso loading = 7 Then
                        ' This is the same parent click as the other XButton1 steps, here for a
                        ' PDF tab in loading state 7 with NewGrid hidden.
                        frmmp4tube.ToolStripMenuItem1a.PerformClick()
                        var8 = 0

                        Exit Sub
                    End If
                End If
                var8 = 0
            End If

        Catch
        End Try

        Try
            ' The middle button maximizes a PDF tab: loading state 7, PDF viewer visible, grid
            ' hidden, Panel1 focused, counts in step. Unlike the side buttons it does not test
            ' var8, but it still clears it. It never acts in loading state 5.
            If Control.MouseButtons.HasFlag(MouseButtons.Middle) Then
                If loading <> 5 Then
                    If Panel1.Focused = True Then
                        If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) = True AndAlso frmmp4tube.mdicount = frmmp4tube.MdiChildren.Count AndAlso var1 = 1 AndAlso AxAcroPDF1.Visible = True AndAlso NewGrid.Visible = False AndAlso loading = 7 Then
                            ' maximize is this form's method. The Exit Sub after it means the
                            ' layout and context-menu steps first see the maximized window on the
                            ' following tick.
                            maximize()
                            var8 = 0
                            Exit Sub
                        End If
                    End If
                End If
                ' Any tick with the middle button down clears var8. A middle press therefore also
                ' disarms the side buttons until the PDF pointer step writes var8 again.
                var8 = 0
            End If

        Catch
        End Try
        Try
            ' hlssource is kept only while filelocation names an .m3u8 file. String.Contains is
            ' case-sensitive, so "clip.M3U8" clears it. The match can also fall anywhere in the
            ' path, as in "a.m3u8.bak", which keeps it.
            If filelocation.Contains(".m3u8") = False Then
                ' Clearing hlssource also switches off the HLS title branches further down, which
                ' test hlssource <> Nothing.
                hlssource = Nothing
            End If
        Catch
        End Try
        Try
            ' With the parent and this tab both maximized, any stored x or y value still at zero
            ' falls back to 6 or 53. Nonzero values are never replaced here, so a remembered
            ' position survives.
            If frmmp4tube.WindowState = FormWindowState.Maximized AndAlso Me.WindowState = FormWindowState.Maximized Then
                ' Each of the four values is tested on its own, so only those still at zero
                ' change. Example: x = 0 and y = 120 become x = 6 and y = 120.
                If previousxvaltxt = 0 Then
                    ' The same fallback pair, 6 for x and 53 for y, is used for both the txt and
                    ' the pic values.
                    previousxvaltxt = 6
                End If
                If previousyvaltxt = 0 Then
                    previousyvaltxt = 53
                End If
                If previousxvalpic = 0 Then
                    previousxvalpic = 6
                End If
                If previousyvalpic = 0 Then
                    previousyvalpic = 53
                End If
            End If
        Catch
        End Try
        Try
            ' The parent's TopMost is mirrored into this tab's On Top menu item.
            If frmmp4tube.TopMost = True Then
                ' The item is rewritten on every tick. A check changed by clicking this item is
                ' overwritten on the next tick unless the parent's TopMost changed to match.
                OnTopTToolStripMenuItem1.Checked = True

            Else
                OnTopTToolStripMenuItem1.Checked = False

            End If
        Catch
        End Try

        Try
            ' webbrowservar is 1 when the visible browser's address contains ".pdf" or ".PDF"
            ' anywhere. Mixed case such as ".Pdf" gives 0, while a match inside a name such as
            ' "a.pdf.html" gives 1. With WebView2 installed the older WebBrowser is never
            ' consulted here.
            If webviewinstalled = True Then

                ' Only the browser for the active install path is read. The other control's
                ' address never affects webbrowservar here.
                If wb2c.Visible = True Then

                    ' CoreWebView2 is Nothing until the web view has finished initialising.
                    ' Reading Source then throws, and the Catch leaves webbrowservar at its
                    ' previous value.
                    If wb2c.CoreWebView2.Source.ToString.Contains(".pdf") OrElse wb2c.CoreWebView2.Source.ToString.Contains(".PDF") Then
                        webbrowservar = 1

                    Else
                        webbrowservar = 0

                    End If

                Else
                    ' A hidden WebView2 always gives 0, even if its last address was a PDF.
                    webbrowservar = 0

                End If
            Else
                If webbrowser1control.Visible = True Then

                    ' If Url is Nothing, ToString throws and webbrowservar keeps the value from
                    ' the previous tick.
                    If webbrowser1control.Url.ToString.Contains(".pdf") OrElse webbrowser1control.Url.ToString.Contains(".PDF") Then
                        webbrowservar = 1

                    Else
                        webbrowservar = 0

                    End If

                Else
                    ' A hidden WebBrowser likewise gives 0, whatever its last address was.
                    webbrowservar = 0

                End If
            End If
        Catch
        End Try
        Try
            ' A pointer in the top-right corner of the maximized parent minimizes all windows and
            ' closes the parent's cover. Control.MousePosition is in screen coordinates while
            ' Width is the parent's own size, so the test lines up with the window's edge only
            ' when the parent's left edge is at screen x = 0. Example: with a width of 1920 the
            ' zone is X 1916 and above with Y below 5. It fires again on every tick the pointer
            ' stays there.
            If frmmp4tube.ClientRectangle.Contains(frmmp4tube.PointToClient(Control.MousePosition)) = True Then

                ' The outer test uses the parent's client area. The pointer must therefore be over
                ' the parent window, not just near the top-right of the screen.
                If frmmp4tube.WindowState = FormWindowState.Maximized Then
                    If Control.MousePosition.X > frmmp4tube.Width - 5 AndAlso Control.MousePosition.Y < 5 Then
                        ' minimizeall runs before closecover. If minimizeall throws, closecover is
                        ' skipped for this tick, but the corner test repeats on the next one.
                        Call minimizeall()
                        frmmp4tube.closecover()
                    End If
                End If
            End If
        Catch
        End Try
        Try
            ' This step picks the context menu for Panel1, the player, the picture box and the
            ' parent's MenuStrip2 and ToolStrip2 from what this tab shows. A web page takes
            ' ContextMenuStrip3, a PDF viewer takes ContextMenuStrip4, and anything else takes
            ' ContextMenuStrip1. The first matching branch wins, and every branch requires the
            ' parent's Cover to be hidden; while it shows, the previous assignment stays. The web
            ' and PDF branches also disable and hide ContextMenuStrip1, while the media branch
            ' re-enables it without showing it. refreshwebview is called only in the two WebView2
            ' branches for web and PDF.
            If webviewinstalled = True AndAlso wb2c.Visible = True AndAlso AxAcroPDF1.Visible = False AndAlso frmmp4tube.Cover.Visible = False Then
                ' refreshwebview is called on every tick that picks the web menu, not only when
                ' the choice changes. It runs before the menu assignments, so if it throws, the
                ' whole step is skipped and the previous menus stay.
                refreshwebview()
                ' ContextMenuStrip1 is disabled as well as hidden. If it was left open by the
                ' media branch, setting Visible to False closes it when the tab switches to a
                ' page.
                ContextMenuStrip1.Enabled = False
                ContextMenuStrip1.Visible = False
                ' The parent's MenuStrip2 and ToolStrip2 are shared by all tabs, and every tab's
                ' tick writes them. The menu they show is the one chosen by whichever tab's tick
                ' ran last.
                Panel1.ContextMenuStrip = ContextMenuStrip3
                AxWindowsMediaPlayer1.ContextMenuStrip = ContextMenuStrip3
                PictureBox1.ContextMenuStrip = ContextMenuStrip3
                frmmp4tube.MenuStrip2.ContextMenuStrip = ContextMenuStrip3
                frmmp4tube.ToolStrip2.ContextMenuStrip = ContextMenuStrip3


            ElseIf webviewinstalled = True AndAlso AxAcroPDF1.Visible = True AndAlso frmmp4tube.Cover.Visible = False Then
                ' This branch tests only AxAcroPDF1.Visible. A visible PDF viewer therefore takes
                ' ContextMenuStrip4 even while wb2c is also visible, which the web branch above
                ' excludes with AxAcroPDF1.Visible = False.
                refreshwebview()
                ContextMenuStrip1.Enabled = False
                ContextMenuStrip1.Visible = False
                Panel1.ContextMenuStrip = ContextMenuStrip4
                AxWindowsMediaPlayer1.ContextMenuStrip = ContextMenuStrip4
                PictureBox1.ContextMenuStrip = ContextMenuStrip4
                frmmp4tube.MenuStrip2.ContextMenuStrip = ContextMenuStrip4
                frmmp4tube.ToolStrip2.ContextMenuStrip = ContextMenuStrip4

            ElseIf webviewinstalled = True AndAlso wb2c.Visible = False AndAlso AxAcroPDF1.Visible = False AndAlso frmmp4tube.Cover.Visible = False Then
                ' Enabled is restored but Visible is left alone. This branch makes
                ' ContextMenuStrip1 usable again without popping it up on screen.
                ContextMenuStrip1.Enabled = True
                Panel1.ContextMenuStrip = ContextMenuStrip1
                AxWindowsMediaPlayer1.ContextMenuStrip = ContextMenuStrip1
                PictureBox1.ContextMenuStrip = ContextMenuStrip1
                frmmp4tube.MenuStrip2.ContextMenuStrip = ContextMenuStrip1
                frmmp4tube.ToolStrip2.ContextMenuStrip = ContextMenuStrip1

            ElseIf webviewinstalled = False AndAlso webbrowser1control.Visible = True AndAlso AxAcroPDF1.Visible = False AndAlso frmmp4tube.Cover.Visible = False Then
                ' Without WebView2, the same three choices are made from webbrowser1control's
                ' visibility, and refreshwebview is not called on this path.
                ContextMenuStrip1.Enabled = False
                ContextMenuStrip1.Visible = False
                Panel1.ContextMenuStrip = ContextMenuStrip3
                AxWindowsMediaPlayer1.ContextMenuStrip = ContextMenuStrip3
                PictureBox1.ContextMenuStrip = ContextMenuStrip3
                frmmp4tube.MenuStrip2.ContextMenuStrip = ContextMenuStrip3
                frmmp4tube.ToolStrip2.ContextMenuStrip = ContextMenuStrip3


            ElseIf webviewinstalled = False AndAlso AxAcroPDF1.Visible = True AndAlso frmmp4tube.Cover.Visible = False Then
                ' The WebBrowser PDF branch picks ContextMenuStrip4 for the same five hosts as the
                ' WebView2 one, again without testing which browser is visible.
                ContextMenuStrip1.Enabled = False
                ContextMenuStrip1.Visible = False
                Panel1.ContextMenuStrip = ContextMenuStrip4
                AxWindowsMediaPlayer1.ContextMenuStrip = ContextMenuStrip4
                PictureBox1.ContextMenuStrip = ContextMenuStrip4
                frmmp4tube.MenuStrip2.ContextMenuStrip = ContextMenuStrip4
                frmmp4tube.ToolStrip2.ContextMenuStrip = ContextMenuStrip4

            ElseIf webviewinstalled = False AndAlso webbrowser1control.Visible = False AndAlso AxAcroPDF1.Visible = False AndAlso frmmp4tube.Cover.Visible = False Then
                ' When neither a page nor a PDF shows, both install paths end with
                ' ContextMenuStrip1. That covers media, pictures and an empty tab alike.
                ContextMenuStrip1.Enabled = True
                Panel1.ContextMenuStrip = ContextMenuStrip1
                AxWindowsMediaPlayer1.ContextMenuStrip = ContextMenuStrip1
                PictureBox1.ContextMenuStrip = ContextMenuStrip1
                frmmp4tube.MenuStrip2.ContextMenuStrip = ContextMenuStrip1
                frmmp4tube.ToolStrip2.ContextMenuStrip = ContextMenuStrip1

            End If


        Catch
        End Try
        Try
            ' With the parent's WebFocusOn item checked in loading state 7, Tabcontrol1 is laid
            ' out for the content. A web page that is not a PDF puts Tabcontrol1 just below the
            ' bookmarks bar, at full width and the remaining height. Media with Tabcontrol1
            ' hidden, and PDFs, get the overhanging layout: location (-4, -22) and size Width + 8
            ' by Height + 26, with bookmarks hidden. The sizes come from the form's outer Width
            ' and Height, which include its border. Example: an 800 x 600 form gives an 808 x 626
            ' control whose edges reach x = 804 and y = 604 in client coordinates, past the client
            ' area on every side. Branch order matters: the media case is tested before the two
            ' general Tabcontrol1 cases.
            If loading = 7 AndAlso frmmp4tube.WebFocusOnToolStripMenuItem.Checked = True Then
                ' This branch and the next differ only in the browser they test. webviewinstalled
                ' decides whether wb2c or webbrowser1control counts as the visible page.
                If webviewinstalled = True AndAlso wb2c.Visible = True AndAlso AxAcroPDF1.Visible = False Then
                    Tabcontrol1.Dock = DockStyle.None
                    ' bookmarks.Height is read on every tick, so a taller bar pushes the control
                    ' down by the same amount. Example: a 30 px bar on an 800 x 600 form puts
                    ' Tabcontrol1 at (0, 30) with a size of 800 x 570.
                    Tabcontrol1.Location = New Point(0, bookmarks.Height)
                    Tabcontrol1.Size = New Size(Me.Width, Me.Height - bookmarks.Height)
                    bookmarks.Visible = True
                    ' BringToFront puts the bar above Tabcontrol1 in z-order, so the bar is drawn
                    ' on top wherever the two overlap.
                    bookmarks.BringToFront()
                ElseIf webviewinstalled = False AndAlso webbrowser1control.Visible = True AndAlso AxAcroPDF1.Visible = False Then
                    Tabcontrol1.Dock = DockStyle.None
                    Tabcontrol1.Location = New Point(0, bookmarks.Height)
                    Tabcontrol1.Size = New Size(Me.Width, Me.Height - bookmarks.Height)
                    bookmarks.Visible = True
                    bookmarks.BringToFront()
                ElseIf (AxWindowsMediaPlayer1.Visible = True OrElse PictureBox1.Visible = True) AndAlso Tabcontrol1.Visible = False Then
                    ' Tabcontrol1 is hidden here, yet it is still moved and sized. It is therefore
                    ' already in the overhanging layout when another step shows it again.
                    Tabcontrol1.Dock = DockStyle.None
                    Tabcontrol1.Location = New Point(-4, -22)
                    Tabcontrol1.Size = New Size(Me.Width + 8, Me.Height + 26)
                    bookmarks.Visible = False
                    ' SendToBack goes with hiding the bar, so it also ends up below Tabcontrol1 in
                    ' z-order.
                    bookmarks.SendToBack()
                    minusbutton.Checked = False
                ElseIf Tabcontrol1.Visible = True AndAlso AxAcroPDF1.Visible = True Then
                    ' A visible PDF viewer with Tabcontrol1 visible gets the overhanging layout
                    ' even if a browser is also visible, because both browser branches above
                    ' require AxAcroPDF1.Visible = False.
                    Tabcontrol1.Dock = DockStyle.None
                    Tabcontrol1.Location = New Point(-4, -22)
                    Tabcontrol1.Size = New Size(Me.Width + 8, Me.Height + 26)
                    bookmarks.Visible = False
                    bookmarks.SendToBack()
                    minusbutton.Checked = False
                ElseIf Tabcontrol1.Visible = True AndAlso AxAcroPDF1.Visible = False Then
                    ' This last case takes a visible Tabcontrol1 without a PDF. That includes a
                    ' tab whose browser is hidden, which gets the same below-the-bar layout as a
                    ' web page.
                    Tabcontrol1.Dock = DockStyle.None
                    Tabcontrol1.Location = New Point(0, bookmarks.Height)
                    Tabcontrol1.Size = New Size(Me.Width, Me.Height - bookmarks.Height)
                    bookmarks.Visible = True
                    bookmarks.BringToFront()
                End If
            End If
        Catch
        End Try
        Try
            If webviewinstalled = True Then
                ' The pointer-driven block applies only in loading state 7, with the pointer
                ' inside this window and wb2c visible. Every other case falls through to the
                ' collapse and band tests below.
                If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) = True AndAlso wb2c.Visible = True AndAlso loading = 7 Then
                    ' This runs with the pointer over a visible WebView2 page in this window,
                    ' while the selected tab page hosts one of the two browsers as its first
                    ' child. An empty tab page or no selected tab throws, and the whole step is
                    ' skipped. With WebFocusOff checked, the bookmarks bar opens while the pointer
                    ' is over the page.
                    If wb2c Is TryCast(Tabcontrol1.SelectedTab.Controls(0), Microsoft.Web.WebView2.WinForms.WebView2) OrElse webbrowser1control Is TryCast(Tabcontrol1.SelectedTab.Controls(0), Branotix.CustomWebBrowser) Then
                        ' This is the same below-the-bar layout the WebFocusOn step above applies.
                        ' Under WebFocusOff it is set here only while the pointer is over the
                        ' page.
                        If frmmp4tube.WebFocusOffToolStripMenuItem.Checked = True Then
                            Tabcontrol1.Dock = DockStyle.None
                            Tabcontrol1.Location = New Point(0, bookmarks.Height)
                            Tabcontrol1.Size = New Size(Me.Width, Me.Height - bookmarks.Height)
                            bookmarks.Visible = True
                            bookmarks.BringToFront()
                        End If
                        Try
                            ' The hit areas are the two context menus widened by 175 px on each
                            ' side (width + 350). A ContextMenuStrip is a top-level window, so its
                            ' Location is already in screen coordinates and can be tested against
                            ' Control.MousePosition directly. Example: a menu at x = 500 that is
                            ' 200 px wide gives a band from x = 325 up to 875, at the menu's own
                            ' height.
                            Dim target As Rectangle = New Rectangle(ContextMenuStrip3.Location.X - 175, ContextMenuStrip3.Location.Y, ContextMenuStrip3.Width + 350, ContextMenuStrip3.Height)
                            ' target2 is built the same way from ContextMenuStrip1, so each of the
                            ' two menus has its own widened band.
                            Dim target2 As Rectangle = New Rectangle(ContextMenuStrip1.Location.X - 175, ContextMenuStrip1.Location.Y, ContextMenuStrip1.Width + 350, ContextMenuStrip1.Height)
                            ' Each band counts only while its own menu is visible. A hidden menu's
                            ' last Location therefore never draws focus.
                            If (ContextMenuStrip1.Visible = True AndAlso target2.Contains(Control.MousePosition)) OrElse (ContextMenuStrip3.Visible = True AndAlso target.Contains(Control.MousePosition)) Then
                                If ToolStripComboBox1.Text <> ToolStripComboBox1.Text OrElse ToolStripComboBox3.Text <> ToolStripComboBox3.Text OrElse ToolStripComboBox2.Text <> ToolStripComboBox2.Text Then
                                    If Panel1.Focused = False AndAlso ContextMenuStrip1.Visible = True Then
                                        ContextMenuStrip1.Focus()
                                    ElseIf Panel1.Focused = False AndAlso ContextMenuStrip3.Visible = True Then
                                        ContextMenuStrip3.Focus()
                                    End If
                                ElseIf ContextMenuStrip1.ClientRectangle.Contains(ContextMenuStrip1.PointToClient(Control.MousePosition)) = False OrElse ToolStripComboBox3.Text = ToolStripComboBox3.Text Then
                                    If ContextMenuStrip3.ClientRectangle.Contains(ContextMenuStrip3.PointToClient(Control.MousePosition)) = False Then
                                        ' This Exit Try leaves only the inner Try; execution
                                        ' continues at the Exit Try after it, which ends the whole
                                        ' step.
                                        Exit Try
                                    End If
                                    ' Focus goes to the open menu, ContextMenuStrip1 before
                                    ' ContextMenuStrip3, and only while Panel1 does not hold
                                    ' focus. A tab taking input through Panel1 keeps it.
                                    If Panel1.Focused = False AndAlso ContextMenuStrip1.Visible = True Then
                                        ContextMenuStrip1.Focus()
                                    ElseIf Panel1.Focused = False AndAlso ContextMenuStrip3.Visible = True Then
                                        ContextMenuStrip3.Focus()
                                    End If
                                End If
                            End If

                        Catch
                        End Try

                        ' This leaves the outer step and skips the collapse below, so the layout
                        ' chosen above holds while the pointer stays over the page.
                        Exit Try
                    End If

                End If

                ' This is reached when the pointer is not over a visible web page of this tab.
                ' Unless the parent's WebFocusOn is checked, the bookmarks bar is collapsed and
                ' Tabcontrol1 returns to the overhanging layout. With WebFocusOff, the bar
                ' therefore shows only while the pointer is over the page.
                If frmmp4tube.WebFocusOnToolStripMenuItem.Checked = False Then
                    ' Under WebFocusOn this collapse is skipped, and the layout step earlier in
                    ' this tick decides the bar alone.
                    Tabcontrol1.Dock = DockStyle.None
                    Tabcontrol1.Location = New Point(-4, -22)
                    Tabcontrol1.Size = New Size(Me.Width + 8, Me.Height + 26)
                    bookmarks.Visible = False
                    bookmarks.SendToBack()
                    minusbutton.Checked = False
                End If
                Try
                    ' The same widened menu bands are tested here while the pointer is elsewhere.
                    Dim target As Rectangle = New Rectangle(ContextMenuStrip3.Location.X - 175, ContextMenuStrip3.Location.Y, ContextMenuStrip3.Width + 350, ContextMenuStrip3.Height)
                    Dim target2 As Rectangle = New Rectangle(ContextMenuStrip1.Location.X - 175, ContextMenuStrip1.Location.Y, ContextMenuStrip1.Width + 350, ContextMenuStrip1.Height)

                    If (ContextMenuStrip1.Visible = True AndAlso target2.Contains(Control.MousePosition)) OrElse (ContextMenuStrip3.Visible = True AndAlso target.Contains(Control.MousePosition)) Then
                        If ToolStripComboBox1.Text <> ToolStripComboBox1.Text OrElse ToolStripComboBox3.Text <> ToolStripComboBox3.Text OrElse ToolStripComboBox2.Text <> ToolStripComboBox2.Text Then
                            If Panel1.Focused = False AndAlso ContextMenuStrip1.Visible = True Then
                                ContextMenuStrip1.Focus()
                            ElseIf Panel1.Focused = False AndAlso ContextMenuStrip3.Visible = True Then
                                ContextMenuStrip3.Focus()
                            End If
                        ElseIf ContextMenuStrip1.ClientRectangle.Contains(ContextMenuStrip1.PointToClient(Control.MousePosition)) = False OrElse ToolStripComboBox3.Text = ToolStripComboBox3.Text Then
                            If ContextMenuStrip3.ClientRectangle.Contains(ContextMenuStrip3.PointToClient(Control.MousePosition)) = False Then
                                Exit Try
                            End If
                            If Panel1.Focused = False AndAlso ContextMenuStrip1.Visible = True Then
                                ContextMenuStrip1.Focus()
                            ElseIf Panel1.Focused = False AndAlso ContextMenuStrip3.Visible = True Then
                                ContextMenuStrip3.Focus()
                            End If
                        End If
                    End If
                Catch
                End Try
            Else
                ' The same pointer-driven layout and menu focus apply to the older WebBrowser when
                ' WebView2 is not installed.
                If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) = True AndAlso webbrowser1control.Visible = True AndAlso loading = 7 Then
                    ' The older browser gets the same TryCast test on the selected tab's first
                    ' control as the WebView2 path.
                    If wb2c Is TryCast(Tabcontrol1.SelectedTab.Controls(0), Microsoft.Web.WebView2.WinForms.WebView2) OrElse webbrowser1control Is TryCast(Tabcontrol1.SelectedTab.Controls(0), Branotix.CustomWebBrowser) Then
                        ' Under WebFocusOff, the older browser gets the same below-the-bar layout
                        ' while the pointer is over it, and loses it below once the pointer
                        ' leaves.
                        If frmmp4tube.WebFocusOffToolStripMenuItem.Checked = True Then
                            Tabcontrol1.Dock = DockStyle.None
                            Tabcontrol1.Location = New Point(0, bookmarks.Height)
                            Tabcontrol1.Size = New Size(Me.Width, Me.Height - bookmarks.Height)
                            bookmarks.Visible = True
                            bookmarks.BringToFront()
                        End If
                        Try
                            ' The hit bands are built exactly as in the WebView2 path, 175 px
                            ' wider on each side of each menu.
                            Dim target As Rectangle = New Rectangle(ContextMenuStrip3.Location.X - 175, ContextMenuStrip3.Location.Y, ContextMenuStrip3.Width + 350, ContextMenuStrip3.Height)
                            Dim target2 As Rectangle = New Rectangle(ContextMenuStrip1.Location.X - 175, ContextMenuStrip1.Location.Y, ContextMenuStrip1.Width + 350, ContextMenuStrip1.Height)
                            If (ContextMenuStrip1.Visible = True AndAlso target2.Contains(Control.MousePosition)) OrElse (ContextMenuStrip3.Visible = True AndAlso target.Contains(Control.MousePosition)) Then
                                If ToolStripComboBox1.Text <> ToolStripComboBox1.Text OrElse ToolStripComboBox3.Text <> ToolStripComboBox3.Text OrElse ToolStripComboBox2.Text <> ToolStripComboBox2.Text Then
                                    If Panel1.Focused = False AndAlso ContextMenuStrip1.Visible = True Then
                                        ContextMenuStrip1.Focus()
                                    ElseIf Panel1.Focused = False AndAlso ContextMenuStrip3.Visible = True Then
                                        ContextMenuStrip3.Focus()
                                    End If
                                ElseIf ContextMenuStrip1.ClientRectangle.Contains(ContextMenuStrip1.PointToClient(Control.MousePosition)) = False OrElse ToolStripComboBox3.Text = ToolStripComboBox3.Text Then
                                    If ContextMenuStrip3.ClientRectangle.Contains(ContextMenuStrip3.PointToClient(Control.MousePosition)) = False Then
                                        Exit Try
                                    End If

                                    If Panel1.Focused = False AndAlso ContextMenuStrip1.Visible = True Then
                                        ContextMenuStrip1.Focus()
                                    ElseIf Panel1.Focused = False AndAlso ContextMenuStrip3.Visible = True Then
                                        ContextMenuStrip3.Focus()
                                    End If
                                End If
                            End If
                        Catch
                        End Try

                        ' As above, this leaves the step so the collapse below is skipped while
                        ' the pointer is over the page.
                        Exit Try
                    End If
                End If

                ' As in the WebView2 path, WebFocusOn leaves the layout to the earlier layout step
                ' and skips this collapse.
                If frmmp4tube.WebFocusOnToolStripMenuItem.Checked = False Then
                    Tabcontrol1.Dock = DockStyle.None
                    Tabcontrol1.Location = New Point(-4, -22)
                    Tabcontrol1.Size = New Size(Me.Width + 8, Me.Height + 26)
                    bookmarks.Visible = False
                    bookmarks.SendToBack()
                    minusbutton.Checked = False
                End If
                Try
                    ' The same bands are tested here while the pointer is away from the older
                    ' browser or the browser is hidden.
                    Dim target As Rectangle = New Rectangle(ContextMenuStrip3.Location.X - 175, ContextMenuStrip3.Location.Y, ContextMenuStrip3.Width + 350, ContextMenuStrip3.Height)
                    Dim target2 As Rectangle = New Rectangle(ContextMenuStrip1.Location.X - 175, ContextMenuStrip1.Location.Y, ContextMenuStrip1.Width + 350, ContextMenuStrip1.Height)
                    If (ContextMenuStrip1.Visible = True AndAlso target2.Contains(Control.MousePosition)) OrElse (ContextMenuStrip3.Visible = True AndAlso target.Contains(Control.MousePosition)) Then
                        If ToolStripComboBox1.Text <> ToolStripComboBox1.Text OrElse ToolStripComboBox3.Text <> ToolStripComboBox3.Text OrElse ToolStripComboBox2.Text <> ToolStripComboBox2.Text Then
                            If Panel1.Focused = False AndAlso ContextMenuStrip1.Visible = True Then
                                ContextMenuStrip1.Focus()
                            ElseIf Panel1.Focused = False AndAlso ContextMenuStrip3.Visible = True Then
                                ContextMenuStrip3.Focus()
                            End If
                        ElseIf ContextMenuStrip1.ClientRectangle.Contains(ContextMenuStrip1.PointToClient(Control.MousePosition)) = False OrElse ToolStripComboBox3.Text = ToolStripComboBox3.Text Then
                            If ContextMenuStrip3.ClientRectangle.Contains(ContextMenuStrip3.PointToClient(Control.MousePosition)) = False Then
                                Exit Try
                            End If
                            If Panel1.Focused = False AndAlso ContextMenuStrip1.Visible = True Then
                                ContextMenuStrip1.Focus()
                            ElseIf Panel1.Focused = False AndAlso ContextMenuStrip3.Visible = True Then
                                ContextMenuStrip3.Focus()
                            End If
                        End If
                    End If
                Catch
                End Try
            End If
        Catch
        End Try
        Try
            If webviewinstalled = True Then
                ' tempurl follows the current address once the page has a title. Comparing a
                ' String with Nothing in Visual Basic treats Nothing and "" alike, so an empty
                ' title leaves tempurl unchanged.
                If wb2c.CoreWebView2.DocumentTitle.ToString <> Nothing Then
                    ' tempurl takes Source exactly as it is, with no path conversion, unlike the
                    ' file-path handling elsewhere in this method.
                    tempurl = wb2c.CoreWebView2.Source.ToString
                End If
            Else
                ' If Url is Nothing, ToString throws and tempurl keeps its previous value.
                If webbrowser1control.DocumentTitle.ToString <> Nothing Then
                    tempurl = webbrowser1control.Url.ToString
                End If
            End If

        Catch
        End Try
        Try
            ' The web menu is closed whenever no browser is showing or the PDF viewer is up.
            If (webbrowser1control.Visible = False AndAlso wb2c.Visible = False) OrElse AxAcroPDF1.Visible = True Then
                ' Both browser controls are tested together, whichever one is in use, so the web
                ' menu closes on either install path once no page shows.
                ContextMenuStrip3.Visible = False
            End If
        Catch
        End Try
        Try
            ' newpoint tracks the pointer's screen position over the visible browser while the web
            ' menu is closed. It stops updating once the menu opens, so it keeps the last position
            ' seen before that.
            If webviewinstalled = True Then
                If wb2c.Visible = True Then
                    If wb2c.ClientRectangle.Contains(wb2c.PointToClient(Control.MousePosition)) AndAlso ContextMenuStrip3.Visible = False Then
                        ' Point is a structure, so newpoint holds a copy of this tick's position
                        ' and does not follow the pointer afterwards.
                        newpoint = New Point(Control.MousePosition)
                    End If
                End If
            Else
                If webbrowser1control.Visible = True Then
                    If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso ContextMenuStrip3.Visible = False Then
                        ' The older browser follows the same rule using its own client area.
                        newpoint = New Point(Control.MousePosition)
                    End If
                End If
            End If
        Catch
        End Try
        Try
            ' A left press outside the band around the open web menu closes it. target3 reaches
            ' 175 px beyond each side, like the focus bands above.
            Dim target3 As Rectangle = New Rectangle(ContextMenuStrip3.Location.X - 175, ContextMenuStrip3.Location.Y, ContextMenuStrip3.Width + 350, ContextMenuStrip3.Height)
            ' The band has no vertical margin. A left press just above or below the menu therefore
            ' closes it even within the widened horizontal span. Example: for a menu at y = 300
            ' that is 150 px tall, a press at y = 460 closes it.
            If webviewinstalled = True AndAlso wb2c.Visible = True AndAlso Control.MouseButtons.HasFlag(MouseButtons.Left) AndAlso ContextMenuStrip3.Visible = True AndAlso target3.Contains(Control.MousePosition) = False Then
                ContextMenuStrip3.Visible = False
            End If
        Catch
        End Try
        Try
            ' The right button over the WebView2 page opens the web menu 250 px left of the
            ' pointer. This requires the bookmarks bar showing, no PDF viewer, and the parent's
            ' Cover hidden. Exit Try skips the close check below, so the menu is not shut in the
            ' same tick.
            If frmmp4tube.Cover.Visible = False AndAlso AxAcroPDF1.Visible = False AndAlso bookmarks.Visible = True AndAlso webviewinstalled = True Then
                If wb2c.Visible = True AndAlso Control.MouseButtons.HasFlag(MouseButtons.Right) AndAlso ContextMenuStrip3.Visible = False Then
                    If wb2c.ClientRectangle.Contains(wb2c.PointToClient(Control.MousePosition)) Then
                        ' Show takes screen coordinates, so the menu's left edge lands 250 px left
                        ' of the pointer, at the pointer's height. Example: a pointer at (1000,
                        ' 400) opens the menu at (750, 400).
                        ContextMenuStrip3.Show(Control.MousePosition.X - 250, Control.MousePosition.Y)
                        ' Exit Try also skips the toggle test below. The right button is still
                        ' down on the tick the menu opens, so without this the same press would
                        ' close it again at once.
                        Exit Try
                    End If
                End If
            End If
            ' A right press seen while the menu is already open over the page closes it, so right
            ' presses toggle the menu.
            If webviewinstalled = True AndAlso wb2c.Visible = True AndAlso Control.MouseButtons.HasFlag(MouseButtons.Right) AndAlso ContextMenuStrip3.Visible = True Then
                ' The toggle closes the menu only when the pointer is over the page. A right press
                ' elsewhere leaves an open menu alone in this step.
                If wb2c.ClientRectangle.Contains(wb2c.PointToClient(Control.MousePosition)) Then
                    ContextMenuStrip3.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            ' Licence gate for the web and PDF menu items. All five values on the parent must
            ' hold: pt1029384756 equals "PRO", rd0 and key0 are not empty, registered = 1, and
            ' securityvar = 1. If any one fails, the same fourteen items are disabled. For
            ' Strings, Visual Basic's <> "" also treats Nothing as empty. The result is recomputed
            ' on every tick, so enabling one of these items elsewhere lasts only until the next
            ' tick. The same list of items appears in every branch here and again in the web-view
            ' gate further down, so an item added or removed must be changed in all of them.
            If frmmp4tube.pt1029384756 = "PRO" Then
                ' rd0 and key0 are only tested for being non-empty. Their contents are not checked
                ' anywhere in this method.
                If frmmp4tube.rd0 <> "" Then
                    If frmmp4tube.key0 <> "" Then
                        If frmmp4tube.registered = 1 Then
                            ' securityvar is the last of the five tests, so it matters only once
                            ' the other four have passed.
                            If frmmp4tube.securityvar = 1 Then
                                ' Enabled here works together with the Visible choice in the next
                                ' step. openpdffile can be enabled yet hidden while generatesub is
                                ' shown.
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
                                ' Reaching this Else means pt1029384756, rd0, key0 and registered
                                ' all passed and only securityvar failed. The items end up the
                                ' same as for any other failure.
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
                        Else
                            ' Here registered is not 1, while pt1029384756, rd0 and key0 passed.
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
                    Else
                        ' Here key0 is empty, while pt1029384756 and rd0 passed.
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
                Else
                    ' Here rd0 is empty, while pt1029384756 passed.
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
            Else
                ' Here pt1029384756 is not "PRO". Any other value, Nothing included, fails this
                ' first test and disables all fourteen items.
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

        ' When licensed with a PDF open in the browser, generatesub is shown instead of
        ' openpdffile; every other case shows openpdffile.
        Try
            If frmmp4tube.pt1029384756 = "PRO" Then
                If frmmp4tube.rd0 <> "" Then
                    If frmmp4tube.key0 <> "" Then
                        If frmmp4tube.registered = 1 Then
                            If frmmp4tube.securityvar = 1 Then
                                ' On the licensed path, the browser to read is picked by
                                ' webviewinstalled. The visible one's address then decides whether
                                ' generatesub or openpdffile is shown.
                                If webviewinstalled = True Then
                                    If wb2c.Visible = True Then
                                        ' The same ".pdf" or ".PDF" rule as the webbrowservar step
                                        ' applies, so an address with ".Pdf" is treated as no PDF
                                        ' and openpdffile stays.
                                        If wb2c.CoreWebView2.Source.Contains(".pdf") OrElse wb2c.CoreWebView2.Source.Contains(".PDF") Then
                                            ' Every branch sets generatesub and openpdffile as an
                                            ' opposite pair. Once this step completes, exactly one
                                            ' of the two is visible.
                                            generatesub.Visible = True
                                            openpdffile.Visible = False
                                            ' Insertion runs only when a point has been picked
                                            ' (pdfpoint not at 0,0) and both scroll extents are
                                            ' nonzero; a point picked exactly at screen 0,0 counts
                                            ' as none. If customtext holds ":\" it is taken as a
                                            ' file path and inserted as an image. Any other
                                            ' non-empty text is inserted as text, and empty
                                            ' customtext does nothing.
                                            If pdfpoint <> New Point(0, 0) AndAlso hscroll0 <> 0 AndAlso vscroll0 <> 0 Then
                                                If customtext <> "" AndAlso customtext.Contains(":\") = False Then
                                                    Dim fhs0 As String
                                                    ' Page offsets come from the picked point. / is
                                                    ' floating division in Visual Basic, so the pixel
                                                    ' fraction is not truncated. The horizontal offset
                                                    ' is hscroll0 times the point's share of the browser
                                                    ' width, scaled by 1.009; with hscroll0 = 1000 and a
                                                    ' point halfway across, ahs = 504.5. For the
                                                    ' vertical offset, f is the share of the height, and
                                                    ' avs = vscroll0 * f - (vscroll0 / 2 - vscroll0 * f)
                                                    ' * 0.0125. This pushes the value away from the
                                                    ' middle by 1.25 % of its distance from it. With
                                                    ' vscroll0 = 1000, f = 0.2 gives 196.25, f = 0.5
                                                    ' gives 500, and f = 0.8 gives 803.75.
                                                    Dim ahs0 As Double = hscroll0 * (wb2c.PointToClient(pdfpoint).X / wb2c.Width) * 1.009
                                                    Dim avs0 As Double
                                                    avs0 = vscroll0 * (wb2c.PointToClient(pdfpoint).Y / wb2c.Height) - (vscroll0 / 2 - vscroll0 * (wb2c.PointToClient(pdfpoint).Y / wb2c.Height)) * 0.0125
                                                    fhs0 = PDFinserttext(margins00, pagenum00, color00, font00, wb2c.CoreWebView2.Source.ToString.Substring(8).Replace("/", "\"c).ToString.Replace("%20", " "), customtext, ahs0, avs0)
                                                    ' If PDFinserttext throws, the Catch skips
                                                    ' navigation and both clears. pdfpoint and
                                                    ' customtext keep their values, so the same
                                                    ' insertion is tried again on the next tick.
                                                    If webviewinstalled = True Then
                                                        ' The browser loads the file path returned by the
                                                        ' insert call.
                                                        wb2c.CoreWebView2.Navigate(fhs0)
                                                    Else
                                                        webbrowser1control.Navigate(fhs0)
                                                    End If
                                                    ' Clearing pdfpoint and customtext makes each
                                                    ' insertion run once; the next one needs a new point
                                                    ' and new text.
                                                    pdfpoint = New Point(0, 0)
                                                    customtext = ""
                                                ElseIf customtext <> "" AndAlso customtext.Contains(":\") = True Then
                                                    Dim fhs As String
                                                    ' The image branch works out the same two offsets as
                                                    ' the text branch, under different variable names.
                                                    Dim ahs As Double = hscroll0 * (wb2c.PointToClient(pdfpoint).X / wb2c.Width) * 1.009
                                                    Dim avs As Double
                                                    avs = vscroll0 * (wb2c.PointToClient(pdfpoint).Y / wb2c.Height) - (vscroll0 / 2 - vscroll0 * (wb2c.PointToClient(pdfpoint).Y / wb2c.Height)) * 0.0125
                                                    ' PDFinsertimage receives customtext, here a path
                                                    ' holding ":\", where PDFinserttext receives the
                                                    ' text. margins00, pagenum00, color00 and font00 are
                                                    ' passed to both in the same positions.
                                                    fhs = PDFinsertimage(margins00, pagenum00, color00, font00, wb2c.CoreWebView2.Source.ToString.Substring(8).Replace("/", "\"c).ToString.Replace("%20", " "), customtext, ahs, avs)
                                                    If webviewinstalled = True Then
                                                        ' As with text, the returned path is loaded and the
                                                        ' pair cleared only if the insert call returns
                                                        ' without throwing.
                                                        wb2c.CoreWebView2.Navigate(fhs)
                                                    Else
                                                        webbrowser1control.Navigate(fhs)
                                                    End If
                                                    pdfpoint = New Point(0, 0)
                                                    customtext = ""
                                                End If
                                            End If
                                        Else
                                            ' A visible WebView2 showing any non-PDF address
                                            ' restores openpdffile and hides generatesub.
                                            generatesub.Visible = False
                                            openpdffile.Visible = True
                                        End If
                                    Else
                                        ' A hidden WebView2 also restores openpdffile, whatever
                                        ' its last address was.
                                        generatesub.Visible = False
                                        openpdffile.Visible = True
                                    End If
                                Else
                                    ' Without WebView2, the older browser's Url is used in place
                                    ' of CoreWebView2.Source, and offsets are measured against its
                                    ' own size.
                                    If webbrowser1control.Visible = True Then
                                        If webbrowser1control.Url.ToString.Contains(".pdf") OrElse webbrowser1control.Url.ToString.Contains(".PDF") Then
                                            generatesub.Visible = True
                                            openpdffile.Visible = False
                                            If pdfpoint <> New Point(0, 0) AndAlso hscroll0 <> 0 AndAlso vscroll0 <> 0 Then
                                                If customtext <> "" AndAlso customtext.Contains(":\") = False Then
                                                    Dim fhs0 As String
                                                    ' The same offsets and path handling apply to the
                                                    ' older WebBrowser, measured against its own size.
                                                    Dim ahs0 As Double = hscroll0 * (webbrowser1control.PointToClient(pdfpoint).X / webbrowser1control.Width) * 1.009
                                                    Dim avs0 As Double
                                                    avs0 = vscroll0 * (webbrowser1control.PointToClient(pdfpoint).Y / webbrowser1control.Height) - (vscroll0 / 2 - vscroll0 * (webbrowser1control.PointToClient(pdfpoint).Y / webbrowser1control.Height)) * 0.0125
                                                    ' The path conversion is the same eight-character
                                                    ' strip, with slash and %20 replacement, applied to
                                                    ' Url.ToString.
                                                    fhs0 = PDFinserttext(margins00, pagenum00, color00, font00, webbrowser1control.Url.ToString.Substring(8).Replace("/", "\"c).ToString.Replace("%20", " "), customtext, ahs0, avs0)
                                                    If webviewinstalled = True Then
                                                        wb2c.CoreWebView2.Navigate(fhs0)
                                                    Else
                                                        webbrowser1control.Navigate(fhs0)
                                                    End If
                                                    pdfpoint = New Point(0, 0)
                                                    customtext = ""
                                                ElseIf customtext <> "" AndAlso customtext.Contains(":\") = True Then
                                                    Dim fhs As String
                                                    Dim ahs As Double = hscroll0 * (webbrowser1control.PointToClient(pdfpoint).X / webbrowser1control.Width) * 1.009
                                                    Dim avs As Double
                                                    avs = vscroll0 * (webbrowser1control.PointToClient(pdfpoint).Y / webbrowser1control.Height) - (vscroll0 / 2 - vscroll0 * (webbrowser1control.PointToClient(pdfpoint).Y / webbrowser1control.Height)) * 0.0125
                                                    ' The image insert on the older browser takes the
                                                    ' same arguments, in the same order, as the WebView2
                                                    ' one.
                                                    fhs = PDFinsertimage(margins00, pagenum00, color00, font00, webbrowser1control.Url.ToString.Substring(8).Replace("/", "\"c).ToString.Replace("%20", " "), customtext, ahs, avs)
                                                    If webviewinstalled = True Then
                                                        wb2c.CoreWebView2.Navigate(fhs)
                                                    Else
                                                        webbrowser1control.Navigate(fhs)
                                                    End If
                                                    pdfpoint = New Point(0, 0)
                                                    customtext = ""
                                                End If
                                            End If
                                        Else
                                            generatesub.Visible = False
                                            openpdffile.Visible = True
                                        End If
                                    Else
                                        generatesub.Visible = False
                                        openpdffile.Visible = True
                                    End If
                                End If
                            Else
                                ' Each failed licence test restores openpdffile and hides
                                ' generatesub, the same as a non-PDF page.
                                generatesub.Visible = False
                                openpdffile.Visible = True
                            End If
                        Else
                            generatesub.Visible = False
                            openpdffile.Visible = True
                        End If
                    Else
                        generatesub.Visible = False
                        openpdffile.Visible = True
                    End If
                Else
                    generatesub.Visible = False
                    openpdffile.Visible = True
                End If
            Else
                generatesub.Visible = False
                openpdffile.Visible = True
            End If


        Catch
        End Try
        Try
            ' For each tab with nonzero zv whose Panel1 lacks focus, the parent's
            ' ToolStripMenuItem5a is clicked. The click happens once per such tab, so three
            ' matching tabs give three clicks in one tick.
            For Each tabs As frmblank In frmmp4tube.MdiChildren
                ' Every tab's Timer1 runs this same loop. If all tabs' timers are running, one
                ' matching tab draws one click from each open tab per round of ticks.
                If tabs.zv <> 0 AndAlso tabs.Panel1.Focused = False Then
                    frmmp4tube.ToolStripMenuItem5a.PerformClick()

                End If
            Next
        Catch
        End Try
        Try
            ' The browser's visibility is kept equal to Tabcontrol1's: shown when the tab control
            ' is shown, hidden when it is hidden.
            If webviewinstalled = True Then
                ' This sync runs after the layout and context-menu steps, so those steps see the
                ' browser visibility left by the previous tick.
                If Tabcontrol1.Visible = True Then
                    If wb2c.Visible = False Then
                        ' Only the browser for the active install path is kept in step. The other
                        ' control's visibility is left alone.
                        wb2c.Visible = True
                    End If
                ElseIf Tabcontrol1.Visible = False AndAlso wb2c.Visible = True Then
                    wb2c.Visible = False
                End If
            Else
                ' Without WebView2, webbrowser1control follows Tabcontrol1's visibility in the
                ' same way.
                If Tabcontrol1.Visible = True Then
                    If webbrowser1control.Visible = False Then
                        webbrowser1control.Visible = True
                    End If
                ElseIf Tabcontrol1.Visible = False AndAlso webbrowser1control.Visible = True Then
                    webbrowser1control.Visible = False
                End If
            End If
        Catch
        End Try
        Try
            ' The same five-part licence gate applies here to File Manager and PDF Content.
            If frmmp4tube.pt1029384756 = "PRO" Then
                ' These two items sit in their own Try, so an exception in the earlier
                ' fourteen-item gate does not leave them stale.
                If frmmp4tube.rd0 <> "" Then
                    If frmmp4tube.key0 <> "" Then
                        If frmmp4tube.registered = 1 Then
                            If frmmp4tube.securityvar = 1 Then
                                FileManagerToolStripMenuItem.Enabled = True

                                PdfContentToolStripMenuItem.Enabled = True

                            Else
                                ' Here only securityvar failed.
                                FileManagerToolStripMenuItem.Enabled = False

                                PdfContentToolStripMenuItem.Enabled = False

                            End If
                        Else
                            ' Here registered is not 1.
                            FileManagerToolStripMenuItem.Enabled = False

                            PdfContentToolStripMenuItem.Enabled = False

                        End If
                    Else
                        ' Here key0 is empty.
                        FileManagerToolStripMenuItem.Enabled = False

                        PdfContentToolStripMenuItem.Enabled = False

                    End If
                Else
                    ' Here rd0 is empty.
                    FileManagerToolStripMenuItem.Enabled = False

                    PdfContentToolStripMenuItem.Enabled = False

                End If
            Else
                ' Here pt1029384756 is not "PRO".
                FileManagerToolStripMenuItem.Enabled = False

                PdfContentToolStripMenuItem.Enabled = False

            End If
        Catch
        End Try
        Try
            ' Adding is allowed only once pictureFileList has at least one entry.
            If pictureFileList.Count = 0 Then
                ' If pictureFileList is Nothing, Count throws and the item keeps its previous
                ' state.
                addnewToolStripMenuItem14.Enabled = False
            Else
                addnewToolStripMenuItem14.Enabled = True
            End If
        Catch
        End Try
        Try
            ' closevar acts as a latch: once set, Close is called again on every tick until the
            ' window goes. The steps after it still run in this tick.
            If closevar = 1 Then
                ' This is reached only when no earlier step ended the tick. A Close that threw in
                ' a side-button step is retried here in the same tick, and the steps below still
                ' run afterwards.
                Me.Close()
            End If
        Catch
        End Try
        ' The same licence gate applies to saving and editing playlists and to the GIF capture
        ' tool.
        If frmmp4tube.pt1029384756 = "PRO" Then
            ' This gate and the blocks after it, down to the loading test, are not inside any Try.
            ' An exception here ends the tick without running anything below, instead of being
            ' swallowed.
            If frmmp4tube.rd0 <> "" Then
                If frmmp4tube.key0 <> "" Then
                    If frmmp4tube.registered = 1 Then
                        ' As in the other gates, securityvar is the fifth and last test, and each
                        ' failure below sets the same three items to False.
                        If frmmp4tube.securityvar = 1 Then
                            saveplaylistToolStripMenuItem6.Enabled = True
                            editplaylistToolStripMenuItem6.Enabled = True
                            GifscreencapturetoolToolStripMenuItem1.Enabled = True

                        Else
                            ' Here only securityvar failed.
                            saveplaylistToolStripMenuItem6.Enabled = False
                            editplaylistToolStripMenuItem6.Enabled = False
                            GifscreencapturetoolToolStripMenuItem1.Enabled = False

                        End If
                    Else
                        ' Here registered is not 1.
                        saveplaylistToolStripMenuItem6.Enabled = False
                        editplaylistToolStripMenuItem6.Enabled = False
                        GifscreencapturetoolToolStripMenuItem1.Enabled = False

                    End If
                Else
                    ' Here key0 is empty.
                    saveplaylistToolStripMenuItem6.Enabled = False
                    editplaylistToolStripMenuItem6.Enabled = False
                    GifscreencapturetoolToolStripMenuItem1.Enabled = False

                End If
            Else
                ' Here rd0 is empty.
                saveplaylistToolStripMenuItem6.Enabled = False
                editplaylistToolStripMenuItem6.Enabled = False
                GifscreencapturetoolToolStripMenuItem1.Enabled = False

            End If
        Else
            ' Here pt1029384756 is not "PRO".
            saveplaylistToolStripMenuItem6.Enabled = False
            editplaylistToolStripMenuItem6.Enabled = False
            GifscreencapturetoolToolStripMenuItem1.Enabled = False

        End If
        ' The three playlist and GIF items then take the enabled state of the parent's GIF capture
        ' item, which is what they show after this tick.
        If frmmp4tube.GifscreencapturetoolToolStripMenuItem1.Enabled = True Then
            GifscreencapturetoolToolStripMenuItem1.Enabled = True
            saveplaylistToolStripMenuItem6.Enabled = True
            editplaylistToolStripMenuItem6.Enabled = True
            GifscreencapturetoolToolStripMenuItem1.Enabled = True

        Else
            GifscreencapturetoolToolStripMenuItem1.Enabled = False
            saveplaylistToolStripMenuItem6.Enabled = False
            editplaylistToolStripMenuItem6.Enabled = False
            GifscreencapturetoolToolStripMenuItem1.Enabled = False

        End If
        ' The parent's On Top state is mirrored into this tab's three On Top items.
        If frmmp4tube.OnTopIToolStripMenuItem.Checked = True Then
            OnTopTToolStripMenuItem.Checked = True
            OnTopIToolStripMenuItem.Checked = True
            ontopToolStripMenuItem14.Checked = True
        Else
            OnTopTToolStripMenuItem.Checked = False

            OnTopIToolStripMenuItem.Checked = False
            ontopToolStripMenuItem14.Checked = False
        End If
        ' The slideshow item shows whether the parent's Timer2 is enabled.
        If frmmp4tube.Timer2.Enabled = True Then
            slideshowallToolStripMenuItem14.Checked = True
        Else
            slideshowallToolStripMenuItem14.Checked = False
        End If
        ' The full-screen items follow the parent's maximized state, both in this tab's menus and
        ' in the parent's own small and big items.
        If frmmp4tube.WindowState = FormWindowState.Maximized Then
            FullscreenFToolStripMenuItem.Checked = True
            FullscreenToolStripMenuItem1.Checked = True

            FullscreenToolStripMenuItem.Checked = True
            ToolStripMenuItem11.Checked = True

            ' These two parent items are written by every tab's tick, each from the same parent
            ' WindowState, so the tabs cannot disagree about them.
            frmmp4tube.fullscreenToolStripMenuItemSmall.Checked = True
            frmmp4tube.fullscreenToolStripMenuItemBig.Checked = True


        Else
            FullscreenFToolStripMenuItem.Checked = False
            FullscreenToolStripMenuItem1.Checked = False

            FullscreenToolStripMenuItem.Checked = False
            ToolStripMenuItem11.Checked = False

            frmmp4tube.fullscreenToolStripMenuItemSmall.Checked = False
            frmmp4tube.fullscreenToolStripMenuItemBig.Checked = False

        End If
        ' Everything below runs only outside loading state 5.
        If loading <> 5 Then
            ' uimodefunction is called outside any Try. An exception from it ends the tick before
            ' every step below. It can be called again later in this tick when the media labels
            ' are shown.
            uimodefunction()
            Try
                If webviewinstalled = True Then
                    ' On a web tab in state 7 with no entries under bmlabel0, the minus button is
                    ' unchecked.
                    If wb2c.Visible = True AndAlso loading = 7 AndAlso bmlabel0.DropDownItems.Count = 0 Then
                        ' With entries under bmlabel0, minusbutton is left as it is. Only an empty
                        ' list forces it unchecked.
                        minusbutton.Checked = False
                    End If
                ElseIf webbrowser1control.Visible = True AndAlso loading = 7 AndAlso bmlabel0.DropDownItems.Count = 0 Then
                    ' The older browser's branch applies the same empty-list test.
                    minusbutton.Checked = False
                End If
            Catch
            End Try
            Try

                ' tilevar is read from the parent. Only the value 1 checks the item; any other
                ' value unchecks it.
                If frmmp4tube.tilevar = 1 Then
                    movearounditemsToolStripMenuItem14.Checked = True
                Else
                    movearounditemsToolStripMenuItem14.Checked = False
                End If
            Catch
            End Try

            Try

                If webviewinstalled = True Then
                    ' For the first web page shown in state 7 with no titleurl yet, its address is
                    ' stored and Home is clicked. Setting titleurl first stops this from
                    ' repeating, unless the address itself is empty, in which case it fires again
                    ' on the next tick.
                    If titleurl = "" AndAlso wb2c.Visible = True AndAlso loading = 7 Then
                        ' titleurl is stored before the click. If the click throws, titleurl is
                        ' already set and the click is not repeated on the next tick.
                        titleurl = wb2c.CoreWebView2.Source.ToString
                        HomeToolStripMenuItem.PerformClick()
                    End If

                Else
                    If titleurl = "" AndAlso webbrowser1control.Visible = True AndAlso loading = 7 Then
                        ' If Url is Nothing, ToString throws, titleurl stays empty, and the whole
                        ' step is tried again on the next tick.
                        titleurl = webbrowser1control.Url.ToString
                        HomeToolStripMenuItem.PerformClick()
                    End If
                End If

            Catch
            End Try

            Try
                ' The playlist combo is filled once. The handler below acts on each entry's
                ' position, 0 to 9, so reordering or inserting entries changes which action a
                ' label triggers. The labels pair the mode values used there: repeat 0, sequential
                ' 1, shuffled 2, stop 3.
                If ToolStripComboBox3.Items.Count = 0 Then
                    ' The list is filled only while the combo is empty, so it is built once per
                    ' tab and never doubled by later ticks. Entry 0, "playlist control panel", is
                    ' handled by calling loadplaylist.
                    ToolStripComboBox3.Items.Add("playlist control panel")
                    ' Entry 1 is the only one checked against the licence before it acts.
                    ToolStripComboBox3.Items.Add("input global interval")
                    ToolStripComboBox3.Items.Add("all playlists repeat")
                    ToolStripComboBox3.Items.Add("all playlists sequential")
                    ToolStripComboBox3.Items.Add("all playlists shuffled")
                    ToolStripComboBox3.Items.Add("stop all playlists")
                    ' Entries 6 to 9 repeat the four modes of entries 2 to 5, in the same order,
                    ' for this tab alone.
                    ToolStripComboBox3.Items.Add("repeat single media")
                    ToolStripComboBox3.Items.Add("sequential playlist")
                    ToolStripComboBox3.Items.Add("shuffle playlist")
                    ToolStripComboBox3.Items.Add("stop playlist")
                End If
            Catch
            End Try
            Try

                ' Any text other than the placeholder "playlist state (M)" is a pending choice; it
                ' is acted on and the placeholder is restored. Text that is not one of the entries
                ' gives IndexOf = -1 and matches no branch, so it stays in place and this check
                ' repeats on every tick until the text changes.
                If ToolStripComboBox3.Text <> "playlist state (M)" Then
                    ' var7 is set and tested at once, so the test below always passes here. var7
                    ' goes back to 0 only in a branch that handles an entry, so text matching no
                    ' entry leaves it at 1.
                    var7 = 1

                    If var7 = 1 Then
                        ' IndexOf compares each entry using Equals, so the text must match an
                        ' entry exactly. Different case or extra spaces give -1, and no branch
                        ' runs.
                        If ToolStripComboBox3.Items.IndexOf(ToolStripComboBox3.Text) = 0 Then
                            ' Timer1 is stopped around each action and restarted after it, so a
                            ' dialog or other message pumping inside the action cannot start
                            ' another tick of this handler while it runs. If the action throws,
                            ' the restart is skipped and Timer1 stays off.
                            Timer1.Enabled = False
                            ' If loadplaylist throws, the placeholder is not restored either. The
                            ' same text is still pending when Timer1 is next running.
                            Call loadplaylist()
                            ' Restoring the placeholder before Timer1 restarts means the next tick
                            ' finds no pending choice and does not run the action again.
                            ToolStripComboBox3.Text = "playlist state (M)"
                            ' The main context menu is closed after every handled entry, on the
                            ' licensed and unlicensed paths alike.
                            ContextMenuStrip1.Visible = False
                            var7 = 0

                            Timer1.Enabled = True
                        ElseIf (ToolStripComboBox3.Items.IndexOf(ToolStripComboBox3.Text) = 1) Then
                            ' "input global interval" needs the full licence gate: when it passes,
                            ' the global interval is changed; otherwise the parent's re-register
                            ' prompt is shown. Either way the placeholder is restored.
                            If frmmp4tube.pt1029384756 = "PRO" Then
                                ' The licence is tested when the entry is chosen, not when the
                                ' list is filled, so "input global interval" is always listed.
                                If frmmp4tube.rd0 <> "" Then
                                    If frmmp4tube.key0 <> "" Then
                                        If frmmp4tube.registered = 1 Then
                                            If frmmp4tube.securityvar = 1 Then

                                                Timer1.Enabled = False
                                                ' changegolobalinterval runs with Timer1 stopped,
                                                ' like every other action in this step.
                                                changegolobalinterval()
                                                ToolStripComboBox3.Text = "playlist state (M)"
                                                ContextMenuStrip1.Visible = False
                                                var7 = 0

                                                Timer1.Enabled = True
                                            Else

                                                Timer1.Enabled = False
                                                ' Each failed licence test shows the parent's
                                                ' reregisterprompt, with the same placeholder reset,
                                                ' menu close and Timer1 restart as the licensed
                                                ' path.
                                                Call frmmp4tube.reregisterprompt()
                                                ToolStripComboBox3.Text = "playlist state (M)"
                                                ContextMenuStrip1.Visible = False
                                                var7 = 0
                                                Timer1.Enabled = True
                                            End If
                                        Else
                                            Timer1.Enabled = False
                                            Call frmmp4tube.reregisterprompt()
                                            ToolStripComboBox3.Text = "playlist state (M)"
                                            ContextMenuStrip1.Visible = False
                                            var7 = 0
                                            Timer1.Enabled = True
                                        End If
                                    Else
                                        Timer1.Enabled = False
                                        Call frmmp4tube.reregisterprompt()
                                        ToolStripComboBox3.Text = "playlist state (M)"
                                        ContextMenuStrip1.Visible = False
                                        var7 = 0
                                        Timer1.Enabled = True
                                    End If
                                Else
                                    Timer1.Enabled = False
                                    Call frmmp4tube.reregisterprompt()
                                    ToolStripComboBox3.Text = "playlist state (M)"
                                    ContextMenuStrip1.Visible = False
                                    var7 = 0
                                    Timer1.Enabled = True
                                End If
                            Else
                                Timer1.Enabled = False
                                Call frmmp4tube.reregisterprompt()
                                ToolStripComboBox3.Text = "playlist state (M)"
                                ContextMenuStrip1.Visible = False
                                var7 = 0
                                Timer1.Enabled = True
                            End If
                        ElseIf (ToolStripComboBox3.Items.IndexOf(ToolStripComboBox3.Text) = 2) Then
                            ' Entries 2 to 5 set playlistmode on every open tab, this one
                            ' included: entry 2 gives 0, 3 gives 1, 4 gives 2, and 5 gives 3.
                            Timer1.Enabled = False
                            ' The loop writes playlistmode on each tab directly. Each tab's own
                            ' ticks then act on the new mode in the Timer4 and end-of-item steps.
                            For Each tabs As frmblank In frmmp4tube.MdiChildren
                                tabs.playlistmode = 0

                            Next
                            ToolStripComboBox3.Text = "playlist state (M)"
                            ContextMenuStrip1.Visible = False
                            var7 = 0

                            Timer1.Enabled = True
                        ElseIf (ToolStripComboBox3.Items.IndexOf(ToolStripComboBox3.Text) = 3) Then


                            Timer1.Enabled = False
                            For Each tabs As frmblank In frmmp4tube.MdiChildren
                                tabs.playlistmode = 1

                            Next
                            ToolStripComboBox3.Text = "playlist state (M)"
                            ContextMenuStrip1.Visible = False
                            var7 = 0

                            Timer1.Enabled = True
                        ElseIf (ToolStripComboBox3.Items.IndexOf(ToolStripComboBox3.Text) = 4) Then


                            Timer1.Enabled = False
                            For Each tabs As frmblank In frmmp4tube.MdiChildren
                                tabs.playlistmode = 2

                            Next
                            ToolStripComboBox3.Text = "playlist state (M)"
                            ContextMenuStrip1.Visible = False
                            var7 = 0

                            Timer1.Enabled = True
                        ElseIf (ToolStripComboBox3.Items.IndexOf(ToolStripComboBox3.Text) = 5) Then


                            Timer1.Enabled = False
                            For Each tabs As frmblank In frmmp4tube.MdiChildren
                                tabs.playlistmode = 3

                            Next
                            ' After the loop, this tab alone takes the entry's index, 5, in place
                            ' of the 3 the loop wrote, while the other tabs keep 3.
                            playlistmode = ToolStripComboBox3.Items.IndexOf(ToolStripComboBox3.Text)
                            ToolStripComboBox3.Text = "playlist state (M)"
                            ContextMenuStrip1.Visible = False
                            var7 = 0

                            Timer1.Enabled = True
                        ElseIf (ToolStripComboBox3.Items.IndexOf(ToolStripComboBox3.Text) = 6) Then

                            Timer1.Enabled = False
                            ' Entries 6 to 9 act on this tab only; subtracting 6 maps them to
                            ' modes 0 to 3. Example: "shuffle playlist" is entry 8, which gives
                            ' mode 2.
                            playlistmode = ToolStripComboBox3.Items.IndexOf(ToolStripComboBox3.Text) - 6
                            ToolStripComboBox3.Text = "playlist state (M)"
                            ContextMenuStrip1.Visible = False
                            var7 = 0

                            Timer1.Enabled = True
                        ElseIf (ToolStripComboBox3.Items.IndexOf(ToolStripComboBox3.Text) = 7) Then


                            Timer1.Enabled = False
                            ' Entry 7 gives 7 - 6 = 1, sequential, through the same subtraction.
                            playlistmode = ToolStripComboBox3.Items.IndexOf(ToolStripComboBox3.Text) - 6
                            ToolStripComboBox3.Text = "playlist state (M)"
                            ContextMenuStrip1.Visible = False
                            var7 = 0

                            Timer1.Enabled = True
                        ElseIf (ToolStripComboBox3.Items.IndexOf(ToolStripComboBox3.Text) = 8) Then


                            Timer1.Enabled = False
                            playlistmode = ToolStripComboBox3.Items.IndexOf(ToolStripComboBox3.Text) - 6
                            ToolStripComboBox3.Text = "playlist state (M)"
                            ContextMenuStrip1.Visible = False
                            var7 = 0

                            Timer1.Enabled = True
                        ElseIf (ToolStripComboBox3.Items.IndexOf(ToolStripComboBox3.Text) = 9) Then


                            Timer1.Enabled = False
                            ' Entry 9 gives 9 - 6 = 3.
                            playlistmode = ToolStripComboBox3.Items.IndexOf(ToolStripComboBox3.Text) - 6
                            ToolStripComboBox3.Text = "playlist state (M)"
                            ContextMenuStrip1.Visible = False
                            var7 = 0

                            Timer1.Enabled = True
                        End If



                    End If
                End If
            Catch
            End Try
            Try

                ' A choice in the file combo loads that item's settings. selection is the entry's
                ' position, or -1 when the text is not an entry, and it is passed to loadsettings
                ' either way. The placeholder "select current file" is then restored and the main
                ' menu closed.
                If ToolStripComboBox1.Text <> "select current file" Then
                    ' var6 works like var7: it is set and tested at once, and cleared only after
                    ' the choice has been handled.
                    var6 = 1

                    If var6 = 1 Then

                        ' selection is also the index the time-label step further down reads from
                        ' pictureFileList. A -1 stored here can make that lookup throw inside that
                        ' step's Try.
                        selection = ToolStripComboBox1.Items.IndexOf(ToolStripComboBox1.Text)
                        ' If loadsettings throws, the placeholder is not restored, and the same
                        ' text is handled again on the next tick.
                        Call loadsettings()
                        ToolStripComboBox1.Text = "select current file"
                        ContextMenuStrip1.Visible = False
                        var6 = 0

                    End If
                End If
            Catch
            End Try
            Try

                ' The same applies to the web menu's file combo, which closes ContextMenuStrip3
                ' instead.
                If ToolStripComboBox2.Text <> "select current file" Then
                    ' var6 is shared with the first file combo. Both handlers clear it when they
                    ' finish, so it is 0 when each one starts unless one of them threw.
                    var6 = 1

                    If var6 = 1 Then

                        ' The web menu's combo feeds the same selection field and the same
                        ' loadsettings call as the main combo.
                        selection = ToolStripComboBox2.Items.IndexOf(ToolStripComboBox2.Text)
                        Call loadsettings()
                        ToolStripComboBox2.Text = "select current file"
                        ContextMenuStrip3.Visible = False
                        var6 = 0

                    End If
                End If
            Catch
            End Try


            Try

                ' Two-step aspect fit. It applies to a window in normal state (WindowState 0) with
                ' UI mode 0 and non-audio media, while the parent's Full Aspect Ratio item is
                ' checked and its MenuStrip2 is not focused. var5 moves from 0 to 1
                ' (refreshaspectratio) on one tick, then from 1 to 2 (fullaspectratio) on the
                ' next, and here stays at 2. A square window showing non-square media starts the
                ' sequence again; example: a 600 x 600 window with 1280 x 720 video.
                If uimode = 0 AndAlso frmmp4tube.FullAspectRatioToolStripMenuItem.Checked = True AndAlso audiofiletypes() = False AndAlso Me.WindowState = FormWindowState.Normal AndAlso frmmp4tube.MenuStrip2.Focused = False Then
                    ' Audio is excluded through audiofiletypes, and focus on the parent's
                    ' MenuStrip2 suspends the fit, so the window is not resized while that bar is
                    ' in use.
                    If AxWindowsMediaPlayer1.Visible = True AndAlso PictureBox1.Visible = False Then
                        ' This applies only while the player is playing or paused; the tall and
                        ' wide branches apply the same sequence.
                        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused Then
                            ' Tall or square video takes this branch and wide video the Else. Both
                            ' call refreshaspectratio first and fullaspectratio on the following
                            ' tick.
                            If AxWindowsMediaPlayer1.currentMedia.imageSourceHeight >= AxWindowsMediaPlayer1.currentMedia.imageSourceWidth Then
                                ' The square-window test restarts the sequence only when the media
                                ' itself is not square. A 600 x 600 window showing 720 x 720 video
                                ' stays at var5 = 2.
                                If var5 = 0 OrElse (Me.Width = Me.Height AndAlso AxWindowsMediaPlayer1.currentMedia.imageSourceWidth <> AxWindowsMediaPlayer1.currentMedia.imageSourceHeight) Then
                                    refreshaspectratio()
                                    var5 = 1
                                ElseIf var5 = 1 Then
                                    ' fullaspectratio runs only from var5 = 1, so it follows a
                                    ' refreshaspectratio by exactly one tick while the conditions
                                    ' still hold.
                                    fullaspectratio()
                                    var5 = 2
                                End If
                            Else
                                If AxWindowsMediaPlayer1.currentMedia.imageSourceHeight < AxWindowsMediaPlayer1.currentMedia.imageSourceWidth AndAlso (var5 = 0 OrElse (Me.Width = Me.Height AndAlso AxWindowsMediaPlayer1.currentMedia.imageSourceWidth <> AxWindowsMediaPlayer1.currentMedia.imageSourceHeight)) Then
                                    ' The wide branch runs the same two-tick sequence as the tall
                                    ' one.
                                    refreshaspectratio()
                                    var5 = 1

                                ElseIf var5 = 1 Then
                                    fullaspectratio()
                                    var5 = 2
                                End If
                            End If
                        End If
                    ElseIf PictureBox1.Visible = True Then
                        ' If PictureBox1.Image is Nothing, reading its Width throws and ends the
                        ' step. The fit waits until an image is loaded.
                        If var5 = 0 OrElse (Me.Width = Me.Height AndAlso PictureBox1.Image.Width <> PictureBox1.Image.Height) Then
                            ' The expression reduces to PictureBox1.Height times the image's
                            ' width-to-height ratio. Example: an 800 x 600 picture box with a 1600
                            ' x 900 image gives 600 x 1.777… = 1066.67, stored as 1067 because
                            ' Width is an Integer.
                            Me.Width = ((PictureBox1.Width - (((PictureBox1.Width - PictureBox1.Height * (PictureBox1.Image.Width / PictureBox1.Image.Height)) / 2) * 2 * 1)))
                            ' This reduces to PictureBox1.Width divided by the same ratio, read
                            ' after the Width change above has been applied. With the box still
                            ' 800 px wide, the 1600 x 900 image gives 450.
                            Me.Height = ((PictureBox1.Height - (((PictureBox1.Height - PictureBox1.Width * (1 / (PictureBox1.Image.Width / PictureBox1.Image.Height))) / 2) * 2 * 1)))
                            refreshaspectratio()
                            var5 = 1
                        ElseIf var5 = 1 Then
                            ' The four tests compare the form size with the exact fitted values.
                            ' Width and Height are Integers while the targets are Doubles, so any
                            ' fractional target counts as a difference, and fullaspectratio runs
                            ' with var5 moving to 2.
                            If Me.Width <> ((Me.Height * (PictureBox1.Image.Width / PictureBox1.Image.Height))) OrElse Me.Height <> (PictureBox1.Height - (((PictureBox1.Height - PictureBox1.Width * (1 / (PictureBox1.Image.Width / PictureBox1.Image.Height))) / 2) * 2 * 1)) OrElse Me.Height <> (((Me.Width * (PictureBox1.Image.Height / PictureBox1.Image.Width)))) OrElse Me.Width <> (PictureBox1.Width - (((PictureBox1.Width - PictureBox1.Height * (PictureBox1.Image.Width / PictureBox1.Image.Height)) / 2) * 2 * 1)) Then
                                fullaspectratio()
                                var5 = 2
                            End If
                        End If
                    End If
                End If
            Catch
            End Try

            Try
                ' When the older WebBrowser shows a local file and the pointer is in this window
                ' but off the browser, with no context menu open, focus goes to the panel.
                If Me.Created = True AndAlso webbrowser1control.Visible = True AndAlso webbrowser1control.Url.ToString.Contains("file:///") = True Then
                    ' Created is False until the window's handle exists, so this step does nothing
                    ' while the form is still being built.
                    If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) = True AndAlso webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) = False AndAlso ContextMenuStrip1.Visible = False AndAlso ContextMenuStrip3.Visible = False Then
                        ' focuspanel is called on every tick while this condition holds, not only
                        ' when the pointer first leaves the browser.
                        focuspanel()
                    End If
                End If
            Catch
            End Try

            Try
                If webviewinstalled = True Then

                    ' Web-view gate: the same five licence conditions and fourteen items, applied
                    ' only while the web menu is closed, no PDF viewer is shown, and the browser
                    ' is visible. The pdffile split leads to the same item settings in both
                    ' branches.
                    If ContextMenuStrip3.Visible = False AndAlso pdffile = Nothing AndAlso AxAcroPDF1.Visible = False AndAlso wb2c.Visible = True Then
                        ' pdffile = Nothing is also True for an empty string, so an empty pdffile
                        ' takes this first branch.
                        If frmmp4tube.pt1029384756 = "PRO" Then
                            If frmmp4tube.rd0 <> "" Then
                                If frmmp4tube.key0 <> "" Then
                                    If frmmp4tube.registered = 1 Then
                                        If frmmp4tube.securityvar = 1 Then
                                            ' Under these conditions, this gate writes the same
                                            ' fourteen values as the first licence gate earlier in
                                            ' this tick, since both rest on the same five tests.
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
                                            ' Here only securityvar failed.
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
                                    Else
                                        ' Here registered is not 1.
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
                                Else
                                    ' Here key0 is empty.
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
                            Else
                                ' Here rd0 is empty.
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
                        Else
                            ' Here pt1029384756 is not "PRO".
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
                    ElseIf ContextMenuStrip3.Visible = False AndAlso pdffile <> Nothing AndAlso AxAcroPDF1.Visible = False AndAlso wb2c.Visible = True Then
                        If frmmp4tube.pt1029384756 = "PRO" Then
                            If frmmp4tube.rd0 <> "" Then
                                If frmmp4tube.key0 <> "" Then
                                    If frmmp4tube.registered = 1 Then
                                        If frmmp4tube.securityvar = 1 Then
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
                    End If
                Else
                    ' Without WebView2, the same two-way split is made on webbrowser1control. Each
                    ' branch also tries to hand focus to Panel1 before setting the items.
                    If ContextMenuStrip3.Visible = False AndAlso pdffile = Nothing AndAlso AxAcroPDF1.Visible = False AndAlso webbrowser1control.Visible = True Then
                        If frmmp4tube.pt1029384756 = "PRO" Then
                            If frmmp4tube.rd0 <> "" Then
                                If frmmp4tube.key0 <> "" Then
                                    If frmmp4tube.registered = 1 Then
                                        If frmmp4tube.securityvar = 1 Then
                                            ' For the older WebBrowser, each branch first hands
                                            ' focus to the panel when the pointer is over page
                                            ' content that none of the document, the browser or
                                            ' the panel has focused. The check reads several DOM
                                            ' objects in one expression. If any of them is Nothing
                                            ' it throws and the rest of the step is skipped, so
                                            ' the menu items keep their previous state for this
                                            ' tick.
                                            If frmmp4tube.MenuStrip2.Focused = False Then
                                                If Me.WindowState = FormWindowState.Normal Then
                                                    ' GetElementFromPoint takes a point in the browser's
                                                    ' client coordinates, hence the PointToClient call.
                                                    ' Id <> Nothing is True only for an element with a
                                                    ' non-empty Id.
                                                    If (webbrowser1control.Document.ActiveElement.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) OrElse webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id <> Nothing) AndAlso webbrowser1control.Visible = True Then
                                                        ' The final test leaves focus alone when the
                                                        ' document, the browser control or Panel1 already
                                                        ' has it, so focuspanel is not called again and
                                                        ' again on a page in use.
                                                        If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso webbrowser1control.Document.Focused = False AndAlso webbrowser1control.Focused = False AndAlso Panel1.Focused = False Then
                                                            focuspanel()

                                                        End If
                                                    End If
                                                End If

                                            End If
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
                                            If frmmp4tube.MenuStrip2.Focused = False Then
                                                If Me.WindowState = FormWindowState.Normal Then
                                                    ' Each failed licence test repeats the same focus
                                                    ' attempt before disabling the items, so focus
                                                    ' handling does not depend on the licence.
                                                    If (webbrowser1control.Document.ActiveElement.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) OrElse webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id <> Nothing) AndAlso webbrowser1control.Visible = True Then
                                                        If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso webbrowser1control.Document.Focused = False AndAlso webbrowser1control.Focused = False AndAlso Panel1.Focused = False Then
                                                            focuspanel()

                                                        End If
                                                    End If
                                                End If

                                            End If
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
                                    Else
                                        If frmmp4tube.MenuStrip2.Focused = False Then
                                            If Me.WindowState = FormWindowState.Normal Then
                                                If (webbrowser1control.Document.ActiveElement.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) OrElse webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id <> Nothing) AndAlso webbrowser1control.Visible = True Then
                                                    If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso webbrowser1control.Document.Focused = False AndAlso webbrowser1control.Focused = False AndAlso Panel1.Focused = False Then
                                                        focuspanel()

                                                    End If
                                                End If
                                            End If

                                        End If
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
                                Else
                                    If frmmp4tube.MenuStrip2.Focused = False Then
                                        If Me.WindowState = FormWindowState.Normal Then
                                            If (webbrowser1control.Document.ActiveElement.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) OrElse webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id <> Nothing) AndAlso webbrowser1control.Visible = True Then
                                                If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso webbrowser1control.Document.Focused = False AndAlso webbrowser1control.Focused = False AndAlso Panel1.Focused = False Then
                                                    focuspanel()

                                                End If
                                            End If
                                        End If

                                    End If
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
                            Else
                                If frmmp4tube.MenuStrip2.Focused = False Then
                                    If Me.WindowState = FormWindowState.Normal Then
                                        If (webbrowser1control.Document.ActiveElement.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) OrElse webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id <> Nothing) AndAlso webbrowser1control.Visible = True Then
                                            If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso webbrowser1control.Document.Focused = False AndAlso webbrowser1control.Focused = False AndAlso Panel1.Focused = False Then
                                                focuspanel()

                                            End If
                                        End If
                                    End If

                                End If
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
                        Else
                            If frmmp4tube.MenuStrip2.Focused = False Then
                                If Me.WindowState = FormWindowState.Normal Then
                                    If (webbrowser1control.Document.ActiveElement.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) OrElse webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id <> Nothing) AndAlso webbrowser1control.Visible = True Then
                                        If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso webbrowser1control.Document.Focused = False AndAlso webbrowser1control.Focused = False AndAlso Panel1.Focused = False Then
                                            focuspanel()

                                        End If
                                    End If
                                End If

                            End If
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
                    ElseIf ContextMenuStrip3.Visible = False AndAlso pdffile <> Nothing AndAlso AxAcroPDF1.Visible = False AndAlso webbrowser1control.Visible = True Then
                        If frmmp4tube.pt1029384756 = "PRO" Then
                            If frmmp4tube.rd0 <> "" Then
                                If frmmp4tube.key0 <> "" Then
                                    If frmmp4tube.registered = 1 Then
                                        If frmmp4tube.securityvar = 1 Then
                                            If frmmp4tube.MenuStrip2.Focused = False Then
                                                If Me.WindowState = FormWindowState.Normal Then
                                                    If (webbrowser1control.Document.ActiveElement.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) OrElse webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id <> Nothing) AndAlso webbrowser1control.Visible = True Then
                                                        If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso webbrowser1control.Document.Focused = False AndAlso webbrowser1control.Focused = False AndAlso Panel1.Focused = False Then
                                                            focuspanel()

                                                        End If
                                                    End If
                                                ElseIf Me.WindowState = FormWindowState.Maximized AndAlso AxAcroPDF1.ClientRectangle.Contains(AxAcroPDF1.PointToClient(Control.MousePosition)) = False AndAlso AxAcroPDF1.ClientRectangle.Contains(frmmp4tube.PointToClient(Control.MousePosition)) AndAlso frmmp4tube.ClientRectangle.Contains(frmmp4tube.PointToClient(Control.MousePosition)) Then
                                                    ' In a maximized tab, the panel is also focused
                                                    ' when, among the other tests, the pointer is inside
                                                    ' the parent and not over the PDF viewer.
                                                    focuspanel()

                                                End If

                                            End If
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
                                            If frmmp4tube.MenuStrip2.Focused = False Then
                                                If Me.WindowState = FormWindowState.Normal Then
                                                    If (webbrowser1control.Document.ActiveElement.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) OrElse webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id <> Nothing) AndAlso webbrowser1control.Visible = True Then
                                                        If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso webbrowser1control.Document.Focused = False AndAlso webbrowser1control.Focused = False AndAlso Panel1.Focused = False Then
                                                            focuspanel()

                                                        End If
                                                    End If
                                                ElseIf Me.WindowState = FormWindowState.Maximized AndAlso AxAcroPDF1.ClientRectangle.Contains(AxAcroPDF1.PointToClient(Control.MousePosition)) = False AndAlso AxAcroPDF1.ClientRectangle.Contains(frmmp4tube.PointToClient(Control.MousePosition)) AndAlso frmmp4tube.ClientRectangle.Contains(frmmp4tube.PointToClient(Control.MousePosition)) Then
                                                    focuspanel()

                                                End If

                                            End If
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
                                    Else
                                        If frmmp4tube.MenuStrip2.Focused = False Then
                                            If Me.WindowState = FormWindowState.Normal Then
                                                If (webbrowser1control.Document.ActiveElement.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) OrElse webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id <> Nothing) AndAlso webbrowser1control.Visible = True Then
                                                    If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso webbrowser1control.Document.Focused = False AndAlso webbrowser1control.Focused = False AndAlso Panel1.Focused = False Then
                                                        focuspanel()

                                                    End If
                                                End If
                                            ElseIf Me.WindowState = FormWindowState.Maximized AndAlso AxAcroPDF1.ClientRectangle.Contains(AxAcroPDF1.PointToClient(Control.MousePosition)) = False AndAlso AxAcroPDF1.ClientRectangle.Contains(frmmp4tube.PointToClient(Control.MousePosition)) AndAlso frmmp4tube.ClientRectangle.Contains(frmmp4tube.PointToClient(Control.MousePosition)) Then
                                                focuspanel()

                                            End If

                                        End If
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
                                Else
                                    If frmmp4tube.MenuStrip2.Focused = False Then
                                        If Me.WindowState = FormWindowState.Normal Then
                                            If (webbrowser1control.Document.ActiveElement.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) OrElse webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id <> Nothing) AndAlso webbrowser1control.Visible = True Then
                                                If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso webbrowser1control.Document.Focused = False AndAlso webbrowser1control.Focused = False AndAlso Panel1.Focused = False Then
                                                    focuspanel()

                                                End If
                                            End If
                                        ElseIf Me.WindowState = FormWindowState.Maximized AndAlso AxAcroPDF1.ClientRectangle.Contains(AxAcroPDF1.PointToClient(Control.MousePosition)) = False AndAlso AxAcroPDF1.ClientRectangle.Contains(frmmp4tube.PointToClient(Control.MousePosition)) AndAlso frmmp4tube.ClientRectangle.Contains(frmmp4tube.PointToClient(Control.MousePosition)) Then
                                            focuspanel()

                                        End If

                                    End If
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
                            Else
                                If frmmp4tube.MenuStrip2.Focused = False Then
                                    If Me.WindowState = FormWindowState.Normal Then
                                        If (webbrowser1control.Document.ActiveElement.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) OrElse webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id <> Nothing) AndAlso webbrowser1control.Visible = True Then
                                            If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso webbrowser1control.Document.Focused = False AndAlso webbrowser1control.Focused = False AndAlso Panel1.Focused = False Then
                                                focuspanel()

                                            End If
                                        End If
                                    ElseIf Me.WindowState = FormWindowState.Maximized AndAlso AxAcroPDF1.ClientRectangle.Contains(AxAcroPDF1.PointToClient(Control.MousePosition)) = False AndAlso AxAcroPDF1.ClientRectangle.Contains(frmmp4tube.PointToClient(Control.MousePosition)) AndAlso frmmp4tube.ClientRectangle.Contains(frmmp4tube.PointToClient(Control.MousePosition)) Then
                                        focuspanel()

                                    End If

                                End If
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
                        Else
                            If frmmp4tube.MenuStrip2.Focused = False Then
                                If Me.WindowState = FormWindowState.Normal Then
                                    If (webbrowser1control.Document.ActiveElement.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) OrElse webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id <> Nothing) AndAlso webbrowser1control.Visible = True Then
                                        If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso webbrowser1control.Document.Focused = False AndAlso webbrowser1control.Focused = False AndAlso Panel1.Focused = False Then
                                            focuspanel()

                                        End If
                                    End If
                                ElseIf Me.WindowState = FormWindowState.Maximized AndAlso AxAcroPDF1.ClientRectangle.Contains(AxAcroPDF1.PointToClient(Control.MousePosition)) = False AndAlso AxAcroPDF1.ClientRectangle.Contains(frmmp4tube.PointToClient(Control.MousePosition)) AndAlso frmmp4tube.ClientRectangle.Contains(frmmp4tube.PointToClient(Control.MousePosition)) Then
                                    focuspanel()

                                End If

                            End If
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
                    End If
                End If
            Catch
            End Try
            Try
                ' When the parent's mdicount differs from its real child count, the parent's
                ' ToolStripMenuItem5a is clicked. The side-button and middle-button actions above
                ' need the two counts equal, so they stay inactive until the counts match.
                If frmmp4tube.MdiChildren.Count <> frmmp4tube.mdicount Then
                    ' Every tab's timer runs this check, so while the counts differ, each open tab
                    ' clicks the parent item once per tick.
                    frmmp4tube.ToolStripMenuItem5a.PerformClick()
                End If
            Catch
            End Try


            Try
                ' On a YouTube playlist page with status "Done", pointing at an element with no Id
                ' hands focus back to the panel. Id = Nothing also matches an empty Id, since a
                ' String compared with Nothing counts as "".
                If webbrowser1control.Url.ToString.Contains("youtube.com/playlist") AndAlso statusvar = "Done" AndAlso webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id = Nothing Then
                    ' If Url is Nothing, ToString throws and the step ends in the Catch without
                    ' moving focus.
                    focuspanel()
                End If
            Catch
            End Try
            Try

                ' Focus handling for the older WebBrowser while the web menu is closed. On a
                ' remote page that has focus, at most one change is made per tick, each followed
                ' by Exit Try. First, DOM focus moves to the element under the pointer if it
                ' differs from the active one; an element with Id "busyblock" is never picked.
                ' Failing that, focus is removed from the active element and given either to the
                ' panel or to the document. Last, the document is focused when the active element
                ' has an empty client rectangle.
                If ContextMenuStrip3.Visible = False Then
                    If webviewinstalled = False Then
                        If webbrowser1control.Url.ToString.Contains("file:///") = False Then
                            ' Either the document or the control having focus is enough. The
                            ' changes below move focus within a page that already has it, rather
                            ' than pulling it in from elsewhere.
                            If webbrowser1control.Document.Focused OrElse webbrowser1control.Focused Then
                                If webbrowser1control.Visible = True AndAlso pgvar = 0 AndAlso frmmp4tube.MenuStrip2.Focused = False AndAlso AxAcroPDF1.Visible = False AndAlso frmmp4tube.Cover.Visible = False Then
                                    ' HtmlElement's <> operator compares the two elements, so the
                                    ' element under the pointer must be a different one from the
                                    ' active element. The "busyblock" test excludes only that one
                                    ' Id.
                                    If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id <> "busyblock" AndAlso webbrowser1control.Document.ActiveElement.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) = False AndAlso webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso webbrowser1control.Document.ActiveElement <> webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)) Then
                                        webbrowser1control.Focus()
                                        webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Focus()
                                        Exit Try
                                    End If
                                End If

                                If webbrowser1control.Visible = True AndAlso pgvar = 0 AndAlso frmmp4tube.MenuStrip2.Focused = False AndAlso AxAcroPDF1.Visible = False AndAlso frmmp4tube.Cover.Visible = False Then
                                    If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) Then
                                        ' ClientRectangle = Nothing compares with an empty
                                        ' Rectangle. For a structure, Nothing means its default
                                        ' value, with every field zero.
                                        If webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).ClientRectangle = Nothing OrElse webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).ClientRectangle <> webbrowser1control.Document.ActiveElement.ClientRectangle Then
                                            webbrowser1control.Document.ActiveElement.RemoveFocus()
                                            ' When the control itself has focus and the pointer
                                            ' lies inside the element's client rectangle, focus
                                            ' leaves the browser for the panel. Otherwise the
                                            ' document is focused.
                                            If webbrowser1control.Focused Then
                                                If webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) Then
                                                    focuspanel()
                                                    Exit Try
                                                End If
                                            End If
                                            webbrowser1control.Document.Focus()
                                            Exit Try
                                        End If
                                    End If
                                End If

                                If webbrowser1control.Visible = True AndAlso Me.Created AndAlso pgvar = 0 AndAlso frmmp4tube.MenuStrip2.Focused = False AndAlso AxAcroPDF1.Visible = False AndAlso frmmp4tube.Cover.Visible = False Then
                                    If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) Then
                                        If webbrowser1control.Document.ActiveElement.ClientRectangle = Nothing Then
                                            ' Me.Created is added to this last test only, so the
                                            ' two earlier changes can run before the window's
                                            ' handle exists.
                                            webbrowser1control.Document.Focus()

                                        End If
                                    End If
                                End If
                            Else
                                ' On a remote page without focus, the panel is focused when the
                                ' parent's MenuStrip2 holds focus but the pointer is off it and
                                ' the Cover is hidden. On the "Online Stream" tab with the pointer
                                ' over the browser, Panel1 is enabled and focused.
                                If webbrowser1control.Visible = True OrElse AxAcroPDF1.Visible = True Then
                                    ' pgvar must be 0 for every focus change in this step. Nothing
                                    ' in this method writes pgvar.
                                    If Me.Created AndAlso pgvar = 0 AndAlso frmmp4tube.MenuStrip2.Focused Then
                                        ' The empty Then branch does nothing while the pointer is
                                        ' over MenuStrip2. Only the Else acts, once the pointer is
                                        ' elsewhere.
                                        If frmmp4tube.MenuStrip2.ClientRectangle.Contains(frmmp4tube.MenuStrip2.PointToClient(Control.MousePosition)) Then
                                        Else

                                            If frmmp4tube.Cover.Visible = False Then
                                                focuspanel()
                                                Exit Try
                                            End If
                                        End If
                                    End If
                                End If
                                ' SelectedTab.Text must equal "Online Stream" exactly. With no
                                ' selected tab, SelectedTab is Nothing and the step ends in the
                                ' Catch.
                                If Tabcontrol1.SelectedTab.Text = "Online Stream" Then
                                    If webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso frmmp4tube.Cover.Visible = False Then
                                        ' A disabled control cannot take focus, and the local-file
                                        ' branch below can leave Panel1 disabled, so Panel1 is
                                        ' enabled before focuspanel.
                                        Panel1.Enabled = True
                                        focuspanel()
                                    End If

                                End If
                            End If
                        Else
                            ' For a local file: with the bookmarks bar showing and the pointer
                            ' over the browser, Panel1 is disabled and the document focused. With
                            ' the bar hidden and the pointer over the PDF viewer, Panel1 is
                            ' enabled again and focused.
                            If webbrowser1control.Url.ToString.Contains("file:///") AndAlso webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) AndAlso frmmp4tube.Cover.Visible = False AndAlso bookmarks.Visible = True Then
                                ' Panel1 stays disabled until a later tick reaches one of the
                                ' branches that set Enabled back to True.
                                Panel1.Enabled = False
                                webbrowser1control.Document.Focus()
                                Exit Try
                            End If
                            ' Here the pointer is tested against the PDF viewer rather than the
                            ' browser, and the bookmarks bar must be hidden.
                            If webbrowser1control.Url.ToString.Contains("file:///") AndAlso AxAcroPDF1.ClientRectangle.Contains(AxAcroPDF1.PointToClient(Control.MousePosition)) AndAlso frmmp4tube.Cover.Visible = False AndAlso bookmarks.Visible = False Then
                                Panel1.Enabled = True
                                focuspanel()
                                Exit Try
                            End If
                            ' A remote address with the pointer over the PDF viewer and the bar
                            ' hidden also re-enables and focuses Panel1, like the local case
                            ' before it.
                            If webbrowser1control.Url.ToString.Contains("file:///") = False AndAlso AxAcroPDF1.ClientRectangle.Contains(AxAcroPDF1.PointToClient(Control.MousePosition)) AndAlso frmmp4tube.Cover.Visible = False AndAlso bookmarks.Visible = False Then
                                Panel1.Enabled = True
                                focuspanel()

                            End If
                        End If
                    End If
                End If
            Catch
            End Try

            ' Once the pointer is over the visible WebBrowser, the browser's own context menu is
            ' turned off; nothing in this method turns it back on.
            If webbrowser1control.Visible = True AndAlso webbrowser1control.ClientRectangle.Contains(webbrowser1control.PointToClient(Control.MousePosition)) Then
                ' This line is outside any Try. An exception here ends the tick and skips
                ' everything below.
                webbrowser1control.IsWebBrowserContextMenuEnabled = False
            End If

            Try
                ' The play/pause button shows pause while the player is playing with no picture
                ' showing, and play in every other case.
                If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying AndAlso PictureBox1.Visible = False Then
                    ' Only Playing with no picture visible shows pause. Stopped and every other
                    ' state fall to the play image.
                    Button2.BackgroundImage = My.Resources.pause
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsStopped AndAlso PictureBox1.Visible = False Then
                    Button2.BackgroundImage = My.Resources.play
                Else
                    Button2.BackgroundImage = My.Resources.play
                End If
            Catch
            End Try

            Try
                ' The grid panel is kept above the other controls while it is shown.
                If flpGridPanel.Visible = True Then
                    ' BringToFront on every tick keeps the grid above controls that other steps
                    ' raise, such as the media labels and the bookmarks bar.
                    flpGridPanel.BringToFront()
                End If
            Catch
            End Try

            Try
                ' audiofiletypes is called again in the ElseIf below, so its result is read twice
                ' per tick.
                If audiofiletypes() = False Then
                    ' Labels 5 to 8 are raised and shown while non-audio media in the player is
                    ' the only thing visible and the player is playing, paused or stopped. When
                    ' the visibility conditions fail, they are hidden. setborders runs once for
                    ' each nonzero setbordervar, which is then cleared. Audio keeps the player
                    ' visible with the labels hidden.
                    If Me.Created AndAlso AxWindowsMediaPlayer1.Visible = True AndAlso PictureBox1.Visible = False AndAlso flpGridPanel.Visible = False AndAlso webbrowser1control.Visible = False AndAlso AxAcroPDF1.Visible = False Then
                        ' The labels are shown only for Playing, Paused or Stopped. Any other
                        ' player state leaves them as the last tick set them.
                        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsStopped Then
                            Label5.BringToFront()
                            Label6.BringToFront()
                            Label7.BringToFront()
                            Label8.BringToFront()
                            Label5.Visible = True
                            Label6.Visible = True
                            Label7.Visible = True
                            Label8.Visible = True
                            ' uimodefunction runs again here, on every tick the labels are shown,
                            ' after the call at the start of this section.
                            uimodefunction()
                            If setbordervar <> 0 Then
                                ' setborders runs only on a tick that finds setbordervar nonzero.
                                ' Clearing it afterwards makes each request run once.
                                setborders()
                                setbordervar = 0
                            End If
                        End If
                    Else
                        Label5.SendToBack()
                        Label6.SendToBack()
                        Label7.SendToBack()
                        Label8.SendToBack()
                        Label5.Visible = False
                        Label6.Visible = False
                        Label7.Visible = False
                        Label8.Visible = False
                    End If
                ElseIf audiofiletypes() = True Then
                    ' For audio, the player is forced visible on every tick, whatever other step
                    ' hid it.
                    AxWindowsMediaPlayer1.Visible = True
                    Label5.SendToBack()
                    Label6.SendToBack()
                    Label7.SendToBack()
                    Label8.SendToBack()
                    Label5.Visible = False
                    Label6.Visible = False
                    Label7.Visible = False
                    Label8.Visible = False
                    uimodefunction()
                End If
            Catch
            End Try

            Try
                If webviewinstalled = True Then
                    ' Title inputs from WebView2: titleurl follows the address, and about:blank
                    ' shows as "Player Loaded". titledocvar takes the page title unless the title
                    ' is empty or mentions about:blank.
                    If wb2c.CoreWebView2.Source.ToString <> Nothing AndAlso wb2c.CoreWebView2.Source.ToString.Contains("about:blank") = False Then
                        ' For Strings, Source <> Nothing is also False for an empty Source. That
                        ' case falls to the about:blank test and leaves titleurl unchanged.
                        titleurl = wb2c.CoreWebView2.Source.ToString
                    ElseIf wb2c.CoreWebView2.Source.ToString.Contains("about:blank") = True Then
                        titleurl = "Player Loaded"
                    End If
                    If wb2c.CoreWebView2.DocumentTitle <> "" AndAlso wb2c.CoreWebView2.DocumentTitle.Contains("about:blank") = False Then
                        ' An empty or about:blank title clears titledocvar, which the title step
                        ' below treats as a page without a title.
                        titledocvar = wb2c.CoreWebView2.DocumentTitle.ToString
                    Else
                        titledocvar = ""
                    End If

                    ' linkvar keeps the last status text that passes the filter: not empty, not
                    ' "True" or "about:blank", and without "Downloading", "Waiting" or "item(s)".
                    ' It is not cleared when the status goes blank.
                    If wb2c.CoreWebView2.StatusBarText <> Nothing AndAlso wb2c.CoreWebView2.StatusBarText <> "True" AndAlso wb2c.CoreWebView2.StatusBarText <> "about:blank" AndAlso wb2c.CoreWebView2.StatusBarText.Contains("Downloading") = False AndAlso wb2c.CoreWebView2.StatusBarText.Contains("Waiting") = False AndAlso wb2c.CoreWebView2.StatusBarText.Contains("item(s)") = False Then
                        ' Each filter uses Contains on the raw text, so a status that mentions
                        ' "Waiting" anywhere is skipped.
                        linkvar = wb2c.CoreWebView2.StatusBarText
                    End If

                Else
                    If webbrowser1control.DocumentText <> Nothing AndAlso webbrowser1control.Url.ToString <> Nothing AndAlso webbrowser1control.Url.ToString.Contains("about:blank") = False Then
                        ' DocumentText <> Nothing requires a non-empty document before titleurl is
                        ' taken from Url.
                        titleurl = webbrowser1control.Url.ToString
                    ElseIf webbrowser1control.DocumentText <> Nothing AndAlso webbrowser1control.Url.ToString.Contains("about:blank") = True Then
                        titleurl = "Player Loaded"
                    End If
                    ' If Document is Nothing, reading Title throws. The Catch then ends the step,
                    ' and the status fields below keep their previous values.
                    If webbrowser1control.Document.Title <> "" Then
                        titledocvar = webbrowser1control.Document.Title.ToString
                    Else
                        titledocvar = ""
                    End If
                    ' With the older WebBrowser, a status text holding a YouTube watch link, plain
                    ' ("watch?v=") or percent-encoded ("watch%3Fv%3D", the same text with ? and =
                    ' escaped), becomes statusvar with statusvarint = 1. Other non-empty status
                    ' text gives statusvarint = 0, and an empty status sets statusvar to "Done".
                    ' linkvar and pluginvar take statusvar only when it passes the same filter as
                    ' the WebView2 path.
                    If webbrowser1control.StatusText.Contains("youtube.com/watch?v=") OrElse webbrowser1control.StatusText.Contains("youtube.com/watch%3Fv%3D") OrElse ((webbrowser1control.StatusText.Contains("youtube.com/watch?v=") OrElse webbrowser1control.StatusText.Contains("youtube.com/watch%3Fv%3D")) AndAlso (statusvar.Contains(webbrowser1control.StatusText.Substring(webbrowser1control.StatusText.IndexOf("youtube.com/watch?v=") + "youtube.com/watch?v=".Length)) = False OrElse statusvar.Contains(webbrowser1control.StatusText.Substring(webbrowser1control.StatusText.IndexOf("youtube.com/watch%3Fv%3D") + "youtube.com/watch%3Fv%3D".Length)) = False)) OrElse ((webbrowser1control.StatusText.Contains("youtube.com/watch?v=") OrElse webbrowser1control.StatusText.Contains("youtube.com/watch%3Fv%3D")) AndAlso webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id.ToString = "label-container") Then
                        ' Any status holding either watch form is taken by this first branch. The
                        ' later branches therefore only see other text.
                        statusvar = webbrowser1control.StatusText
                        statusvarint = 1
                        If statusvar <> "True" AndAlso statusvar <> "about:blank" AndAlso statusvar.Contains("Downloading") = False AndAlso statusvar.Contains("Waiting") = False AndAlso statusvar.Contains("item(s)") = False Then
                            linkvar = statusvar
                            pluginvar = linkvar
                        End If
                    ElseIf webbrowser1control.StatusText <> Nothing AndAlso webbrowser1control.StatusText.Contains("youtube.com/watch?v=") = False Then
                        ' The first branch has already taken any status with either watch form, so
                        ' this branch handles all other non-empty status text.
                        statusvar = webbrowser1control.StatusText
                        statusvarint = 0
                        If statusvar <> "True" AndAlso statusvar <> "about:blank" AndAlso statusvar.Contains("Downloading") = False AndAlso statusvar.Contains("Waiting") = False AndAlso statusvar.Contains("item(s)") = False Then
                            linkvar = statusvar
                            pluginvar = linkvar
                        End If

                    ElseIf webbrowser1control.StatusText = Nothing AndAlso webbrowser1control.Url.ToString.Contains("youtube") AndAlso webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id.ToString <> webbrowser1control.Document.ActiveElement.Id.ToString Then
                        ' Id.ToString is read on both elements, so this test throws and ends the
                        ' step if either element is Nothing.
                        statusvar = "Done"
                        statusvarint = 0
                    ElseIf webbrowser1control.StatusText = Nothing AndAlso webbrowser1control.Url.ToString.Contains("youtube") = False Then
                        ' On any address without "youtube", an empty status always sets statusvar
                        ' to "Done".
                        statusvar = "Done"
                        statusvarint = 0
                    End If
                    ' pluginvar is dropped whenever statusvar no longer equals linkvar, such as
                    ' after it became "Done" or failed the filter.
                    If statusvar <> linkvar Then
                        pluginvar = Nothing
                    End If


                    ' A watch link in the status, or a "label-container" element under the pointer
                    ' or active while the status holds a watch link, makes workinglink,
                    ' importanturl and pluginvar take the link. The cursor changes to wait when
                    ' the link changes. Otherwise importanturl is cleared and workinglink is reset
                    ' to the fixed text ".com/watch?v=".
                    If webbrowser1control.StatusText.Contains("youtube.com/watch?v=") OrElse webbrowser1control.StatusText.Contains("youtube.com/watch%3Fv%3D") OrElse ((webbrowser1control.StatusText.Contains("youtube.com/watch?v=") OrElse webbrowser1control.StatusText.Contains("youtube.com/watch%3Fv%3D")) AndAlso (statusvar.Contains(webbrowser1control.StatusText.Substring(webbrowser1control.StatusText.IndexOf("youtube.com/watch?v=") + "youtube.com/watch?v=".Length)) = False OrElse statusvar.Contains(webbrowser1control.StatusText.Substring(webbrowser1control.StatusText.IndexOf("youtube.com/watch%3Fv%3D") + "youtube.com/watch%3Fv%3D".Length)) = False)) OrElse ((webbrowser1control.StatusText.Contains("youtube.com/watch?v=") OrElse webbrowser1control.StatusText.Contains("youtube.com/watch%3Fv%3D")) AndAlso (webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).Id.ToString = "label-container")) OrElse ((webbrowser1control.StatusText.Contains("youtube.com/watch?v=") OrElse webbrowser1control.StatusText.Contains("youtube.com/watch%3Fv%3D")) AndAlso (webbrowser1control.Document.ActiveElement.Id.ToString = "label-container")) Then
                        ' The comparison is made before the assignment below, which is what
                        ' detects a new link. After it, workinglink equals statusvar until the
                        ' status text changes.
                        If workinglink <> statusvar Then
                            Me.Cursor = Cursors.WaitCursor
                        End If
                        workinglink = statusvar.ToString
                        importanturl = workinglink
                        pluginvar = workinglink
                        statusvarint = 1
                    Else
                        importanturl = Nothing
                        ' workinglink falls back to a fixed fragment rather than Nothing. A real
                        ' watch link differs from it, so the first one seen sets the wait cursor.
                        workinglink = ".com/watch?v="
                        statusvarint = 0
                    End If
                End If
            Catch
            End Try
            Try
                If webviewinstalled = True Then
                    ' The window title for a remote web page is "[<tab text> - Status:
                    ' <statusvar>]". The title is built from the tab text before the tab text is
                    ' replaced with titledocvar, so it shows the tab text from the previous tick.
                    ' On about:blank with html set, titledocvar becomes "Online Stream"; with
                    ' docvar 1 and no html it falls back to titleurl.
                    If wb2c.Visible = True OrElse wb2c.Visible = True Then
                        If wb2c.CoreWebView2.Source.ToString.Contains("file:///") = False Then
                            ' TryCast yields Nothing when the first control is of neither browser
                            ' type, so the test then holds only if the compared browser field is
                            ' Nothing as well. An empty tab page throws and ends the step.
                            If wb2c Is TryCast(Tabcontrol1.SelectedTab.Controls(0), Microsoft.Web.WebView2.WinForms.WebView2) OrElse webbrowser1control Is TryCast(Tabcontrol1.SelectedTab.Controls(0), CustomWebBrowser) Then
                                If titledocvar = "" AndAlso wb2c.CoreWebView2.Source.ToString <> "about:blank" Then
                                    ' With WebView2, nothing in this method writes statusvar. The
                                    ' title shows whatever value it last held.
                                    Me.Text = "[" & Tabcontrol1.SelectedTab.Text.ToString & " - " & "Status: " & statusvar & "]"
                                    titledocvar = ""
                                ElseIf titledocvar = "" AndAlso wb2c.CoreWebView2.Source.ToString = "about:blank" AndAlso docvar = 0 AndAlso html <> Nothing Then
                                    Me.Text = "[" & Tabcontrol1.SelectedTab.Text.ToString & " - " & "Status: " & statusvar & "]"
                                    ' On about:blank with html set, docvar 0 and docvar 1 give the
                                    ' same result.
                                    titledocvar = "Online Stream"
                                ElseIf titledocvar = "" AndAlso wb2c.CoreWebView2.Source.ToString = "about:blank" AndAlso docvar = 1 AndAlso html <> Nothing Then
                                    Me.Text = "[" & Tabcontrol1.SelectedTab.Text.ToString & " - " & "Status: " & statusvar & "]"
                                    titledocvar = "Online Stream"
                                ElseIf titledocvar = "" AndAlso wb2c.CoreWebView2.Source.ToString = "about:blank" AndAlso docvar = 1 AndAlso html = Nothing Then
                                    Me.Text = "[" & Tabcontrol1.SelectedTab.Text.ToString & " - " & "Status: " & statusvar & "]"
                                    ' With docvar 1, no html and about:blank, the tab is named
                                    ' from titleurl. For that address, the title-inputs step has
                                    ' set titleurl to "Player Loaded".
                                    titledocvar = titleurl
                                Else
                                    Me.Text = "[" & Tabcontrol1.SelectedTab.Text.ToString & " - " & "Status: " & statusvar & "]"

                                End If
                                Tabcontrol1.SelectedTab.Text = titledocvar
                                Exit Try
                            End If
                        End If
                    End If

                    If wb2c.Visible = True OrElse wb2c.Visible = True Then
                        ' For a local file in the web view without a PDF viewer, the title and tab
                        ' show the file path, converted as for the PDF insert: prefix dropped,
                        ' slashes turned, %20 to a space.
                        If wb2c.CoreWebView2.Source.ToString.Contains("file:///") AndAlso AxAcroPDF1.Visible = False Then

                            Me.Text = "[" & wb2c.CoreWebView2.Source.ToString.Substring(8).Replace("/", "\"c).ToString.Replace("%20", " ") & " - " & "Status: " & statusvar & "]"
                            Tabcontrol1.SelectedTab.Text = wb2c.CoreWebView2.Source.ToString.Substring(8).Replace("/", "\"c).ToString.Replace("%20", " ")
                            Exit Try
                        End If
                    End If
                    ' With the PDF viewer up, the tab text is normalized in place; after the first
                    ' tick it no longer changes.
                    If AxAcroPDF1.Visible = True Then
                        ' Example: a tab text of "C:/My%20Docs/a.pdf" becomes "C:\My Docs\a.pdf".
                        Me.Text = "[" & Tabcontrol1.SelectedTab.Text.ToString.Replace("/", "\"c).ToString.Replace("%20", " ") & " - " & "Status: " & statusvar & "]"
                        Tabcontrol1.SelectedTab.Text = Tabcontrol1.SelectedTab.Text.ToString.Replace("/", "\"c).ToString.Replace("%20", " ")
                    Else
                        ' The media title is "[item/total] - file name - Window #n - Interval: x
                        ' sec.". Interval shows "0" when neither Timer2 nor Timer4 is enabled and
                        ' Timer2.Interval / 1000 otherwise; example: 2500 ms shows "2.5". Without
                        ' a playlist file the list must be non-empty, while with one any list
                        ' count is accepted. This applies only when filelocation3 is Nothing.
                        If AxWindowsMediaPlayer1.Visible = True OrElse PictureBox1.Visible = True Then
                            ' filelocation3 = Nothing is also True for an empty string.
                            If filelocation3 = Nothing Then
                                If Timer2.Enabled = False AndAlso Timer4.Enabled = False AndAlso pictureFileList.Count <> 0 AndAlso playlistfilepath = "" Then
                                    ' Path.GetFileName keeps the part after the last directory
                                    ' separator. Example: "D:\clips\a.mp4" as item 3 of 12 in
                                    ' window 2, with both timers off, gives "[3/12] - a.mp4 -
                                    ' Window #2 - Interval: 0 sec.".
                                    Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & "0" & " sec."
                                    Exit Try
                                ElseIf Timer2.Enabled = True AndAlso Timer4.Enabled = False AndAlso pictureFileList.Count <> 0 AndAlso playlistfilepath = "" Then
                                    ' Concatenating the Double from Timer2.Interval / 1000 formats
                                    ' it with the current culture. 2500 ms shows as "2.5" or "2,5"
                                    ' depending on regional settings.
                                    Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                                    Exit Try
                                ElseIf Timer2.Enabled = False AndAlso Timer4.Enabled = True AndAlso pictureFileList.Count <> 0 AndAlso playlistfilepath = "" Then
                                    ' With only Timer4 running, the title still shows Timer2's
                                    ' interval, not Timer4's.
                                    Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                                    Exit Try
                                ElseIf Timer2.Enabled = True AndAlso Timer4.Enabled = True AndAlso pictureFileList.Count <> 0 AndAlso playlistfilepath = "" Then
                                    Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                                    Exit Try
                                ElseIf Timer2.Enabled = False AndAlso Timer4.Enabled = False AndAlso playlistfilepath <> "" Then
                                    Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & "0" & " sec."
                                    Exit Try
                                ElseIf Timer2.Enabled = True AndAlso Timer4.Enabled = False AndAlso playlistfilepath <> "" Then
                                    Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                                    Exit Try
                                ElseIf Timer2.Enabled = False AndAlso Timer4.Enabled = True AndAlso playlistfilepath <> "" Then
                                    Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                                    Exit Try
                                ElseIf Timer2.Enabled = True AndAlso Timer4.Enabled = True AndAlso playlistfilepath <> "" Then
                                    Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                                    Exit Try
                                End If

                            End If

                        End If
                        ' An HLS source uses the same title format. It is reached only when the
                        ' branch above set no title, since that branch ends the step with Exit
                        ' Try.
                        If hlssource <> Nothing Then
                            ' These HLS branches repeat the eight timer and playlist cases above
                            ' without the Exit Try.
                            If Timer2.Enabled = False AndAlso Timer4.Enabled = False AndAlso pictureFileList.Count <> 0 AndAlso playlistfilepath = "" Then
                                Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & "0" & " sec."
                            ElseIf Timer2.Enabled = True AndAlso Timer4.Enabled = False AndAlso pictureFileList.Count <> 0 AndAlso playlistfilepath = "" Then
                                Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                            ElseIf Timer2.Enabled = False AndAlso Timer4.Enabled = True AndAlso pictureFileList.Count <> 0 AndAlso playlistfilepath = "" Then
                                Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                            ElseIf Timer2.Enabled = True AndAlso Timer4.Enabled = True AndAlso pictureFileList.Count <> 0 AndAlso playlistfilepath = "" Then
                                Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                            ElseIf Timer2.Enabled = False AndAlso Timer4.Enabled = False AndAlso playlistfilepath <> "" Then
                                Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & "0" & " sec."
                            ElseIf Timer2.Enabled = True AndAlso Timer4.Enabled = False AndAlso playlistfilepath <> "" Then
                                Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                            ElseIf Timer2.Enabled = False AndAlso Timer4.Enabled = True AndAlso playlistfilepath <> "" Then
                                Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                            ElseIf Timer2.Enabled = True AndAlso Timer4.Enabled = True AndAlso playlistfilepath <> "" Then
                                Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                            End If
                        End If
                    End If
                Else
                    ' The same title rules apply to the older WebBrowser.
                    If webbrowser1control.Visible = True AndAlso webbrowser1control.Url.ToString.Contains("file:///") = False Then
                        ' The two TryCast tests are in the opposite order from the WebView2 path;
                        ' the result is the same either way.
                        If webbrowser1control Is TryCast(Tabcontrol1.SelectedTab.Controls(0), Branotix.CustomWebBrowser) OrElse wb2c Is TryCast(Tabcontrol1.SelectedTab.Controls(0), Microsoft.Web.WebView2.WinForms.WebView2) Then
                            If titledocvar = "" AndAlso webbrowser1control.Url.ToString <> "about:blank" Then
                                Me.Text = "[" & Tabcontrol1.SelectedTab.Text.ToString & " - " & "Status: " & statusvar & "]"
                                titledocvar = ""
                            ElseIf titledocvar = "" AndAlso webbrowser1control.Url.ToString = "about:blank" AndAlso docvar = 0 AndAlso webbrowser1control.DocumentText <> Nothing Then
                                Me.Text = "[" & Tabcontrol1.SelectedTab.Text.ToString & " - " & "Status: " & statusvar & "]"
                                titledocvar = "Online Stream"
                            ElseIf titledocvar = "" AndAlso webbrowser1control.Url.ToString = "about:blank" AndAlso docvar = 1 AndAlso webbrowser1control.DocumentText <> Nothing Then
                                Me.Text = "[" & Tabcontrol1.SelectedTab.Text.ToString & " - " & "Status: " & statusvar & "]"
                                titledocvar = "Online Stream"
                            ElseIf titledocvar = "" AndAlso webbrowser1control.Url.ToString = "about:blank" AndAlso docvar = 1 AndAlso webbrowser1control.DocumentText = Nothing Then
                                Me.Text = "[" & Tabcontrol1.SelectedTab.Text.ToString & " - " & "Status: " & statusvar & "]"
                                titledocvar = titleurl
                            Else
                                Me.Text = "[" & Tabcontrol1.SelectedTab.Text.ToString & " - " & "Status: " & statusvar & "]"

                            End If
                            Tabcontrol1.SelectedTab.Text = titledocvar

                            Exit Try
                        End If
                    End If
                    If webbrowser1control.Visible = True AndAlso webbrowser1control.Url.ToString.Contains("file:///") AndAlso AxAcroPDF1.Visible = False Then
                        Me.Text = "[" & webbrowser1control.Url.ToString.Substring(8).Replace("/", "\"c).ToString & " - " & "Status: " & statusvar & "]"
                        Tabcontrol1.SelectedTab.Text = webbrowser1control.Url.ToString.Substring(8).Replace("/", "\"c).ToString
                    ElseIf AxAcroPDF1.Visible = True Then
                        ' The PDF case on the older browser matches the WebView2 one.
                        Me.Text = "[" & Tabcontrol1.SelectedTab.Text.ToString.Replace("/", "\"c).ToString.Replace("%20", " ") & " - " & "Status: " & statusvar & "]"
                        Tabcontrol1.SelectedTab.Text = Tabcontrol1.SelectedTab.Text.ToString.Replace("/", "\"c).ToString.Replace("%20", " ")
                    Else
                        If AxWindowsMediaPlayer1.Visible = True OrElse PictureBox1.Visible = True Then
                            ' The media and HLS title rules here are the same as in the WebView2
                            ' path.
                            If filelocation3 = Nothing Then
                                If Timer2.Enabled = False AndAlso Timer4.Enabled = False AndAlso pictureFileList.Count <> 0 AndAlso playlistfilepath = "" Then
                                    Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & "0" & " sec."
                                    Exit Try
                                ElseIf Timer2.Enabled = True AndAlso Timer4.Enabled = False AndAlso pictureFileList.Count <> 0 AndAlso playlistfilepath = "" Then
                                    Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                                    Exit Try
                                ElseIf Timer2.Enabled = False AndAlso Timer4.Enabled = True AndAlso pictureFileList.Count <> 0 AndAlso playlistfilepath = "" Then
                                    Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                                    Exit Try
                                ElseIf Timer2.Enabled = True AndAlso Timer4.Enabled = True AndAlso pictureFileList.Count <> 0 AndAlso playlistfilepath = "" Then
                                    Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                                    Exit Try
                                ElseIf Timer2.Enabled = False AndAlso Timer4.Enabled = False AndAlso playlistfilepath <> "" Then
                                    Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & "0" & " sec."
                                    Exit Try
                                ElseIf Timer2.Enabled = True AndAlso Timer4.Enabled = False AndAlso playlistfilepath <> "" Then
                                    Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                                    Exit Try
                                ElseIf Timer2.Enabled = False AndAlso Timer4.Enabled = True AndAlso playlistfilepath <> "" Then
                                    Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                                    Exit Try
                                ElseIf Timer2.Enabled = True AndAlso Timer4.Enabled = True AndAlso playlistfilepath <> "" Then
                                    Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                                    Exit Try
                                End If

                            End If

                        End If
                        If hlssource <> Nothing Then
                            If Timer2.Enabled = False AndAlso Timer4.Enabled = False AndAlso pictureFileList.Count <> 0 AndAlso playlistfilepath = "" Then
                                Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & "0" & " sec."
                            ElseIf Timer2.Enabled = True AndAlso Timer4.Enabled = False AndAlso pictureFileList.Count <> 0 AndAlso playlistfilepath = "" Then
                                Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                            ElseIf Timer2.Enabled = False AndAlso Timer4.Enabled = True AndAlso pictureFileList.Count <> 0 AndAlso playlistfilepath = "" Then
                                Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                            ElseIf Timer2.Enabled = True AndAlso Timer4.Enabled = True AndAlso pictureFileList.Count <> 0 AndAlso playlistfilepath = "" Then
                                Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                            ElseIf Timer2.Enabled = False AndAlso Timer4.Enabled = False AndAlso playlistfilepath <> "" Then
                                Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & "0" & " sec."
                            ElseIf Timer2.Enabled = True AndAlso Timer4.Enabled = False AndAlso playlistfilepath <> "" Then
                                Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                            ElseIf Timer2.Enabled = False AndAlso Timer4.Enabled = True AndAlso playlistfilepath <> "" Then
                                Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                            ElseIf Timer2.Enabled = True AndAlso Timer4.Enabled = True AndAlso playlistfilepath <> "" Then
                                Me.Text = "[" & playlistitemnumber & "/" & totalfilecount & "] - " & Path.GetFileName(filelocation) & " - Window #" & windowcount & " - Interval: " & Timer2.Interval / 1000 & " sec."
                            End If
                        End If
                    End If
                End If
            Catch

            End Try
            Try
                ' While the grid shows, NewGrid is shown too. A pending selection0 other than -1
                ' is loaded once and then reset to -1.
                If flpGridPanel.Visible = True Then
                    ' Fixed3D is set on every tick while the grid shows, so a border changed
                    ' elsewhere is restored on the next tick.
                    flpGridPanel.BorderStyle = BorderStyle.Fixed3D

                    ' Showing NewGrid also disables the first and the PDF side-button steps,
                    ' because both require NewGrid to be hidden.
                    NewGrid.Visible = True
                    If selection0 <> -1 AndAlso flpGridPanel.Visible = True Then
                        ' selection0 is copied into selection before loadsettings runs, the same
                        ' hand-off the file combos use.
                        selection = selection0
                        loadsettings()
                        GoBackToPlayerToolStripMenuItem.Enabled = True
                        ' selection0 is reset only after loadsettings returns. An exception there
                        ' leaves it set, so the load is tried again on the next tick.
                        selection0 = -1
                    Else
                        If filelocation <> "Nothing Selected" Then
                            GoBackToPlayerToolStripMenuItem.Enabled = True
                        End If
                    End If
                End If
            Catch
            End Try

            Try
                ' pausevar drives both Pause/Play checkmarks.
                If pausevar = 0 Then
                    PausePlayToolStripMenuItem.Checked = False
                    PauseplayToolStripMenuItem1.Checked = False
                Else
                    PausePlayToolStripMenuItem.Checked = True
                    PauseplayToolStripMenuItem1.Checked = True
                End If
                ' Go Back to Player is enabled only with the grid showing and a file chosen, where
                ' "Nothing Selected" marks no file. This test runs after the grid step and decides
                ' the item's final state.
                If flpGridPanel.Visible = True AndAlso filelocation <> "Nothing Selected" Then
                    GoBackToPlayerToolStripMenuItem.Enabled = True
                Else
                    GoBackToPlayerToolStripMenuItem.Enabled = False
                End If
                If Timer2.Enabled = True Then
                    ' Start and Stop only set Enabled, so on a timer already in that state they
                    ' change nothing.
                    Timer2.Start()
                Else
                    Timer2.Stop()
                End If
                ' If resizeformcontrols throws, the slideshow, scan-frames and play/pause steps
                ' after it in this Try are skipped for the tick.
                Call resizeformcontrols()
                If (frmmp4tube.SlideshowAllEnterToolStripMenuItem.Checked = True) Then
                    ' The slideshow-enter item mirrors the parent's item on every tick.
                    SlideshowAllEnterToolStripMenuItem.Checked = True
                Else
                    SlideshowAllEnterToolStripMenuItem.Checked = False
                End If
                If frmmp4tube.ScanFramesOnToolStripMenuItem.Checked = True Then
                    ' This item follows the parent's ScanFramesOn item under a different name.
                    PlayRandomFramesToolStripMenuItem.Checked = True

                Else
                    PlayRandomFramesToolStripMenuItem.Checked = False


                End If
                ' pausevar is applied to the player on every tick it has a URL: 0 plays and 1
                ' pauses. Play or pause done through the player's own controls is undone on the
                ' next tick unless pausevar changes too.
                If AxWindowsMediaPlayer1.URL <> Nothing AndAlso pausevar = 0 Then
                    ' URL <> Nothing is also False for an empty URL, so a player with no media is
                    ' neither played nor paused here.
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                ElseIf AxWindowsMediaPlayer1.URL <> Nothing AndAlso pausevar = 1 Then
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()
                End If

            Catch
            End Try
            Try
                ' Timer4 is armed with Timer2's interval when playlistfiletypes or
                ' playlistfiletypes0 reports True, in mode 1 (sequential) or 2 (shuffled), and
                ' something is playing, paused or loaded as a picture. Any other case stops
                ' Timer4. The end-of-item step further down can stop it again in the same tick.
                If playlistfiletypes() = True AndAlso playlistmode = 1 Then
                    ' ImageLocation <> Nothing is also False for an empty path, so a picture box
                    ' without a path does not arm Timer4.
                    If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused OrElse PictureBox1.ImageLocation <> Nothing Then
                        Timer4.Interval = Timer2.Interval
                        Timer4.Enabled = True

                    End If
                ElseIf playlistfiletypes() = True AndAlso playlistmode = 2 Then
                    If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused OrElse PictureBox1.ImageLocation <> Nothing Then
                        Timer4.Interval = Timer2.Interval
                        Timer4.Enabled = True

                    End If
                ElseIf playlistfiletypes0() = True AndAlso playlistmode = 1 Then
                    If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused OrElse PictureBox1.ImageLocation <> Nothing Then
                        Timer4.Interval = Timer2.Interval
                        Timer4.Enabled = True
                    End If
                ElseIf playlistfiletypes0() = True AndAlso playlistmode = 2 Then
                    If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused OrElse PictureBox1.ImageLocation <> Nothing Then
                        Timer4.Interval = Timer2.Interval
                        Timer4.Enabled = True
                    End If
                Else
                    ' Timer4 is stopped whenever no case applies, which includes playlistmode 0, 3
                    ' and any other value.
                    Timer4.Enabled = False
                End If

            Catch
            End Try
            Try
                ' A visible picture wins over the player: playing or paused media is stopped and
                ' its URL cleared.
                If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused Then
                    If PictureBox1.Visible = True Then

                        ' The URL is cleared before stop. The restart step below then finds no URL
                        ' and leaves the stopped player alone.
                        AxWindowsMediaPlayer1.URL = Nothing
                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                    End If
                End If
            Catch
            End Try
            Try
                ' A stopped player that still has a URL is started again, so an item can only stay
                ' stopped here by clearing its URL.
                If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsStopped AndAlso AxWindowsMediaPlayer1.URL <> Nothing Then
                    ' This restart and the pausevar step above both call play on a player that has
                    ' a URL. A stop made through the player's own controls therefore lasts at most
                    ' one tick.
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                End If
                If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused AndAlso pausevar = 0 AndAlso uimode = 0 Then
                    pausevar = 0
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying AndAlso pausevar = 1 AndAlso uimode = 0 Then
                    pausevar = 1
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()

                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused AndAlso pausevar = 0 AndAlso uimode = 1 Then
                    pausevar = 1
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying AndAlso pausevar = 1 AndAlso uimode = 1 Then
                    pausevar = 1
                    AxWindowsMediaPlayer1.Ctlcontrols.pause()

                End If
            Catch
            End Try
            Try
                ' Volume rules while playing: volvar 0 restores the saved volume, but only when
                ' the current volume is above 0. volvar 1 holds the volume at 0, and volvar 2
                ' holds it at 100, the top of the player's 0–100 range.
                If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying AndAlso AxWindowsMediaPlayer1.settings.volume > 0 AndAlso volvar = 0 Then

                    AxWindowsMediaPlayer1.settings.volume = volume

                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying AndAlso AxWindowsMediaPlayer1.settings.volume = 0 AndAlso volvar = 1 Then
                    AxWindowsMediaPlayer1.settings.volume = 0

                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying AndAlso AxWindowsMediaPlayer1.settings.volume <> 100 AndAlso volvar = 2 Then
                    ' With volvar 2, the volume is rewritten only when it differs from 100.
                    AxWindowsMediaPlayer1.settings.volume = 100
                End If
                ' playlistfiletypes and playlistfilepath pick one of the four label cases. The
                ' first case with a matching play state ends the step.
                If playlistfiletypes() = False AndAlso playlistfilepath = "" Then
                    If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused Then
                        ' Label4 shows position and length as hh:mm:ss/hh:mm:ss. TimeSpan.Hours is
                        ' the hours part within a day (0–23), so lengths of a day or more wrap.
                        ' Example: 3725.4 s shows 01:02:05, and 90000 s shows 01:00:00. Without a
                        ' playlist file, the length is read from pictureFileList at selection.
                        Label4.Text = System.TimeSpan.FromSeconds(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition).Hours.ToString.PadLeft(2, "0"c) & ":" & System.TimeSpan.FromSeconds(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition).Minutes.ToString.PadLeft(2, "0"c) & ":" & System.TimeSpan.FromSeconds(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition).Seconds.ToString.PadLeft(2, "0"c) & "/" & System.TimeSpan.FromSeconds(AxWindowsMediaPlayer1.newMedia(pictureFileList.Item(selection)).duration).Hours.ToString.PadLeft(2, "0"c) & ":" & System.TimeSpan.FromSeconds(AxWindowsMediaPlayer1.newMedia(pictureFileList.Item(selection)).duration).Minutes.ToString.PadLeft(2, "0"c) & ":" & System.TimeSpan.FromSeconds(AxWindowsMediaPlayer1.newMedia(pictureFileList.Item(selection)).duration).Seconds.ToString.PadLeft(2, "0"c) & " "
                        Exit Try
                    End If
                End If
                ' Playlist types show a zeroed counter. The first matching case ends the step, and
                ' when none matches the label is cleared.
                If playlistfiletypes() = True AndAlso playlistfilepath = "" Then
                    If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused Then
                        Label4.Text = "00:00:00" & "/" & "00:00:00" & " "
                        Exit Try
                    End If
                End If
                If playlistfiletypes() = True AndAlso playlistfilepath = "" Then
                    If AxWindowsMediaPlayer1.playState <> WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState <> WMPLib.WMPPlayState.wmppsPaused Then
                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                        Label4.Text = "00:00:00" & "/" & "00:00:00" & " "
                        Exit Try
                    End If
                End If
                ' With a playlist file, playlistfiletypes0 takes the role that playlistfiletypes
                ' has without one.
                If playlistfiletypes0() = False AndAlso playlistfilepath <> "" Then
                    If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused Then
                        ' With a playlist file, the length comes from the current media item
                        ' instead.
                        Label4.Text = System.TimeSpan.FromSeconds(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition).Hours.ToString.PadLeft(2, "0"c) & ":" & System.TimeSpan.FromSeconds(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition).Minutes.ToString.PadLeft(2, "0"c) & ":" & System.TimeSpan.FromSeconds(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition).Seconds.ToString.PadLeft(2, "0"c) & "/" & System.TimeSpan.FromSeconds(AxWindowsMediaPlayer1.currentMedia.duration).Hours.ToString.PadLeft(2, "0"c) & ":" & System.TimeSpan.FromSeconds(AxWindowsMediaPlayer1.currentMedia.duration).Minutes.ToString.PadLeft(2, "0"c) & ":" & System.TimeSpan.FromSeconds(AxWindowsMediaPlayer1.currentMedia.duration).Seconds.ToString.PadLeft(2, "0"c) & " "
                        Exit Try
                    End If
                End If
                If playlistfiletypes0() = True AndAlso playlistfilepath <> "" Then
                    If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused Then
                        Label4.Text = "00:00:00" & "/" & "00:00:00" & " "
                        Exit Try
                    End If
                End If
                If playlistfiletypes0() = True AndAlso playlistfilepath <> "" Then
                    If AxWindowsMediaPlayer1.playState <> WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState <> WMPLib.WMPPlayState.wmppsPaused Then
                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                        Label4.Text = "00:00:00" & "/" & "00:00:00" & " "
                        Exit Try
                    End If
                End If
                ' Label4 is cleared when nothing above matched, for example a plain media file
                ' whose player is stopped.
                Label4.Text = ""
            Catch
            End Try

            Try
                If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                    If AxWindowsMediaPlayer1.fullScreen = True Then
                        ' This repeats the first step's full-screen reset, here only while playing
                        ' and only when the flag is actually set.
                        AxWindowsMediaPlayer1.fullScreen = False

                    End If
                End If
            Catch
            End Try

            Try
                ' End-of-item handling on the licensed path, used when hlssource is empty and
                ' m3u8filecheck is False, with identical rules for loading state 2 and the other
                ' states. Mode 0 (repeat) rewinds and plays again within 0.05 s of the end while
                ' playing. Modes 1 and 2 advance within 0.5 s of the end: mode 1 through
                ' NextVideoRight and mode 2 through loadvideo. Example: a 120 s item repeats from
                ' 119.95 s on and advances from 119.5 s on.
                If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then
                    ' The five licence tests are joined with AndAlso in one expression instead of
                    ' nested Ifs, with the same result. An HLS source, or m3u8filecheck returning
                    ' True, skips end-of-item handling on the licensed path.
                    If hlssource = Nothing AndAlso loading <> 2 Then
                        If m3u8filecheck() = False Then
                            ' If duration is 0, the threshold is -0.05, so any position passes. A
                            ' playing item in mode 0 is then rewound and replayed on every tick.
                            If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.05 AndAlso playlistmode = 0 Then
                                ' The rewind uses pause, a seek to 0 and play, and never stop, so
                                ' the player does not pass through the stopped state.
                                AxWindowsMediaPlayer1.Ctlcontrols.pause()
                                AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                AxWindowsMediaPlayer1.Ctlcontrols.play()
                                skipvar = 0

                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition < AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.05 AndAlso playlistmode = 1 AndAlso skipvar = 1) Then
                                ' skipvar = 1 marks an advance in progress; it is cleared once the
                                ' current item is earlier than 0.05 s before its end.
                                skipvar = 0
                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition < AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.05 AndAlso playlistmode = 2 AndAlso skipvar = 1) Then
                                skipvar = 0
                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 1 AndAlso skipvar = 0 AndAlso playlistfiletypes() = False AndAlso playlistfilepath = "") Then
                                ' URL is cleared and skipvar set just before the test below, so
                                ' the advance runs in this same tick and skipvar returns to 0.
                                AxWindowsMediaPlayer1.URL = Nothing
                                ' This is the plain-file case (playlistfiletypes False, no
                                ' playlist file). The playlist-type cases further down arm Timer4
                                ' instead of clearing the URL.
                                skipvar = 1
                                If AxWindowsMediaPlayer1.URL <> Nothing OrElse skipvar <> 1 Then
                                Else
                                    NextVideoRight()
                                    ' The next item is rewound to 0 after NextVideoRight returns.
                                    ' If NextVideoRight throws, skipvar stays 1 and the Catch ends
                                    ' the step.
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If
                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 2 AndAlso skipvar = 0 AndAlso playlistfiletypes() = False AndAlso playlistfilepath = "") Then
                                AxWindowsMediaPlayer1.URL = Nothing
                                skipvar = 1
                                If AxWindowsMediaPlayer1.URL <> Nothing OrElse skipvar <> 1 Then
                                Else
                                    ' Mode 2 uses loadvideo in place of NextVideoRight, with the
                                    ' same rewind and skipvar reset after it.
                                    loadvideo()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If
                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 1 AndAlso skipvar = 0 AndAlso playlistfiletypes0() = False AndAlso playlistfilepath <> "") Then
                                AxWindowsMediaPlayer1.URL = Nothing
                                skipvar = 1
                                If AxWindowsMediaPlayer1.URL <> Nothing OrElse skipvar <> 1 Then
                                Else
                                    NextVideoRight()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If
                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 2 AndAlso skipvar = 0 AndAlso playlistfiletypes0() = False AndAlso playlistfilepath <> "") Then
                                AxWindowsMediaPlayer1.URL = Nothing
                                skipvar = 1
                                If AxWindowsMediaPlayer1.URL <> Nothing OrElse skipvar <> 1 Then
                                Else
                                    loadvideo()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If
                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 1 AndAlso playlistfiletypes() = True AndAlso playlistfilepath = "") Then

                                ' Playlist-type items arm Timer4 with Timer2's interval near their
                                ' end; they advance here only if skipvar is already 1.
                                Timer4.Interval = Timer2.Interval
                                Timer4.Enabled = True
                                ' Within this method, skipvar is set to 1 only just before an
                                ' immediate advance. These branches therefore advance only on a
                                ' tick that starts with skipvar = 1.
                                If skipvar <> 1 Then
                                Else
                                    NextVideoRight()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If

                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 2 AndAlso playlistfiletypes() = True AndAlso playlistfilepath = "") Then

                                Timer4.Interval = Timer2.Interval
                                Timer4.Enabled = True
                                If skipvar <> 1 Then
                                Else
                                    loadvideo()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If

                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 1 AndAlso playlistfiletypes0() = True AndAlso playlistfilepath <> "") Then

                                Timer4.Interval = Timer2.Interval
                                Timer4.Enabled = True
                                If skipvar <> 1 Then
                                Else
                                    NextVideoRight()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If

                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 2 AndAlso playlistfiletypes0() = True AndAlso playlistfilepath <> "") Then

                                Timer4.Interval = Timer2.Interval
                                Timer4.Enabled = True
                                If skipvar <> 1 Then
                                Else
                                    loadvideo()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If

                            ElseIf PictureBox1.Visible = True AndAlso PictureBox1.ImageLocation <> Nothing AndAlso playlistmode = 1 AndAlso playlistfiletypes() = True AndAlso playlistfilepath = "" Then

                                ' Pictures in a playlist arm Timer4 whenever one is loaded, with
                                ' no end-time test.
                                Timer4.Interval = Timer2.Interval
                                Timer4.Enabled = True
                                If skipvar <> 1 Then
                                Else
                                    NextVideoRight()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If

                            ElseIf PictureBox1.Visible = True AndAlso PictureBox1.ImageLocation <> Nothing AndAlso playlistmode = 2 AndAlso playlistfiletypes() = True AndAlso playlistfilepath = "" Then

                                Timer4.Interval = Timer2.Interval
                                Timer4.Enabled = True
                                If skipvar <> 1 Then
                                Else
                                    loadvideo()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If

                            ElseIf PictureBox1.Visible = True AndAlso PictureBox1.ImageLocation <> Nothing AndAlso playlistmode = 1 AndAlso playlistfiletypes0() = True AndAlso playlistfilepath <> "" Then

                                Timer4.Interval = Timer2.Interval
                                Timer4.Enabled = True
                                If skipvar <> 1 Then
                                Else
                                    NextVideoRight()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If

                            ElseIf PictureBox1.Visible = True AndAlso PictureBox1.ImageLocation <> Nothing AndAlso playlistmode = 2 AndAlso playlistfiletypes0() = True AndAlso playlistfilepath <> "" Then

                                Timer4.Interval = Timer2.Interval
                                Timer4.Enabled = True
                                If skipvar <> 1 Then
                                Else
                                    loadvideo()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If

                            Else
                                ' Anything else, including a video still far from its end, stops
                                ' Timer4 and clears skipvar, which can undo the Timer4 arming done
                                ' earlier in the same tick.
                                Timer4.Enabled = False
                                skipvar = 0
                            End If
                        End If
                    ElseIf hlssource = Nothing AndAlso loading = 2 Then
                        If m3u8filecheck() = False Then

                            If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.05 AndAlso playlistmode = 0 Then
                                AxWindowsMediaPlayer1.Ctlcontrols.pause()
                                AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                AxWindowsMediaPlayer1.Ctlcontrols.play()
                                skipvar = 0

                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition < AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.05 AndAlso playlistmode = 1 AndAlso skipvar = 1) Then
                                skipvar = 0
                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition < AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.05 AndAlso playlistmode = 2 AndAlso skipvar = 1) Then
                                skipvar = 0
                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 1 AndAlso skipvar = 0 AndAlso playlistfiletypes() = False AndAlso playlistfilepath = "") Then
                                AxWindowsMediaPlayer1.URL = Nothing
                                skipvar = 1
                                If AxWindowsMediaPlayer1.URL <> Nothing OrElse skipvar <> 1 Then
                                Else
                                    NextVideoRight()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If
                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 2 AndAlso skipvar = 0 AndAlso playlistfiletypes() = False AndAlso playlistfilepath = "") Then
                                AxWindowsMediaPlayer1.URL = Nothing
                                skipvar = 1
                                If AxWindowsMediaPlayer1.URL <> Nothing OrElse skipvar <> 1 Then
                                Else
                                    loadvideo()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If
                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 1 AndAlso skipvar = 0 AndAlso playlistfiletypes0() = False AndAlso playlistfilepath <> "") Then
                                AxWindowsMediaPlayer1.URL = Nothing
                                skipvar = 1
                                If AxWindowsMediaPlayer1.URL <> Nothing OrElse skipvar <> 1 Then
                                Else
                                    NextVideoRight()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If
                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 2 AndAlso skipvar = 0 AndAlso playlistfiletypes0() = False AndAlso playlistfilepath <> "") Then
                                AxWindowsMediaPlayer1.URL = Nothing
                                skipvar = 1
                                If AxWindowsMediaPlayer1.URL <> Nothing OrElse skipvar <> 1 Then
                                Else
                                    loadvideo()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If
                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 1 AndAlso playlistfiletypes() = True AndAlso playlistfilepath = "") Then

                                Timer4.Interval = Timer2.Interval
                                Timer4.Enabled = True
                                If skipvar <> 1 Then
                                Else
                                    NextVideoRight()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If

                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 2 AndAlso playlistfiletypes() = True AndAlso playlistfilepath = "") Then

                                Timer4.Interval = Timer2.Interval
                                Timer4.Enabled = True
                                If skipvar <> 1 Then
                                Else
                                    loadvideo()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If

                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 1 AndAlso playlistfiletypes0() = True AndAlso playlistfilepath <> "") Then

                                Timer4.Interval = Timer2.Interval
                                Timer4.Enabled = True
                                If skipvar <> 1 Then
                                Else
                                    NextVideoRight()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If

                            ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 2 AndAlso playlistfiletypes0() = True AndAlso playlistfilepath <> "") Then

                                Timer4.Interval = Timer2.Interval
                                Timer4.Enabled = True
                                If skipvar <> 1 Then
                                Else
                                    loadvideo()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If

                            ElseIf PictureBox1.Visible = True AndAlso PictureBox1.ImageLocation <> Nothing AndAlso playlistmode = 1 AndAlso playlistfiletypes() = True AndAlso playlistfilepath = "" Then

                                Timer4.Interval = Timer2.Interval
                                Timer4.Enabled = True
                                If skipvar <> 1 Then
                                Else
                                    NextVideoRight()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If

                            ElseIf PictureBox1.Visible = True AndAlso PictureBox1.ImageLocation <> Nothing AndAlso playlistmode = 2 AndAlso playlistfiletypes() = True AndAlso playlistfilepath = "" Then

                                Timer4.Interval = Timer2.Interval
                                Timer4.Enabled = True
                                If skipvar <> 1 Then
                                Else
                                    loadvideo()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If

                            ElseIf PictureBox1.Visible = True AndAlso PictureBox1.ImageLocation <> Nothing AndAlso playlistmode = 1 AndAlso playlistfiletypes0() = True AndAlso playlistfilepath <> "" Then

                                Timer4.Interval = Timer2.Interval
                                Timer4.Enabled = True
                                If skipvar <> 1 Then
                                Else
                                    NextVideoRight()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If

                            ElseIf PictureBox1.Visible = True AndAlso PictureBox1.ImageLocation <> Nothing AndAlso playlistmode = 2 AndAlso playlistfiletypes0() = True AndAlso playlistfilepath <> "" Then

                                Timer4.Interval = Timer2.Interval
                                Timer4.Enabled = True
                                If skipvar <> 1 Then
                                Else
                                    loadvideo()
                                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                    skipvar = 0
                                End If

                            Else
                                Timer4.Enabled = False
                                skipvar = 0
                            End If
                        End If
                    End If
                Else
                    ' Without the licence, the same end-of-item rules apply with no hlssource,
                    ' loading-state or m3u8filecheck tests.
                    If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.05 AndAlso playlistmode = 0 Then
                        ' Without the licence, an HLS source or an m3u8 file is handled by these
                        ' same rules, since none of those tests are made here.
                        AxWindowsMediaPlayer1.Ctlcontrols.pause()
                        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        skipvar = 0

                    ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition < AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.05 AndAlso playlistmode = 1 AndAlso skipvar = 1) Then
                        skipvar = 0
                    ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition < AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.05 AndAlso playlistmode = 2 AndAlso skipvar = 1) Then
                        skipvar = 0
                    ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 1 AndAlso skipvar = 0 AndAlso playlistfiletypes() = False AndAlso playlistfilepath = "") Then
                        AxWindowsMediaPlayer1.URL = Nothing
                        skipvar = 1
                        If AxWindowsMediaPlayer1.URL <> Nothing OrElse skipvar <> 1 Then
                        Else
                            NextVideoRight()
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                            skipvar = 0
                        End If
                    ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 2 AndAlso skipvar = 0 AndAlso playlistfiletypes() = False AndAlso playlistfilepath = "") Then
                        AxWindowsMediaPlayer1.URL = Nothing
                        skipvar = 1
                        If AxWindowsMediaPlayer1.URL <> Nothing OrElse skipvar <> 1 Then
                        Else
                            loadvideo()
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                            skipvar = 0
                        End If
                    ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 1 AndAlso skipvar = 0 AndAlso playlistfiletypes0() = False AndAlso playlistfilepath <> "") Then
                        AxWindowsMediaPlayer1.URL = Nothing
                        skipvar = 1
                        If AxWindowsMediaPlayer1.URL <> Nothing OrElse skipvar <> 1 Then
                        Else
                            NextVideoRight()
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                            skipvar = 0
                        End If
                    ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 2 AndAlso skipvar = 0 AndAlso playlistfiletypes0() = False AndAlso playlistfilepath <> "") Then
                        AxWindowsMediaPlayer1.URL = Nothing
                        skipvar = 1
                        If AxWindowsMediaPlayer1.URL <> Nothing OrElse skipvar <> 1 Then
                        Else
                            loadvideo()
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                            skipvar = 0
                        End If
                    ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 1 AndAlso playlistfiletypes() = True AndAlso playlistfilepath = "") Then

                        Timer4.Interval = Timer2.Interval
                        Timer4.Enabled = True
                        If skipvar <> 1 Then
                        Else
                            NextVideoRight()
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                            skipvar = 0
                        End If

                    ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 2 AndAlso playlistfiletypes() = True AndAlso playlistfilepath = "") Then

                        Timer4.Interval = Timer2.Interval
                        Timer4.Enabled = True
                        If skipvar <> 1 Then
                        Else
                            loadvideo()
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                            skipvar = 0
                        End If

                    ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 1 AndAlso playlistfiletypes0() = True AndAlso playlistfilepath <> "") Then

                        Timer4.Interval = Timer2.Interval
                        Timer4.Enabled = True
                        If skipvar <> 1 Then
                        Else
                            NextVideoRight()
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                            skipvar = 0
                        End If

                    ElseIf ((AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) AndAlso AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= AxWindowsMediaPlayer1.Ctlcontrols.currentItem.duration - 0.5 AndAlso playlistmode = 2 AndAlso playlistfiletypes0() = True AndAlso playlistfilepath <> "") Then

                        Timer4.Interval = Timer2.Interval
                        Timer4.Enabled = True
                        If skipvar <> 1 Then
                        Else
                            loadvideo()
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                            skipvar = 0
                        End If

                    ElseIf PictureBox1.Visible = True AndAlso PictureBox1.ImageLocation <> Nothing AndAlso playlistmode = 1 AndAlso playlistfiletypes() = True AndAlso playlistfilepath = "" Then

                        Timer4.Interval = Timer2.Interval
                        Timer4.Enabled = True
                        If skipvar <> 1 Then
                        Else
                            NextVideoRight()
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                            skipvar = 0
                        End If

                    ElseIf PictureBox1.Visible = True AndAlso PictureBox1.ImageLocation <> Nothing AndAlso playlistmode = 2 AndAlso playlistfiletypes() = True AndAlso playlistfilepath = "" Then

                        Timer4.Interval = Timer2.Interval
                        Timer4.Enabled = True
                        If skipvar <> 1 Then
                        Else
                            loadvideo()
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                            skipvar = 0
                        End If

                    ElseIf PictureBox1.Visible = True AndAlso PictureBox1.ImageLocation <> Nothing AndAlso playlistmode = 1 AndAlso playlistfiletypes0() = True AndAlso playlistfilepath <> "" Then

                        Timer4.Interval = Timer2.Interval
                        Timer4.Enabled = True
                        If skipvar <> 1 Then
                        Else
                            NextVideoRight()
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                            skipvar = 0
                        End If

                    ElseIf PictureBox1.Visible = True AndAlso PictureBox1.ImageLocation <> Nothing AndAlso playlistmode = 2 AndAlso playlistfiletypes0() = True AndAlso playlistfilepath <> "" Then

                        Timer4.Interval = Timer2.Interval
                        Timer4.Enabled = True
                        If skipvar <> 1 Then
                        Else
                            loadvideo()
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                            skipvar = 0
                        End If

                    Else
                        Timer4.Enabled = False
                        skipvar = 0
                    End If
                End If
            Catch
            End Try

            ' The seconds items reflect Timer2's interval while Panel1 has focus: item n is
            ' checked for (n + 1) x 500 ms, from 500 ms (item 0) to 5000 ms (item 9). Any other
            ' interval leaves all ten unchecked, and without panel focus they are left as they
            ' are.
            If Panel1.Focused AndAlso Timer2.Interval = 500 Then
                ' This block is outside any Try, and each pair of tests is independent. A listed
                ' interval checks exactly one item: 2500 ms checks item 4 and unchecks the other
                ' nine.
                SecToolStripMenuItem0.Checked = True
            ElseIf Panel1.Focused AndAlso Timer2.Interval <> 500 Then
                SecToolStripMenuItem0.Checked = False
            End If
            If Panel1.Focused AndAlso Timer2.Interval = 1000 Then
                SecToolStripMenuItem1.Checked = True
            ElseIf Panel1.Focused AndAlso Timer2.Interval <> 1000 Then
                SecToolStripMenuItem1.Checked = False
            End If
            If Panel1.Focused AndAlso Timer2.Interval = 1500 Then
                SecToolStripMenuItem2.Checked = True
            ElseIf Panel1.Focused AndAlso Timer2.Interval <> 1500 Then
                SecToolStripMenuItem2.Checked = False
            End If
            If Panel1.Focused AndAlso Timer2.Interval = 2000 Then
                SecToolStripMenuItem3.Checked = True
            ElseIf Panel1.Focused AndAlso Timer2.Interval <> 2000 Then
                SecToolStripMenuItem3.Checked = False
            End If
            If Panel1.Focused AndAlso Timer2.Interval = 2500 Then
                SecToolStripMenuItem4.Checked = True
            ElseIf Panel1.Focused AndAlso Timer2.Interval <> 2500 Then
                SecToolStripMenuItem4.Checked = False
            End If
            If Panel1.Focused AndAlso Timer2.Interval = 3000 Then
                SecToolStripMenuItem5.Checked = True
            ElseIf Panel1.Focused AndAlso Timer2.Interval <> 3000 Then
                SecToolStripMenuItem5.Checked = False
            End If
            If Panel1.Focused AndAlso Timer2.Interval = 3500 Then
                SecToolStripMenuItem6.Checked = True
            ElseIf Panel1.Focused AndAlso Timer2.Interval <> 3500 Then
                SecToolStripMenuItem6.Checked = False
            End If
            If Panel1.Focused AndAlso Timer2.Interval = 4000 Then
                SecToolStripMenuItem7.Checked = True
            ElseIf Panel1.Focused AndAlso Timer2.Interval <> 4000 Then
                SecToolStripMenuItem7.Checked = False
            End If
            If Panel1.Focused AndAlso Timer2.Interval = 4500 Then
                SecToolStripMenuItem8.Checked = True
            ElseIf Panel1.Focused AndAlso Timer2.Interval <> 4500 Then
                SecToolStripMenuItem8.Checked = False
            End If
            If Panel1.Focused AndAlso Timer2.Interval = 5000 Then
                SecToolStripMenuItem9.Checked = True
            ElseIf Panel1.Focused AndAlso Timer2.Interval <> 5000 Then
                SecToolStripMenuItem9.Checked = False
            End If

            Try
                ' uimode 0 hides the player's built-in controls ("none"); any other value shows
                ' the full set.
                If uimode = 0 Then
                    ' uiMode takes the player's own string values, and "none" and "full" are the
                    ' only two set here.
                    AxWindowsMediaPlayer1.uiMode = "none"

                Else
                    AxWindowsMediaPlayer1.uiMode = "full"

                End If
            Catch
            End Try
            Try
                ' With the full player UI and media playing or paused, or a picture showing,
                ' Label1 is set to 36 px high.
                If AxWindowsMediaPlayer1.uiMode = "full" Then
                    If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused OrElse PictureBox1.Visible = True Then
                        ' Label1's height is set only in the full UI mode. Nothing in this method
                        ' sets it back when the mode changes.
                        Label1.Height = 36
                    End If
                End If
            Catch
            End Try
        End If
    End Sub

End Class
