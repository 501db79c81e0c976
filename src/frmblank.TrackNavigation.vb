' Moves a player form through its media: stepping forward or back, picking the next item by order
' or at random, and changing the slide delay; it also holds the browser menu handlers. When
' playlistfilepath is empty the code works on pictureFileList and pictureFileList2 through the
' shared indexes selection, selection2, rn000 and rn0000; otherwise it drives the media player's
' current playlist. Each track change ends with loadsettings and then sets BackColor: a random
' color when cv equals 1, otherwise black. Before many actions, a loop over frmmp4tube's MDI
' children enables only the child whose Panel1 has focus. Browser handlers pick wb2c or
' webbrowser1control by webviewinstalled.
Imports System.IO
Imports System.Threading
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Partial Public Class frmblank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Steps one item forward. In list mode it stops the player, clears the URL and picture, and
    ''' advances selection with wraparound: with 3 files, selection 2 becomes 3, which equals Count,
    ''' so it resets to 0. In playlist mode only the second Try block acts.
    ''' </summary>
    Public Sub NextVideoRight()
        Try
            If playlistfilepath = "" Then
                playvar = 0
                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                AxWindowsMediaPlayer1.URL = Nothing
                PictureBox1.ImageLocation = Nothing
                ' An empty list leaves selection untouched, but the focus loop and loadsettings
                ' still run.
                If pictureFileList.Count <> 0 Then
                    l1 = selection
                    If l1 = -1 Then
                        l1 = selection
                    End If
                    l1 += 1
                    If l1 = pictureFileList.Count Then
                        l1 = 0
                    End If
                    selection = l1
                End If
                Try
                    ' Each MDI child, this form included, is enabled only if its Panel1 has focus.
                    ' A child that is not a frmblank makes the For Each cast throw; the empty
                    ' Catch then leaves the remaining children as they were.
                    For Each f As frmblank In frmmp4tube.MdiChildren
                        If Not f.Panel1.Focused Then
                            f.Enabled = False
                        Else
                            f.Enabled = True
                        End If
                    Next
                Catch
                End Try
                Label1.Height = 40
                loadsettings()
            End If
        Catch
            ' If anything in list mode throws, the fallback is a fresh pick through loadvideo,
            ' provided the list is not empty.
            If pictureFileList.Count <> 0 Then
                loadvideo()
            End If
        End Try
        ' This block is separate from the list-mode block, so a failure there does not stop it.
        ' The playlistfilepath test makes sure only one of the two does any work.
        Try
            If playlistfilepath <> "" Then
                For Each f As frmblank In frmmp4tube.MdiChildren
                    If Not f.Panel1.Focused Then
                        f.Enabled = False
                    Else
                        f.Enabled = True
                    End If
                Next
                ' Moves to the next playlist entry while playlistitemnumber is at most count - 1.
                ' Otherwise it wraps to entry 0. With 5 entries, playlistitemnumber 4 calls next()
                ' and 5 plays entry 0.
                If playlistitemnumber <= AxWindowsMediaPlayer1.currentPlaylist.count - 1 Then
                    AxWindowsMediaPlayer1.Ctlcontrols.next()
                Else
                    AxWindowsMediaPlayer1.Ctlcontrols.playItem(AxWindowsMediaPlayer1.currentPlaylist(0))
                End If
                loadsettings()
            End If
        Catch
        End Try
        ' Random.Next(0, 256) excludes 256, so each channel falls in 0..255 and the color is
        ' always valid.
        If cv = 1 Then
            BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        Else
            BackColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Mirror of NextVideoRight that steps backwards. To wrap, the index is first raised to Count
    ''' and then decremented: with 3 files, selection 0 becomes 3 and then 2.
    ''' </summary>
    Public Sub NextVideoLeft()
        Try
            If playlistfilepath = "" Then
                playvar = 0
                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                AxWindowsMediaPlayer1.URL = Nothing
                PictureBox1.ImageLocation = Nothing
                If pictureFileList.Count <> 0 Then
                    l1 = selection
                    If l1 = -1 Then
                        l1 = selection
                    End If
                    If l1 = 0 Then
                        l1 = pictureFileList.Count
                    End If
                    l1 -= 1
                    selection = l1
                End If
                Try
                    For Each f As frmblank In frmmp4tube.MdiChildren
                        If Not f.Panel1.Focused Then
                            f.Enabled = False
                        Else
                            f.Enabled = True
                        End If
                    Next
                Catch
                End Try
                Label1.Height = 40
                loadsettings()
            End If
        Catch
            ' Same fallback as in NextVideoRight: a failure in list mode triggers loadvideo when
            ' files exist.
            If pictureFileList.Count <> 0 Then
                loadvideo()
            End If
        End Try
        Try
            If playlistfilepath <> "" Then
                For Each f As frmblank In frmmp4tube.MdiChildren
                    If Not f.Panel1.Focused Then
                        f.Enabled = False
                    Else
                        f.Enabled = True
                    End If
                Next
                ' Goes to the previous entry only while playlistitemnumber is above 1. Otherwise
                ' it jumps to the last entry: with 5 entries, playlistitemnumber 1 plays entry
                ' index 4.
                If playlistitemnumber > 1 Then
                    AxWindowsMediaPlayer1.Ctlcontrols.previous()
                Else
                    AxWindowsMediaPlayer1.Ctlcontrols.playItem(AxWindowsMediaPlayer1.currentPlaylist(AxWindowsMediaPlayer1.currentPlaylist.count - 1))
                End If
                loadsettings()
            End If
        Catch
        End Try
        If cv = 1 Then
            BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        Else
            BackColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Picks the item after the current one using playorder. In list mode it sorts the list and
    ''' then moves both selection and selection2. In playlist mode it plays a uniformly random
    ''' entry.
    ''' </summary>
    Public Sub loadvideo()
        Try
            If playlistfilepath = "" Then
                playvar = 0
                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                AxWindowsMediaPlayer1.URL = Nothing
                PictureBox1.ImageLocation = Nothing
                ' The sort is in place on every call, so selection always indexes the sorted
                ' order, not insertion order.
                pictureFileList.Sort()
                ' pictureFileList2 is filled only while empty. After that, files added to
                ' pictureFileList do not reach pictureFileList2 through this method.
                If pictureFileList2.Count = 0 Then
                    For counter As Integer = 0 To pictureFileList.Count - 1
                        pictureFileList2.Add(pictureFileList.Item(counter))
                    Next
                End If
                randomizeselection()
                randomizeselection2()
                Label1.Height = 40
                loadsettings()
            Else
                Try
                    ' Next(1, count + 1) gives 1..count, and subtracting 1 turns it into a valid
                    ' 0-based index. Any player exception is swallowed here, so the background
                    ' still updates below.
                    Dim result As Integer = rn3.Next(1, AxWindowsMediaPlayer1.currentPlaylist.count + 1)
                    AxWindowsMediaPlayer1.Ctlcontrols.playItem(AxWindowsMediaPlayer1.currentPlaylist(result - 1))
                    loadsettings()
                Catch
                End Try
            End If
        Catch
        End Try
        If cv = 1 Then
            BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        Else
            BackColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Same as loadvideo except that it calls randomizeselection0 and randomizeselection00. Those
    ''' ignore playorder and follow only h1 and p1.
    ''' </summary>
    Public Sub loadvideorandom()
        Try
            If playlistfilepath = "" Then
                playvar = 0
                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                AxWindowsMediaPlayer1.URL = Nothing
                PictureBox1.ImageLocation = Nothing
                pictureFileList.Sort()
                If pictureFileList2.Count = 0 Then
                    For counter As Integer = 0 To pictureFileList.Count - 1
                        pictureFileList2.Add(pictureFileList.Item(counter))
                    Next
                End If
                randomizeselection0()
                randomizeselection00()
                Label1.Height = 40
                loadsettings()
            Else
                Try
                    Dim result As Integer = rn3.Next(1, AxWindowsMediaPlayer1.currentPlaylist.count + 1)
                    AxWindowsMediaPlayer1.Ctlcontrols.playItem(AxWindowsMediaPlayer1.currentPlaylist(result - 1))
                    loadsettings()
                Catch
                End Try
            End If
        Catch
        End Try
        If cv = 1 Then
            BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        Else
            BackColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Two-step dialog for the selection order. Yes in the first box applies the choice to every
    ''' MDI child; No applies it to this form only; Cancel changes nothing. In the second box Yes
    ''' sets playorder 1, No sets 2 and Cancel sets 0. The menu caption is rewritten to match, so
    ''' the caption and playorder stay in step.
    ''' </summary>
    Private Sub changeplayorder()
        Dim result As MsgBoxResult = MsgBox("Change the selection order for every player?", vbYesNoCancel, " ")
        Select Case result
            Case MsgBoxResult.Yes
                Dim result2 As MsgBoxResult = MsgBox("Please choose the global selection order to use." & vbCrLf & "Yes: Forward" & vbCrLf & "No: Reverse" & vbCrLf & "Cancel: Random", vbYesNoCancel, " ")
                Select Case result2
                    Case MsgBoxResult.Yes
                        ' The For Each casts each MDI child to frmblank, and no Try surrounds it
                        ' here, so a child of another type would raise an exception out of this
                        ' method.
                        For Each f As frmblank In frmmp4tube.MdiChildren
                            f.playorder = 1
                            f.playorderToolStripMenuItem14.Text = "selection order [forward] (/)"
                        Next
                    Case MsgBoxResult.No
                        For Each f As frmblank In frmmp4tube.MdiChildren
                            f.playorder = 2
                            f.playorderToolStripMenuItem14.Text = "selection order [reverse] (/)"
                        Next
                    Case MsgBoxResult.Cancel
                        For Each f As frmblank In frmmp4tube.MdiChildren
                            f.playorder = 0
                            f.playorderToolStripMenuItem14.Text = "selection order [random] (/)"
                        Next
                End Select
            Case MsgBoxResult.No
                Dim result2 As MsgBoxResult = MsgBox("Please choose the individual selection order to use." & vbCrLf & "Yes: Forward" & vbCrLf & "No: Reverse" & vbCrLf & "Cancel: Random", vbYesNoCancel, " ")
                Select Case result2
                    Case MsgBoxResult.Yes
                        playorder = 1
                        playorderToolStripMenuItem14.Text = "selection order [forward] (/)"
                    Case MsgBoxResult.No
                        playorder = 2
                        playorderToolStripMenuItem14.Text = "selection order [reverse] (/)"
                    Case MsgBoxResult.Cancel
                        playorder = 0
                        playorderToolStripMenuItem14.Text = "selection order [random] (/)"
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Moves rn000 and derives selection from it. This runs only when the list has items and rn000
    ''' is not -1. When h1 is 0, l1 is reset to -1 and p1 picks the move: 0 random, 1 forward, 2
    ''' backward, each with wraparound. When h1 is not 0, rn000 stays put and selection is simply
    ''' recomputed.
    ''' </summary>
    Private Sub randomizeselection0()
        Try
            If pictureFileList.Count <> 0 AndAlso rn000 <> -1 Then
                If h1 = 0 Then
                    l1 = -1
                    If p1 = 0 Then
                        ' Next(0, Count) excludes Count, so the result is always a valid index.
                        rn000 = rn1.Next(0, pictureFileList.Count)
                    ElseIf p1 = 1 Then
                        rn000 += 1
                        ' Forward wrap: with 4 files, rn000 3 becomes 4, which equals Count, so it
                        ' resets to 0.
                        If rn000 = pictureFileList.Count Then
                            rn000 = 0
                        End If
                    ElseIf p1 = 2 Then
                        ' Backward wrap: rn000 0 is raised to Count before the decrement, so it
                        ' lands on Count - 1.
                        If rn000 = 0 Then
                            rn000 = pictureFileList.Count
                        End If
                        rn000 -= 1
                    End If
                End If
                ' IndexOf returns the first match, so duplicate paths collapse. For the list {a,
                ' b, a} with rn000 at 2, selection becomes 0. If rn000 is out of range the indexer
                ' throws, and the Catch leaves selection unchanged.
                selection = pictureFileList.IndexOf(pictureFileList(rn000))
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Same algorithm as randomizeselection0, applied to pictureFileList2 with rn0000, rn4 and
    ''' selection2. It shares h1 and p1, so both lists move in the same direction on each call.
    ''' </summary>
    Private Sub randomizeselection00()
        Try
            If pictureFileList2.Count <> 0 AndAlso rn0000 <> -1 Then
                If h1 = 0 Then
                    l1 = -1
                    If p1 = 0 Then
                        rn0000 = rn4.Next(0, pictureFileList2.Count)
                    ElseIf p1 = 1 Then
                        rn0000 += 1
                        If rn0000 = pictureFileList2.Count Then
                            rn0000 = 0
                        End If
                    ElseIf p1 = 2 Then
                        If rn0000 = 0 Then
                            rn0000 = pictureFileList2.Count
                        End If
                        rn0000 -= 1
                    End If
                End If
                selection2 = pictureFileList2.IndexOf(pictureFileList2(rn0000))
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The playorder-aware version. Playorder 0 uses the h1/p1 logic on rn000. Playorder 1 and 2
    ''' move selection directly, by +1 and -1, and leave rn000 alone. Switching back to 0 therefore
    ''' resumes from the old rn000.
    ''' </summary>
    Private Sub randomizeselection()
        Try
            If playorder = 0 Then
                If pictureFileList.Count <> 0 AndAlso rn000 <> -1 Then
                    If h1 = 0 Then
                        l1 = -1
                        If p1 = 0 Then
                            rn000 = rn1.Next(0, pictureFileList.Count)
                        ElseIf p1 = 1 Then
                            rn000 += 1
                            If rn000 = pictureFileList.Count Then
                                rn000 = 0
                            End If
                        ElseIf p1 = 2 Then
                            If rn000 = 0 Then
                                rn000 = pictureFileList.Count
                            End If
                            rn000 -= 1
                        End If
                    End If
                    selection = pictureFileList.IndexOf(pictureFileList(rn000))
                End If
            ElseIf playorder = 1 Then
                ' With 3 files, selection 2 becomes 3, which exceeds Count - 1, so it wraps to 0.
                selection += 1
                If selection > pictureFileList.Count - 1 Then
                    selection = 0
                End If
            ElseIf playorder = 2 Then
                ' Wraps from -1 to Count - 1. On an empty list that is -1 again, so selection
                ' stays -1.
                selection -= 1
                If selection < 0 Then
                    selection = pictureFileList.Count - 1
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of randomizeselection for pictureFileList2. It uses rn0000 and rn4 and writes
    ''' selection2, so the second list keeps its own position under the same playorder.
    ''' </summary>
    Private Sub randomizeselection2()
        Try
            If playorder = 0 Then
                If pictureFileList2.Count <> 0 AndAlso rn0000 <> -1 Then
                    If h1 = 0 Then
                        l1 = -1
                        If p1 = 0 Then
                            rn0000 = rn4.Next(0, pictureFileList2.Count)
                        ElseIf p1 = 1 Then
                            rn0000 += 1
                            If rn0000 = pictureFileList2.Count Then
                                rn0000 = 0
                            End If
                        ElseIf p1 = 2 Then
                            If rn0000 = 0 Then
                                rn0000 = pictureFileList2.Count
                            End If
                            rn0000 -= 1
                        End If
                    End If
                    selection2 = pictureFileList2.IndexOf(pictureFileList2(rn0000))
                End If
            ElseIf playorder = 1 Then
                selection2 += 1
                If selection2 > pictureFileList2.Count - 1 Then
                    selection2 = 0
                End If
            ElseIf playorder = 2 Then
                selection2 -= 1
                If selection2 < 0 Then
                    selection2 = pictureFileList2.Count - 1
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub OpenHereToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenHereToolStripMenuItem.Click
        openinplayer()
    End Sub

    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        openinplayer2()
    End Sub

    ''' <summary>
    ''' Only when the active browser control is hidden and loading equals 7 does this form set
    ''' tempvar to 1 and call its own shiftbrowser. In every other case the request goes to
    ''' frmmp4tube.openbrowser. The control checked is wb2c if webviewinstalled is True, otherwise
    ''' webbrowser1control.
    ''' </summary>
    Private Sub openHLSstreamerToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles openHLSstreamerToolStripMenuItem10.Click
        If webviewinstalled = True Then
            If wb2c.Visible = True Then
                frmmp4tube.openbrowser()
            Else
                If loading = 7 AndAlso wb2c.Visible = False Then
                    tempvar = 1
                    shiftbrowser()
                Else
                    frmmp4tube.openbrowser()
                End If
            End If
        Else
            If webbrowser1control.Visible = True Then
                frmmp4tube.openbrowser()
            Else
                If loading = 7 AndAlso webbrowser1control.Visible = False Then
                    tempvar = 1
                    shiftbrowser()
                Else
                    frmmp4tube.openbrowser()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raises Timer2's interval by 500 ms along the ladder from 500 to 5000. For example, 1500
    ''' becomes 2000. At 5000, or at any value off the ladder, the interval is left unchanged.
    ''' </summary>
    Public Sub increasedelay()
        Try
            For Each f As frmblank In frmmp4tube.MdiChildren
                If Not f.Panel1.Focused Then
                    f.Enabled = False
                Else
                    f.Enabled = True
                End If
            Next
        Catch
        End Try
        If Timer2.Interval = 500 Then
            Timer2.Interval = 1000
        ElseIf Timer2.Interval = 1000 Then
            Timer2.Interval = 1500
        ElseIf Timer2.Interval = 1500 Then
            Timer2.Interval = 2000
        ElseIf Timer2.Interval = 2000 Then
            Timer2.Interval = 2500
        ElseIf Timer2.Interval = 2500 Then
            Timer2.Interval = 3000
        ElseIf Timer2.Interval = 3000 Then
            Timer2.Interval = 3500
        ElseIf Timer2.Interval = 3500 Then
            Timer2.Interval = 4000
        ElseIf Timer2.Interval = 4000 Then
            Timer2.Interval = 4500
        ElseIf Timer2.Interval = 4500 Then
            Timer2.Interval = 5000
        End If
    End Sub

    ''' <summary>
    ''' Lowers Timer2's interval by 500 ms along the same ladder, with a floor of 500. For example,
    ''' 2000 becomes 1500, and any value off the ladder stays as it is.
    ''' </summary>
    Public Sub decreasedelay()
        Try
            For Each f As frmblank In frmmp4tube.MdiChildren
                If Not f.Panel1.Focused Then
                    f.Enabled = False
                Else
                    f.Enabled = True
                End If
            Next
        Catch
        End Try
        If Timer2.Interval = 5000 Then
            Timer2.Interval = 4500
        ElseIf Timer2.Interval = 4500 Then
            Timer2.Interval = 4000
        ElseIf Timer2.Interval = 4000 Then
            Timer2.Interval = 3500
        ElseIf Timer2.Interval = 3500 Then
            Timer2.Interval = 3000
        ElseIf Timer2.Interval = 3000 Then
            Timer2.Interval = 2500
        ElseIf Timer2.Interval = 2500 Then
            Timer2.Interval = 2000
        ElseIf Timer2.Interval = 2000 Then
            Timer2.Interval = 1500
        ElseIf Timer2.Interval = 1500 Then
            Timer2.Interval = 1000
        ElseIf Timer2.Interval = 1000 Then
            Timer2.Interval = 500
        End If
    End Sub

    Private Sub GoBackToPlayerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GoBackToPlayerToolStripMenuItem.Click
        hidegrid()
    End Sub

    ''' <summary>
    ''' Goes back one page and then clears importanturl and html, resets workinglink to
    ''' ".com/watch?v=" and sets pgvar to 0. The reset happens only when a navigation actually
    ''' occurs. Both legacy paths do the same steps, so webbrowser1control goes back whenever
    ''' CanGoBack is True.
    ''' </summary>
    Private Sub GoBackToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GoBackToolStripMenuItem.Click
        Try
            If webviewinstalled = True Then
                If wb2c.CanGoBack = True Then
                    wb2c.GoBack()
                    importanturl = Nothing
                    workinglink = ".com/watch?v="
                    pgvar = 0
                    html = Nothing
                End If
            Else
                If pgvar = 1 AndAlso titleurl = "Player Loaded" AndAlso webbrowser1control.CanGoBack = True AndAlso tempurl.Contains("youtube") AndAlso Not tempurl.Contains("watch") Then
                    webbrowser1control.GoBack()
                    importanturl = Nothing
                    workinglink = ".com/watch?v="
                    pgvar = 0
                    html = Nothing
                Else
                    If webbrowser1control.CanGoBack = True Then
                        webbrowser1control.GoBack()
                        importanturl = Nothing
                        workinglink = ".com/watch?v="
                        pgvar = 0
                        html = Nothing
                    End If
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Forward navigation with the same state reset as going back, and again only when the control
    ''' reports it can move forward.
    ''' </summary>
    Private Sub GoForwardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GoForwardToolStripMenuItem.Click
        Try
            If webviewinstalled = True Then
                If wb2c.CanGoForward = True Then
                    wb2c.GoForward()
                    importanturl = Nothing
                    workinglink = ".com/watch?v="
                    pgvar = 0
                    html = Nothing
                End If
            Else
                If webbrowser1control.CanGoForward = True Then
                    webbrowser1control.GoForward()
                    importanturl = Nothing
                    workinglink = ".com/watch?v="
                    pgvar = 0
                    html = Nothing
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub StopToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StopToolStripMenuItem.Click
        Try
            If webviewinstalled = True Then
                If wb2c.CoreWebView2.Source.ToString.Contains("file:///") = False Then
                    wb2c.Stop()
                End If
            Else
                If webbrowser1control.Url.ToString.Contains("file:///") = False Then
                    webbrowser1control.Stop()
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the page and resets importanturl and workinglink. Unlike back and forward, it leaves
    ''' pgvar and html unchanged.
    ''' </summary>
    Private Sub RefreshToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshToolStripMenuItem.Click
        Try
            If webviewinstalled = True Then
                wb2c.Reload()
                importanturl = Nothing
                workinglink = ".com/watch?v="
            Else
                webbrowser1control.Refresh()
                importanturl = Nothing
                workinglink = ".com/watch?v="
            End If
        Catch
        End Try
    End Sub

    Private Sub HomeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HomeToolStripMenuItem.Click
        Try
            gohome()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Prompts for an address. The box is prefilled with the current page, or with sourceurl when
    ''' the page is blank or about:blank. A cancelled or empty box returns "", which equals Nothing
    ''' in VB string comparison, so nothing happens. Navigation occurs only while the active browser
    ''' control is visible.
    ''' </summary>
    Private Sub LoadUrlToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadUrlToolStripMenuItem.Click
        Try
            If webviewinstalled = True Then
                If wb2c.CoreWebView2.Source.ToString.Contains("about:blank") = False AndAlso wb2c.CoreWebView2.Source <> Nothing Then
                    Dim e2 As String = InputBox("Please enter a valid web/local URL address." & "The current browser URL is displayed below.", " ", wb2c.CoreWebView2.Source.ToString)
                    If e2 <> Nothing Then
                        If wb2c.Visible = True OrElse wb2c.Visible = True Then
                            If e2.IndexOf(":") = 1 OrElse e2.IndexOf(":") = 4 Then
                                tempurl = e2
                                docvar = 1
                                textstring = e2
                                titleurl = e2
                                navigatebrowser(e2)
                            Else
                                tempurl = e2
                                docvar = 0
                                textstring = ""
                                navigatebrowser(e2)
                            End If
                        End If
                    End If
                Else
                    Dim e2 As String = InputBox("Please enter a valid web/local URL address." & "The current browser URL is displayed below.", " ", sourceurl)
                    If e2 <> Nothing Then
                        If wb2c.Visible = True OrElse wb2c.Visible = True Then
                            If e2.IndexOf(":") = 1 OrElse e2.IndexOf(":") = 4 Then
                                tempurl = e2
                                docvar = 1
                                textstring = e2
                                titleurl = e2
                                navigatebrowser(e2)
                            Else
                                tempurl = e2
                                docvar = 0
                                textstring = ""
                                navigatebrowser(e2)
                            End If
                        End If
                    End If
                End If
            Else
                ' The legacy control exposes a Uri rather than a string. Url is tested against
                ' Nothing first, and AndAlso short-circuits, so ToString is never called on a
                ' missing address.
                If webbrowser1control.Url <> Nothing AndAlso webbrowser1control.Url.ToString.Contains("about:blank") = False Then
                    Dim e2 As String = InputBox("Please enter a valid web/local URL address." & "The current browser URL is displayed below.", " ", webbrowser1control.Url.ToString)
                    If e2 <> Nothing Then
                        If webbrowser1control.Visible = True Then
                            If e2.IndexOf(":") = 1 OrElse e2.IndexOf(":") = 4 Then
                                tempurl = e2
                                docvar = 1
                                textstring = e2
                                titleurl = e2
                                navigatebrowser(e2)
                            Else
                                tempurl = e2
                                docvar = 0
                                textstring = ""
                                navigatebrowser(e2)
                            End If
                        End If
                    End If
                Else
                    Dim e2 As String = InputBox("Please enter a valid web/local URL address." & "The current browser URL is displayed below.", " ", sourceurl)
                    If e2 <> Nothing Then
                        If webbrowser1control.Visible = True Then
                            If e2.IndexOf(":") = 1 OrElse e2.IndexOf(":") = 4 Then
                                tempurl = e2
                                docvar = 1
                                textstring = e2
                                titleurl = e2
                                navigatebrowser(e2)
                            Else
                                tempurl = e2
                                docvar = 0
                                textstring = ""
                                navigatebrowser(e2)
                            End If
                        End If
                    End If
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub MaximizerestoreToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles MaximizerestoreToolStripMenuItem1.Click
        maximize()
    End Sub

    ''' <summary>
    ''' Copies linkvar only when it is not empty and is not one of the status texts: "Done", "True",
    ''' or text containing Downloading, Waiting, item(s) or about:blank. It is then cleared, so a
    ''' second click copies nothing until linkvar is set again.
    ''' </summary>
    Private Sub CopyUrlToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyUrlToolStripMenuItem.Click
        If linkvar <> Nothing AndAlso linkvar <> "Done" AndAlso Not linkvar.Contains("Downloading") AndAlso Not linkvar.Contains("Waiting") AndAlso Not linkvar.Contains("item(s)") AndAlso Not linkvar.Contains("about:blank") AndAlso linkvar <> "True" Then
            Clipboard.SetText(linkvar.ToString)
            linkvar = Nothing
        End If
    End Sub

    Private Sub FullscreenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FullscreenToolStripMenuItem.Click
        fullscreen()
    End Sub

    ''' <summary>
    ''' Cut, Copy, Paste and Select All all act through webbrowser1control's Document. If there is
    ''' no document, the resulting exception is swallowed and the click does nothing.
    ''' </summary>
    Private Sub CutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CutToolStripMenuItem.Click
        Try
            webbrowser1control.Document.ExecCommand("Cut", False, Nothing)
        Catch
        End Try
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        Try
            webbrowser1control.Document.ExecCommand("Copy", False, Nothing)
        Catch
        End Try
    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        Try
            webbrowser1control.Document.ExecCommand("Paste", False, Nothing)
        Catch
        End Try
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectAllToolStripMenuItem.Click
        Try
            webbrowser1control.Document.ExecCommand("SelectAll", False, Nothing)
        Catch
        End Try
    End Sub

End Class
