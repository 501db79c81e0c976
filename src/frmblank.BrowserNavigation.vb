' Routes a location string to the form's browser view and controls which view is on top. It hides
' the grid panel, shows the tab control and either the WebView2 control wb2c (when
' webviewinstalled) or the older webbrowser1control, then navigates. shiftbrowser brings the
' browser forward, or calls navigatebrowser again with tempurl when the browser is already
' visible, or swaps to AxAcroPDF1 when axacropdfcheck reports a PDF. The new-window handler turns
' pop-up requests into in-place navigation or YouTube plugin loads, based on statusvar and
' linkvar. Two playlist loaders fill pictureFileList2 or pictureFileList from a playlist file read
' through AxWindowsMediaPlayer2 or from a folder scan, and they share ec, playlistfilepath and the
' folder fields.
Imports System.ComponentModel
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports WMPLib

Partial Public Class frmblank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every non-empty source ends in exactly one branch that shows the browser, navigates (or, on
    ''' the legacy control, calls loadytplugin for YouTube links) and exits. The order of the
    ''' branches only decides whether pgvar and html are reset first. An empty or Nothing source
    ''' closes the form instead.
    ''' </summary>
    Public Sub navigatebrowser(source As String)
        ' webviewinstalled selects the control for the whole call. wb2c is driven through
        ' CoreWebView2.Navigate, so CoreWebView2 must already be initialised, because that
        ' property is null before initialisation. The normalisation steps below run only in this
        ' branch; the legacy branch uses source exactly as given.
        If webviewinstalled Then
            ' In VB, comparing a String to Nothing is also true for "", so an empty source skips
            ' normalisation and later reaches Me.Close().
            If source = Nothing Then
            ElseIf Not source.Contains("http://") AndAlso Not source.Contains("https://") AndAlso source.IndexOf(":") <> 4 AndAlso source.IndexOf(":") <> 1 Then
                source = "https://" & source
            ElseIf Not source.Contains("http://") AndAlso Not source.Contains("https://") Then
                If source.IndexOf(":") = 4 OrElse source.IndexOf(":") = 1 Then
                    source = source.Replace("file:///", "").Replace("https://", "").Replace("%20", " ")
                End If
            End If
            If Not source = Nothing Then
                ' Stream playlists (.m3u8) and YouTube links are navigated without resetting pgvar
                ' and html; every later branch resets both.
                If source.Contains(".m3u8") Then
                    ' The same sequence (hide grid, resizebrowser, show tab control, show browser)
                    ' repeats in every branch of this method. A change to how the view switches
                    ' has to be made in each copy.
                    Me.flpGridPanel.SendToBack()
                    Me.flpGridPanel.Visible = False
                    Call resizebrowser()
                    Me.Tabcontrol1.Visible = True
                    Me.Tabcontrol1.BringToFront()
                    Me.wb2c.Visible = True
                    Me.wb2c.BringToFront()
                    Me.wb2c.CoreWebView2.Navigate(source)
                    Exit Sub
                ElseIf source.Contains(".com/watch?v=") OrElse source.Contains("youtube.com/v/") OrElse source.Contains("youtu.be/") OrElse source.Contains("youtube.com/watch%3Fv%3D") OrElse source.Contains("/shorts/") Then
                    Me.flpGridPanel.SendToBack()
                    Me.flpGridPanel.Visible = False
                    Call resizebrowser()
                    Me.Tabcontrol1.Visible = True
                    Me.Tabcontrol1.BringToFront()
                    Me.wb2c.Visible = True
                    Me.wb2c.BringToFront()
                    Me.wb2c.CoreWebView2.Navigate(source)
                    Exit Sub
                ElseIf source.Contains(sourcevar) Then
                    pgvar = 0
                    html = Nothing
                    Me.flpGridPanel.SendToBack()
                    Me.flpGridPanel.Visible = False
                    Call resizebrowser()
                    Me.Tabcontrol1.Visible = True
                    Me.Tabcontrol1.BringToFront()
                    Me.wb2c.Visible = True
                    Me.wb2c.BringToFront()
                    Me.wb2c.CoreWebView2.Navigate(source)
                    Exit Sub
                ElseIf Not source.Contains("https://") AndAlso Not source.Contains("http://") Then
                    ' The check on the frmmp4tube fields does not change the result here: both
                    ' arms reset the same state and navigate to source.
                    If frmmp4tube.pt1029384756 = "PRO" AndAlso Not frmmp4tube.rd0 = "" AndAlso Not frmmp4tube.key0 = "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then
                        pgvar = 0
                        html = Nothing
                        Me.flpGridPanel.SendToBack()
                        Me.flpGridPanel.Visible = False
                        Call resizebrowser()
                        Me.Tabcontrol1.Visible = True
                        Me.Tabcontrol1.BringToFront()
                        Me.wb2c.Visible = True
                        Me.wb2c.BringToFront()
                        Me.wb2c.CoreWebView2.Navigate(source)
                    Else
                        pgvar = 0
                        html = Nothing
                        Me.flpGridPanel.SendToBack()
                        Me.flpGridPanel.Visible = False
                        Call resizebrowser()
                        Me.Tabcontrol1.Visible = True
                        Me.Tabcontrol1.BringToFront()
                        Me.wb2c.Visible = True
                        Me.wb2c.BringToFront()
                        Me.wb2c.CoreWebView2.Navigate(source)
                    End If
                    Exit Sub
                ElseIf Not source = Nothing Then
                    If frmmp4tube.pt1029384756 = "PRO" AndAlso Not frmmp4tube.rd0 = "" AndAlso Not frmmp4tube.key0 = "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then
                        pgvar = 0
                        html = Nothing
                        Me.flpGridPanel.SendToBack()
                        Me.flpGridPanel.Visible = False
                        Call resizebrowser()
                        Me.Tabcontrol1.Visible = True
                        Me.Tabcontrol1.BringToFront()
                        Me.wb2c.Visible = True
                        Me.wb2c.BringToFront()
                        Me.wb2c.CoreWebView2.Navigate(source)
                    Else
                        pgvar = 0
                        html = Nothing
                        Me.flpGridPanel.SendToBack()
                        Me.flpGridPanel.Visible = False
                        Call resizebrowser()
                        Me.Tabcontrol1.Visible = True
                        Me.Tabcontrol1.BringToFront()
                        Me.wb2c.Visible = True
                        Me.wb2c.BringToFront()
                        Me.wb2c.CoreWebView2.Navigate(source)
                    End If
                    Exit Sub
                End If
            Else
                ' An empty or Nothing source closes the form rather than showing a blank page.
                Me.Close()
                Exit Sub
            End If
        Else
            ' On the legacy control, ScrollBarsEnabled is switched on in each branch before the
            ' control is shown.
            If Not source = Nothing Then
                If source.Contains(".m3u8") Then
                    Me.flpGridPanel.SendToBack()
                    Me.flpGridPanel.Visible = False
                    Call resizebrowser()
                    Me.webbrowser1control.ScrollBarsEnabled = True
                    Me.Tabcontrol1.Visible = True
                    Me.Tabcontrol1.BringToFront()
                    Me.webbrowser1control.Visible = True
                    Me.webbrowser1control.BringToFront()
                    Me.webbrowser1control.Navigate(source)
                    Exit Sub
                ElseIf source.Contains(".com/watch?v=") OrElse source.Contains("youtube.com/v/") OrElse source.Contains("youtu.be/") OrElse source.Contains("youtube.com/watch%3Fv%3D") OrElse source.Contains("/shorts/") Then
                    Me.flpGridPanel.SendToBack()
                    Me.flpGridPanel.Visible = False
                    Call resizebrowser()
                    Me.webbrowser1control.ScrollBarsEnabled = True
                    Me.Tabcontrol1.Visible = True
                    Me.Tabcontrol1.BringToFront()
                    Me.webbrowser1control.Visible = True
                    Me.webbrowser1control.BringToFront()
                    ' YouTube links are handed whole to loadytplugin here instead of being
                    ' navigated; the WebView2 branch navigates them directly.
                    Call loadytplugin(source)
                    Exit Sub
                ElseIf source.Contains(sourcevar) Then
                    pgvar = 0
                    html = Nothing
                    Me.flpGridPanel.SendToBack()
                    Me.flpGridPanel.Visible = False
                    Call resizebrowser()
                    Me.webbrowser1control.ScrollBarsEnabled = True
                    Me.Tabcontrol1.Visible = True
                    Me.Tabcontrol1.BringToFront()
                    Me.webbrowser1control.Visible = True
                    Me.webbrowser1control.BringToFront()
                    Me.webbrowser1control.Navigate(source)
                    Exit Sub
                ElseIf Not source.Contains("https://") AndAlso Not source.Contains("http://") Then
                    If frmmp4tube.pt1029384756 = "PRO" AndAlso Not frmmp4tube.rd0 = "" AndAlso Not frmmp4tube.key0 = "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then
                        pgvar = 0
                        html = Nothing
                        Me.flpGridPanel.SendToBack()
                        Me.flpGridPanel.Visible = False
                        Call resizebrowser()
                        Me.webbrowser1control.ScrollBarsEnabled = True
                        Me.Tabcontrol1.Visible = True
                        Me.Tabcontrol1.BringToFront()
                        Me.webbrowser1control.Visible = True
                        Me.webbrowser1control.BringToFront()
                        Me.webbrowser1control.Navigate(source)
                    Else
                        pgvar = 0
                        html = Nothing
                        Me.flpGridPanel.SendToBack()
                        Me.flpGridPanel.Visible = False
                        Call resizebrowser()
                        Me.webbrowser1control.ScrollBarsEnabled = True
                        Me.Tabcontrol1.Visible = True
                        Me.Tabcontrol1.BringToFront()
                        Me.webbrowser1control.Visible = True
                        Me.webbrowser1control.BringToFront()
                        Me.webbrowser1control.Navigate(source)
                    End If
                    Exit Sub
                ElseIf Not source = Nothing Then
                    If frmmp4tube.pt1029384756 = "PRO" AndAlso Not frmmp4tube.rd0 = "" AndAlso Not frmmp4tube.key0 = "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then
                        pgvar = 0
                        html = Nothing
                        Me.flpGridPanel.SendToBack()
                        Me.flpGridPanel.Visible = False
                        Call resizebrowser()
                        Me.webbrowser1control.ScrollBarsEnabled = True
                        Me.Tabcontrol1.Visible = True
                        Me.Tabcontrol1.BringToFront()
                        Me.webbrowser1control.Visible = True
                        Me.webbrowser1control.BringToFront()
                        Me.webbrowser1control.Navigate(source)
                    Else
                        pgvar = 0
                        html = Nothing
                        Me.flpGridPanel.SendToBack()
                        Me.flpGridPanel.Visible = False
                        Call resizebrowser()
                        Me.webbrowser1control.ScrollBarsEnabled = True
                        Me.Tabcontrol1.Visible = True
                        Me.Tabcontrol1.BringToFront()
                        Me.webbrowser1control.Visible = True
                        Me.webbrowser1control.BringToFront()
                        Me.webbrowser1control.Navigate(source)
                    End If
                    Exit Sub
                End If
            Else
                Me.Close()
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Acts only when loading equals 7 and does nothing for any other value. Any exception is
    ''' caught and dropped, so a failure leaves the view as it was at the point of failure.
    ''' </summary>
    Public Sub shiftbrowser()
        Try
            If webviewinstalled Then
                ' axacropdfcheck() chooses between the web view and AxAcroPDF1. It is evaluated in
                ' each condition, so it may run twice per call.
                If loading = 7 AndAlso axacropdfcheck() = False Then
                    ' A hidden browser is only revealed and keeps its current page. A visible one
                    ' is re-navigated to tempurl through navigatebrowser, which closes the form if
                    ' tempurl is empty.
                    If Me.wb2c.Visible = False Then
                        Me.ToolStripComboBox2.Items.Clear()
                        Me.flpGridPanel.SendToBack()
                        Me.flpGridPanel.Visible = False
                        Me.Tabcontrol1.Visible = True
                        Me.Tabcontrol1.BringToFront()
                        Me.wb2c.Visible = True
                        Me.wb2c.BringToFront()
                        Call uimodefunction()
                        Call focuspanel()
                    ElseIf Me.wb2c.Visible = True Then
                        Me.ToolStripComboBox2.Items.Clear()
                        Call navigatebrowser(tempurl)
                        Call uimodefunction()
                        Call focuspanel()
                    End If
                ElseIf loading = 7 AndAlso axacropdfcheck() Then
                    ' The PDF viewer is brought forward only when hidden. If it is already visible
                    ' nothing happens, not even uimodefunction or focuspanel.
                    If Me.AxAcroPDF1.Visible = False Then
                        Me.ToolStripComboBox2.Items.Clear()
                        Me.flpGridPanel.SendToBack()
                        Me.flpGridPanel.Visible = False
                        Me.Tabcontrol1.Visible = True
                        Me.Tabcontrol1.BringToFront()
                        Me.AxAcroPDF1.Visible = True
                        Me.AxAcroPDF1.BringToFront()
                        Call uimodefunction()
                        Call focuspanel()
                    End If
                End If
            Else
                If loading = 7 AndAlso axacropdfcheck() = False Then
                    If Me.webbrowser1control.Visible = False Then
                        ' The first two tests together cover every hidden case. If the first
                        ' fails, DocumentText and Url are both non-empty, which makes the second
                        ' true, so a hidden control is always shown by one of them.
                        If Me.webbrowser1control.DocumentText = Nothing OrElse Me.webbrowser1control.Url.ToString = Nothing Then
                            Me.ToolStripComboBox2.Items.Clear()
                            Me.flpGridPanel.SendToBack()
                            Me.flpGridPanel.Visible = False
                            Me.Tabcontrol1.Visible = True
                            Me.Tabcontrol1.BringToFront()
                            ' The legacy control's context menu is disabled each time it is
                            ' revealed here.
                            Me.webbrowser1control.IsWebBrowserContextMenuEnabled = False
                            Me.webbrowser1control.Visible = True
                            Me.webbrowser1control.BringToFront()
                            Call uimodefunction()
                            Call focuspanel()
                            Exit Sub
                        End If
                    End If
                    If Me.webbrowser1control.Visible = False Then
                        If Not Me.webbrowser1control.DocumentText = Nothing OrElse Not Me.webbrowser1control.Url.ToString = Nothing Then
                            Me.ToolStripComboBox2.Items.Clear()
                            Me.flpGridPanel.SendToBack()
                            Me.flpGridPanel.Visible = False
                            Me.Tabcontrol1.Visible = True
                            Me.Tabcontrol1.BringToFront()
                            Me.webbrowser1control.IsWebBrowserContextMenuEnabled = False
                            Me.webbrowser1control.Visible = True
                            Me.webbrowser1control.BringToFront()
                            Call uimodefunction()
                            Call focuspanel()
                            Exit Sub
                        End If
                    End If
                    ' Likewise, these last two tests together cover every visible case, and both
                    ' re-navigate to tempurl.
                    If Me.webbrowser1control.Visible = True Then
                        If Me.webbrowser1control.DocumentText = Nothing OrElse Me.webbrowser1control.Url.ToString = Nothing Then
                            Me.ToolStripComboBox2.Items.Clear()
                            Call navigatebrowser(tempurl)
                            Call uimodefunction()
                            Call focuspanel()
                            Exit Sub
                        End If
                    End If
                    If Me.webbrowser1control.Visible = True Then
                        If Not Me.webbrowser1control.DocumentText = Nothing OrElse Not Me.webbrowser1control.Url.ToString = Nothing Then
                            Me.ToolStripComboBox2.Items.Clear()
                            Call navigatebrowser(tempurl)
                            Call uimodefunction()
                            Call focuspanel()
                            Exit Sub
                        End If
                    End If
                ElseIf loading = 7 AndAlso axacropdfcheck() Then
                    If Me.AxAcroPDF1.Visible = False Then
                        Me.ToolStripComboBox2.Items.Clear()
                        Me.flpGridPanel.SendToBack()
                        Me.flpGridPanel.Visible = False
                        Me.Tabcontrol1.Visible = True
                        Me.Tabcontrol1.BringToFront()
                        Me.AxAcroPDF1.Visible = True
                        Me.AxAcroPDF1.BringToFront()
                        Call uimodefunction()
                        Call focuspanel()
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Cancels every new-window request first, then decides from statusvar and linkvar whether to
    ''' load something in place. The checks run in order, so a statusvar containing "Downloading",
    ''' "Waiting" or "item(s)" blocks all of them and the pop-up is simply dropped.
    ''' </summary>
    Private Sub WebBrowser1_NewWindow(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
        If statusvar.Contains("Downloading") OrElse statusvar.Contains("Waiting") OrElse statusvar.Contains("item(s)") Then

        ElseIf Not statusvar = "Done" AndAlso statusvar.Contains("&list") Then
            ' The current page is cleared before the plugin loads, here and in the next two
            ' branches.
            Me.webbrowser1control.DocumentText = Nothing
            ' Cuts statusvar from "&list" to its end and passes the rest to loadytplugin. For
            ' example, "…watch?v=ABC&list=XYZ" becomes "…watch?v=ABC".
            Dim youtubebrowseplaylist As String = statusvar.Replace(statusvar.Substring(statusvar.IndexOf("&list")), "")
            Call loadytplugin(youtubebrowseplaylist)
            Exit Sub
        ElseIf Not statusvar = "Done" AndAlso statusvar.Contains("&feature") Then
            Me.webbrowser1control.DocumentText = Nothing
            ' Same cut for "&feature": "…watch?v=ABC&feature=share" becomes "…watch?v=ABC".
            Dim ytmp4convert As String = statusvar.Replace(statusvar.Substring(statusvar.IndexOf("&feature")), "")
            Call loadytplugin(ytmp4convert)
            Exit Sub
        ElseIf linkvar.Contains("youtube.com/watch?v=") Then
            Me.webbrowser1control.DocumentText = Nothing
            ' Unlike the branches above, this passes only the 11 characters after
            ' "youtube.com/watch?v=" in linkvar. For example, "…watch?v=ABCDEFGHIJK&t=5" gives
            ' "ABCDEFGHIJK". Fewer than 11 characters there makes Substring throw
            ' ArgumentOutOfRangeException, which this handler does not catch. This branch also
            ' ignores whether statusvar is "Done".
            Dim youtubebrowserytstartnuminput As String = linkvar.Substring(linkvar.IndexOf("youtube.com/watch?v=") + "youtube.com/watch?v=".Length, 11)
            Call loadytplugin(youtubebrowserytstartnuminput)
            Exit Sub
        ElseIf Not statusvar = "Done" AndAlso statusvar.Contains("youtube.com/channel") Then
            ' Channel pages open in the same control instead of a new window.
            Me.webbrowser1control.Navigate(statusvar)
            Exit Sub
        ElseIf pgvar = 0 AndAlso Not statusvar = "Done" Then
            Me.webbrowser1control.Navigate(statusvar)
        End If
    End Sub
    ''' <summary>
    ''' Refills pictureFileList2 from a playlist file or from a folder scan, and only when the
    ''' frmmp4tube checks pass. The playlist path is taken when playlistfilepath is empty and
    ''' pictureFolder2 is set. Afterwards pictureFolder2 is cleared, so the next call takes the
    ''' folder path. The folder path keeps the last folder that produced files in pictureFolder3 and
    ''' falls back to it when a new pick fails.
    ''' </summary>
    Private Sub reloadfolder2()
        If frmmp4tube.pt1029384756 = "PRO" AndAlso Not frmmp4tube.rd0 = "" AndAlso Not frmmp4tube.key0 = "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then
            ' Because "" = Nothing is true for VB strings, the reset of playlistfilepath to ""
            ' below still counts as empty here.
            If playlistfilepath = Nothing AndAlso Not pictureFolder2 = Nothing Then
                Me.OpenFileDialog2.FileName = ""
                Me.OpenFileDialog2.Title = "Load Playlist"
                Me.OpenFileDialog2.InitialDirectory = pictureFolder
                Me.OpenFileDialog2.Filter = openplaylistfiletypes.ToString()
                Try
                    If Me.OpenFileDialog2.ShowDialog() = DialogResult.OK Then
                        playlistfilepath = Me.OpenFileDialog2.FileName.ToString
                        pictureFileList2.Clear()
                        ' The player serves only as a playlist reader. Setting URL loads the file,
                        ' the loop copies each entry's sourceURL for indexes 0 to count - 1, and
                        ' then URL is cleared and playback stopped. Any exception is swallowed by
                        ' the Catch, and a failure after the Clear leaves pictureFileList2 empty.
                        Me.AxWindowsMediaPlayer2.URL = playlistfilepath
                        For i As Integer = 0 To Me.AxWindowsMediaPlayer2.currentPlaylist.count - 1
                            pictureFileList2.Add(Me.AxWindowsMediaPlayer2.currentPlaylist.Item(i).sourceURL)
                        Next
                        Me.AxWindowsMediaPlayer2.URL = Nothing
                        Me.AxWindowsMediaPlayer2.Ctlcontrols.stop()
                        playlistfilepath = ""
                        pictureFolder2 = Nothing
                    Else
                        playlistfilepath = ""
                        pictureFolder2 = Nothing
                    End If
                Catch
                End Try
            ElseIf pictureFolder2 = Nothing OrElse Not pictureFolder2 = Nothing Then
                If pictureFolder3 = Nothing Then
                    pictureFolder3 = pictureFolder
                End If
                pictureFolder2 = pictureFolder3
                Dim selectedPath As String = pictureFolder3
                Me.FolderBrowserDialog2.SelectedPath = selectedPath
                If Me.FolderBrowserDialog2.ShowDialog() = DialogResult.OK Then
                    ' Choosing Cancel in this box leaves the list and the folders unchanged,
                    ' except that pictureFolder2 already equals pictureFolder3.
                    Select Case MsgBox("Include all subdirectories?", vbYesNoCancel, "")
                        Case MsgBoxResult.Yes
                            pictureFolder2 = FolderBrowserDialog2.SelectedPath
                            ' ec is not cleared before this check. It relies on the reset at the
                            ' end of the folder branch leaving ec at 0 between calls.
                            Try
                                ' This first pass only walks the whole tree to see whether the
                                ' search can finish and finds any file. A failure or no file sets
                                ' ec, and the list is then not replaced by a recursive search.
                                If My.Computer.FileSystem.GetFiles(
        pictureFolder2, FileIO.SearchOption.SearchAllSubDirectories, filetypes0).Count = 0 Then
                                    ec = 1
                                End If
                            Catch
                                MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", vbExclamation, "")
                                ec = 1
                            End Try
                            ' On success the tree is enumerated a second time to fill the list,
                            ' and the chosen folder becomes pictureFolder3 for later calls.
                            If ec = 0 Then
                                pictureFileList2.Clear()
                                For Each foundFile As String In My.Computer.FileSystem.GetFiles(
        pictureFolder2, FileIO.SearchOption.SearchAllSubDirectories, filetypes0)
                                    pictureFileList2.Add(foundFile)
                                Next
                                playlistfilepath = ""
                                If pictureFileList2.Count = 0 Then
                                    Exit Sub
                                Else
                                    pictureFolder3 = pictureFolder2
                                End If
                            Else
                                ' On failure the list falls back to the top-level files of the
                                ' previous folder, pictureFolder3, and pictureFolder2 returns to
                                ' that folder. For example, picking a folder with no matching
                                ' files keeps the files of the last folder that had some.
                                Try
                                    pictureFileList2.Clear()
                                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(
              pictureFolder3, FileIO.SearchOption.SearchTopLevelOnly, filetypes0)
                                        pictureFileList2.Add(foundFile)
                                    Next
                                Catch
                                    ec = 1
                                End Try
                                pictureFolder2 = selectedPath
                            End If
                        ' Scans the top level only. An exception or an empty result sets ec, so
                        ' the same fallback to pictureFolder3 applies.
                        Case MsgBoxResult.No
                            pictureFolder2 = FolderBrowserDialog2.SelectedPath
                            Try
                                pictureFileList2.Clear()
                                For Each foundFile As String In My.Computer.FileSystem.GetFiles(
                   pictureFolder2, FileIO.SearchOption.SearchTopLevelOnly, filetypes0)
                                    pictureFileList2.Add(foundFile)
                                Next
                            Catch
                                ec = 1
                            End Try
                            If pictureFileList2.Count = 0 Then
                                ec = 1
                            End If
                            If ec = 0 Then
                                playlistfilepath = ""
                                If pictureFileList2.Count = 0 Then
                                    Exit Sub
                                Else
                                    pictureFolder3 = pictureFolder2
                                End If
                            Else
                                Try
                                    pictureFileList2.Clear()
                                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(
                       pictureFolder3, FileIO.SearchOption.SearchTopLevelOnly, filetypes0)
                                        pictureFileList2.Add(foundFile)
                                    Next
                                Catch
                                    ec = 1
                                End Try
                                pictureFolder2 = selectedPath
                            End If
                    End Select
                Else
                    ' Cancelling the folder dialog leaves both lists unchanged and only resets
                    ' playlistfilepath.
                    playlistfilepath = Nothing
                End If
                ' ec returns to 0 after every folder pass, including the fallbacks. A failed scan
                ' here therefore does not carry into the next call or into the ec test in
                ' openplaylistsource.
                ec = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads a playlist file into the main pictureFileList, records its path in playlistname, and
    ''' resets the browsing state (picturefolder0, filelistlot, both combo boxes, selection) around
    ''' bringbackgrid(). totalfilecount then follows the new list size. Runs only when the
    ''' frmmp4tube checks pass, and all exceptions are swallowed.
    ''' </summary>
    Private Sub openplaylistsource()
        If frmmp4tube.pt1029384756 = "PRO" AndAlso Not frmmp4tube.rd0 = "" AndAlso Not frmmp4tube.key0 = "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then
            Me.OpenFileDialog4.FileName = ""
            Me.OpenFileDialog4.Title = "Load Playlist"
            Me.OpenFileDialog4.InitialDirectory = pictureFolder
            Me.OpenFileDialog4.Filter = openplaylistfiletypes.ToString()
            Try
                If Me.OpenFileDialog4.ShowDialog() = DialogResult.OK Then
                    playlistfilepath = Me.OpenFileDialog4.FileName.ToString
                    pictureFileList.Clear()
                    ' The same playlist-reading steps as in reloadfolder2. playlistname keeps the
                    ' path, while playlistfilepath is reset to "" after reading.
                    Me.AxWindowsMediaPlayer2.URL = playlistfilepath
                    playlistname = playlistfilepath
                    For i As Integer = 0 To Me.AxWindowsMediaPlayer2.currentPlaylist.count - 1
                        pictureFileList.Add(Me.AxWindowsMediaPlayer2.currentPlaylist.Item(i).sourceURL)
                    Next
                    Me.AxWindowsMediaPlayer2.URL = Nothing
                    Me.AxWindowsMediaPlayer2.Ctlcontrols.stop()
                    playlistfilepath = ""
                    picturefolder0 = Nothing
                    filelistlot = 0
                    Me.ToolStripComboBox1.Items.Clear()
                    Me.ToolStripComboBox2.Items.Clear()
                    bringbackgrid()
                    totalfilecount = pictureFileList.Count
                    ' selection becomes -1, below the first list index 0. NextVideoRight is called
                    ' only when the grid is hidden and ec is 0; the two conditions differ only in
                    ' filelocation, so either value of filelocation leads to the same call.
                    selection = -1
                    If Me.flpGridPanel.Visible = False AndAlso Not filelocation = "Nothing Selected" AndAlso ec = 0 Then
                        Call NextVideoRight()
                    ElseIf Me.flpGridPanel.Visible = False AndAlso filelocation = "Nothing Selected" AndAlso ec = 0 Then
                        NextVideoRight()
                    End If
                Else
                    ' Cancelling the dialog leaves pictureFileList and the other state untouched
                    ' apart from these two fields.
                    playlistfilepath = ""
                    picturefolder0 = Nothing
                End If
            Catch
            End Try
        End If
    End Sub
End Class
