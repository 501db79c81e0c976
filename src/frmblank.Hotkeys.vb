' Handles the keyboard shortcuts of the frmblank media window and provides the helpers they call.
' Panel1_PreviewKeyDown is shared by the panel and its labels. It picks one branch from which
' viewer is visible (browser with bookmarks, PDF viewer, media player, or the loading = 5
' slideshow state). Inside most branches it adds extra keys when the five registration fields of
' frmmp4tube all match. The F8 browser key builds an HTML gallery page from chosen files, saves it
' on the Desktop and opens it in WebView2 or the older browser control, depending on
' webviewinstalled. Slideshow moves run dcf and ecf around them, and each of those passes leaves
' only the MDI child with a focused Panel1 enabled.
Imports System
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Drawing
Imports System.Text.RegularExpressions.Regex
Imports System.Windows
Imports Branotix.frmblank
Imports System.Media
Imports System.Net.Mail
Imports Gnostice.Documents
Imports Gnostice.Documents.Imaging
Imports System.Windows.Interop
Imports System.Security.Cryptography

Partial Public Class frmblank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the paths of pictureFileList ordered from smallest to largest file, as full paths
    ''' from FileInfo.FullName. Paths that no longer exist are dropped, so the result can be shorter
    ''' than the input, and an empty list gives an empty result.
    ''' </summary>
    Private Function SortByFilesize() As List(Of String)

        Dim files = New List(Of FileInfo)()

        For Each pic As String In pictureFileList

            ' FileInfo.Length throws for a path that no longer exists, so such a path is left
            ' out of the sort.
            Dim f = New FileInfo(pic)

            If f.Exists Then files.Add(f)
        Next

        ' OrderBy is a stable sort, so files of equal size keep their order from pictureFileList.
        ' For sizes 300, 100, 300 the result is the 100-byte file, then the first 300-byte file,
        ' then the second.
        Dim pics2 As List(Of String) = files.OrderBy(Function(f) f.Length).Select(Function(f) f.FullName).ToList()

        Return pics2

    End Function
    ''' <summary>
    ''' Escapes a path for use inside a double-quoted HTML attribute that is also read as a URL. "%"
    ''' must be replaced first: done after "#", the "%23" it writes would become "%2523". Example:
    ''' C:\a#1&amp;b.jpg becomes C:\a%231&amp;amp;b.jpg.
    ''' </summary>
    Private Shared Function galleryurl(value As String) As String
        Return value.Replace("%", "%25").Replace("#", "%23").Replace("&", "&amp;").Replace("""", "&quot;")
    End Function
    ''' <summary>
    ''' Asks for files and a column count, then writes an HTML page in which each file links to
    ''' itself. The page is saved on the Desktop and opened in the browser control in use. Any
    ''' failure, whether in a dialog or in the write, ends the method without a message.
    ''' </summary>
    Private Sub loadasetoffilessub()

        Try


            ' Multiselect lets several files be chosen in one pass, and the dialog starts in
            ' pictureFolder.
            OpenFileDialog7.FileName = "" : OpenFileDialog7.Title = "Open" : OpenFileDialog7.Multiselect = True : OpenFileDialog7.InitialDirectory = pictureFolder
            ' The file filter depends on which browser control is present; gallerytypes2 is used
            ' when WebView2 is installed.
            If webviewinstalled = True Then
                OpenFileDialog7.Filter = gallerytypes2.ToString()
            Else
                OpenFileDialog7.Filter = gallerytypes1.ToString()

            End If
            Try
                If OpenFileDialog7.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim mycoll = OpenFileDialog7.FileNames
                    Dim intvar3 = 0
                    Dim stringvar6 As String = ""
                    ' InputBox returns an empty string on Cancel, and CInt then throws, so the
                    ' inner Catch ends the method with nothing written.
                    stringvar6 = InputBox("Please enter the number of columns to generate in the browser:", " ", "6")
                    ' Only a positive count builds a page, so zero and negative entries leave
                    ' without writing anything. A value such as "3.6" is rounded by CInt to 4.
                    If CInt(stringvar6) <> 0 Then
                        If CInt(stringvar6) > 0 Then
                            ' The column count goes into the WebKit, Mozilla and standard
                            ' column-count properties so each engine lays out the same number of
                            ' columns. LINE-HEIGHT 0 and zero gaps keep the tiles touching.
                            Dim BodyMode = "<!DOCTYPE html><HTML><HEAD><STYLE>IMG {WIDTH: 100%; HEIGHT: AUTO;} VIDEO {WIDTH: 100%; HEIGHT: AUTO;} #GRID {LINE-HEIGHT: 0; -WEBKIT-COLUMN-COUNT: " & stringvar6 & "; -WEBKIT-COLUMN-GAP: 0PX; -MOZ-COLUMN-COUNT: " & stringvar6 & "; -MOZ-COLUMN-GAP: 0PX; COLUMN-COUNT: " & stringvar6 & "; COLUMN-GAP: 0PX;}</STYLE></HEAD><BODY BGCOLOR=""#000000""><SECTION ID=""GRID"">"
                            ' Files are written in the order the dialog returns them, each one as
                            ' a link wrapping a preview element.
                            For Each Item As String In mycoll
                                ' The extension test is a Contains on the lowercased name, so any
                                ' name holding ".mp4" anywhere counts as video.
                                Dim lowered As String = Item.ToLowerInvariant()
                                Dim url As String = galleryurl(Item)
                                ' Video files get a video element without controls, numbered
                                ' through intvar3 as media0, media1 and so on.
                                If lowered.Contains(".mp4") = True OrElse lowered.Contains(".m4v") = True Then
                                    BodyMode += "<A HREF=""" & url & """><video name=""media" & intvar3 & """><source src=""" & url & """></video></A>"
                                    intvar3 += 1
                                ElseIf lowered.Contains(".mp3") = True OrElse lowered.Contains(".wav") = True OrElse lowered.Contains(".m4a") = True Then
                                    ' Audio files also use a video element, but with controls so
                                    ' they can be played from the page. They share the intvar3
                                    ' numbering with videos, and images never take a number.
                                    BodyMode += "<A HREF=""" & url & """><video controls name=""media" & intvar3 & """><source src=""" & url & """></video></A>"
                                    intvar3 += 1
                                Else
                                    ' Anything not matched as video or audio is treated as an
                                    ' image.
                                    BodyMode += "<A HREF=""" & url & """><IMG SRC=""" & url & """></IMG></A>"
                                End If
                            Next

                            BodyMode = BodyMode & "</SECTION></BODY></HTML>"
                            ' The name uses the current time string with slashes and colons turned
                            ' into periods, since neither is allowed in a Windows file name. Other
                            ' characters of that string stay as they are.
                            Dim filenamevar = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\gallery_" & Now.ToString.Replace("/", ".").Replace(":", ".") & ".html"
                            Dim writer378 As System.IO.StreamWriter
                            ' Encoding.UTF8 writes a byte order mark, so the browser reads the page as UTF-8.
                            Dim enc As System.Text.Encoding = System.Text.Encoding.UTF8
                            ' Append is False, so a file with the same name is replaced rather
                            ' than extended.
                            writer378 = My.Computer.FileSystem.OpenTextFileWriter(filenamevar, False, enc)
                            ' The writer is closed before navigating so the whole page is on disk
                            ' when the browser reads it.
                            writer378.WriteLine(BodyMode) : writer378.Close()

                            ' clearbrowser runs only before the older control navigates; WebView2
                            ' navigates directly.
                            If webviewinstalled = True Then
                                wb2c.CoreWebView2.Navigate(filenamevar)
                            Else
                                clearbrowser()

                                webbrowser1control.Navigate(filenamevar)
                            End If
                        End If
                    End If

                End If
            Catch
            End Try
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Toggles flpGridPanel only when loading is 4 and Panel1 has focus; in any other state the key
    ''' does nothing.
    ''' </summary>
    Private Sub gridfunction()
        Try
            ' Visibility decides the direction: a visible grid is hidden and a hidden one is
            ' brought back.
            If loading = 4 AndAlso Panel1.Focused = True AndAlso flpGridPanel.Visible = True Then
                hidegrid()
            ElseIf loading = 4 AndAlso Panel1.Focused = True AndAlso flpGridPanel.Visible = False Then
                bringbackgrid()
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves Panel1 and eight labels, so the hotkeys work whichever of them holds
    ''' focus. The first matching ElseIf branch wins, so the order of the state tests decides what a
    ''' key means. The same letter does different things in the browser, PDF, media and slideshow
    ''' states. An exception from a called routine is swallowed by the outer Catch, which also skips
    ''' the remaining checks for that key press.
    ''' </summary>
    Private Sub Panel1_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles Panel1.PreviewKeyDown, Label1.PreviewKeyDown, Label3.PreviewKeyDown, Label2.PreviewKeyDown, Label4.PreviewKeyDown, Label5.PreviewKeyDown, Label8.PreviewKeyDown, Label7.PreviewKeyDown, Label6.PreviewKeyDown

        Try

            ' Every state-specific hotkey is skipped while frmmp4tube.CoverBitMaps holds items.
            ' Only the F key at the end still responds then.
            If frmmp4tube.CoverBitMaps.Count = 0 Then

                '&&&&&&&&&&&&&&&&&&&&&&&&&&BROWSER HOTKEYS&&&&&&&&&&&&&&&&&&&&&&&&&&
                'browser hotkeys (attached panels)
                If (webbrowser1control.Visible = True OrElse wb2c.Visible = True) AndAlso bookmarks.Visible = True Then

                    'registered pro hotkeys
                    If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then


                        ' closevar is set before Close because Close raises the form's closing
                        ' events synchronously, so any handler reading closevar already sees 1.
                        If e.KeyCode = Keys.H Then : closevar = 1 : Me.Close() : End If
                        ' P and M depend on the older browser control and are ignored when
                        ' WebView2 is installed.
                        If e.KeyCode = Keys.P AndAlso webviewinstalled = False Then : retrievelinkb() : End If
                        If e.KeyCode = Keys.F8 Then : loadasetoffilessub() : End If
                        If e.KeyCode = Keys.U Then : opennewwindow() : End If
                        If e.KeyCode = Keys.J Then : removetab() : End If
                        If e.KeyCode = Keys.Z Then : newtabpage() : End If
                        If e.KeyCode = Keys.V Then : pdfeditorload() : End If
                        ' C opens linkvar in a new tab, using whatever value linkvar holds at the
                        ' moment of the key press.
                        If e.KeyCode = Keys.C Then : newtabpagelink(linkvar) : End If

                        'browser bar (webview2) hotkeys
                        If e.KeyCode = Keys.K Then : GoBackToolStripMenuItem.PerformClick() : End If
                        ' Most browser-bar keys click the matching menu item, so they run the same
                        ' code as the menus.
                        If e.KeyCode = Keys.S Then : StopToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.G Then : GoForwardToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.R Then : RefreshToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.Insert Then : HideWebBrowserToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.OemQuotes Then : OpenNewBrowserToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.W Then : HomeToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.Q Then : SearchToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.O Then : LoadUrlToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.Y Then : LoadAPdfFileToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.OemSemicolon AndAlso webviewinstalled = False Then : CopyUrlToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.M AndAlso webviewinstalled = False Then : copyselectedfileaddressb() : End If
                        If e.KeyCode = Keys.OemQuestion Then : openfolderdir() : End If
                        If e.KeyCode = Keys.Space Then : maximize() : End If
                        If e.KeyCode = Keys.Oemtilde Then : refreshcontentToolStripMenuItem14.PerformClick() : End If
                        ' Left and Right switch tabs only while Tabcontrol1 is shown. In the media
                        ' branch the same keys move between videos only while it is hidden.
                        If e.KeyCode = Keys.Left AndAlso Tabcontrol1.Visible Then : nexttableft() : End If
                        If e.KeyCode = Keys.Right AndAlso Tabcontrol1.Visible Then : nexttabright() : End If

                        'all other hotkeys (when not in registered and pro state)
                    Else

                        ' Without registration this branch keeps a smaller set: tab open and
                        ' close, closing the window, navigation, maximize, content refresh and tab
                        ' switching.
                        If e.KeyCode = Keys.J Then : removetab() : End If
                        If e.KeyCode = Keys.Z Then : newtabpage() : End If
                        If e.KeyCode = Keys.H Then : closevar = 1 : Me.Close() : End If

                        'browser bar (webview2) hotkeys
                        If e.KeyCode = Keys.K Then : GoBackToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.S Then : StopToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.G Then : GoForwardToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.R Then : RefreshToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.Insert Then : HideWebBrowserToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.OemQuotes Then : OpenNewBrowserToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.Space Then : maximize() : End If
                        If e.KeyCode = Keys.Oemtilde Then : refreshcontentToolStripMenuItem14.PerformClick() : End If
                        If e.KeyCode = Keys.Left AndAlso Tabcontrol1.Visible Then : nexttableft() : End If
                        If e.KeyCode = Keys.Right AndAlso Tabcontrol1.Visible Then : nexttabright() : End If

                    End If
                    '&&&&&&&&&&&&&&&&&&&&&&&&&&BROWSER HOTKEYS&&&&&&&&&&&&&&&&&&&&&&&&&&

                    '********************PDF VIEWER HOTKEYS********************
                    'pdf hotkeys  (any panel)
                ElseIf AxAcroPDF1.Visible = True AndAlso bookmarks.Visible = False Then
                    'registered pro hotkeys
                    If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then

                        ' The PDF branch has keys only in the registered state. When unregistered,
                        ' only the F key at the end responds here.
                        If e.KeyCode = Keys.Delete Then : HidePdfViewerToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.O Then : ChangeLayoutToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.H Then : closevar = 1 : Me.Close()
                        End If
                        If e.KeyCode = Keys.Y Then : LoadAPdfFileToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.P Then : GoToPageToolStripMenuItem.PerformClick() : End If
                        If e.KeyCode = Keys.OemMinus Then : zoomoutToolStripMenuItem10.PerformClick() : End If
                        If e.KeyCode = Keys.Oemplus Then : zoominToolStripMenuItem.PerformClick() : End If
                        ' The quote key opens the browser through frmmp4tube rather than through
                        ' this form's menu.
                        If e.KeyCode = Keys.OemQuotes Then : frmmp4tube.openbrowser2() : End If
                        If e.KeyCode = Keys.J Then : removetab() : End If
                        If e.KeyCode = Keys.Space Then : maximize() : End If
                        If e.KeyCode = Keys.Left AndAlso Tabcontrol1.Visible Then : nexttableft() : End If
                        If e.KeyCode = Keys.Right AndAlso Tabcontrol1.Visible Then : nexttabright() : End If

                    End If
                    '********************PDF VIEWER HOTKEYS********************

                    '&&&&&&&&&&&&&&&&&&&&&&&&&&MEDIA HOTKEYS&&&&&&&&&&&&&&&&&&&&&&&&&& 
                    'media primary hotkeys (all windows except slideshow editors and full image galleries)
                ElseIf loading <> 5 AndAlso webbrowser1control.Visible = False AndAlso AxAcroPDF1.Visible = False AndAlso panel2.Visible = False Then
                    'registered pro hotkeys
                    If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then

                        ' The keys in this block need registration, while the keys after its End
                        ' If run in the media state either way.
                        If e.KeyCode = Keys.Oemtilde Then : viewinfolderexplorer() : End If
                        If e.KeyCode = Keys.C Then : addcontent() : End If
                        If e.KeyCode = Keys.O Then : removecontent() : End If
                        If e.KeyCode = Keys.Q Then : addrandomcontent() : End If
                        If e.KeyCode = Keys.Y Then : addidenticalcontent() : End If
                        If e.KeyCode = Keys.U Then : newplaylist() : End If
                        If e.KeyCode = Keys.Z Then : reloadfolder2() : End If
                        If e.KeyCode = Keys.G Then : saveplaylist() : End If
                        ' Delete sorts the folder in the media state, whereas in the PDF state the
                        ' same key hides the viewer.
                        If e.KeyCode = Keys.Delete Then : sortfolder() : End If
                        If e.KeyCode = Keys.Oemcomma Then : moveleft() : End If
                        If e.KeyCode = Keys.OemPeriod Then : moveright() : End If
                        If e.KeyCode = Keys.OemSemicolon Then : reloadfolder0() : End If
                        If e.KeyCode = Keys.OemQuotes Then : customintervalprompt() : End If
                    End If
                    'secondary media hotkeys (available in every state)
                    If e.KeyCode = Keys.F11 Then : gridfunction() : End If
                    ' The keys from here down to NumPad9 work without registration.
                    If e.KeyCode = Keys.W Then : individualslideshowsub() : End If
                    If e.KeyCode = Keys.S Then : restartmedia() : End If
                    If e.KeyCode = Keys.R Then : loadvideorandom() : End If
                    If e.KeyCode = Keys.M Then : loadplaylist() : End If
                    If e.KeyCode = Keys.J Then : stopbutton() : End If
                    If e.KeyCode = Keys.OemQuestion Then : changeplayorder() : End If
                    If e.KeyCode = Keys.H Then : closevar = 1 : Me.Close() : End If
                    ' The arrow keys move between items and change the delay only while
                    ' Tabcontrol1 is hidden. Up calls decreasedelay and Down calls increasedelay.
                    If e.KeyCode = Keys.Left AndAlso Tabcontrol1.Visible = False Then : NextVideoLeft() : End If
                    If e.KeyCode = Keys.Right AndAlso Tabcontrol1.Visible = False Then : NextVideoRight() : End If
                    If e.KeyCode = Keys.Up AndAlso Tabcontrol1.Visible = False Then : decreasedelay() : End If
                    If e.KeyCode = Keys.Down AndAlso Tabcontrol1.Visible = False Then : increasedelay() : End If
                    If e.KeyCode = Keys.OemOpenBrackets Then : skipbackward() : End If
                    If e.KeyCode = Keys.OemCloseBrackets Then : skipforward() : End If
                    If e.KeyCode = Keys.Space Then : maximize() : End If
                    ' explorer.exe with "/select," opens the containing folder with the file at
                    ' filelocation highlighted.
                    If e.KeyCode = Keys.Insert Then : Process.Start("explorer.exe", "/select," & filelocation) : End If
                    If e.KeyCode = Keys.F2 Then
                        Try
                            ' The Substring keeps the leading separator, so for C:\v\a.mp4 the
                            ' target is the Desktop path plus "\" plus "\a.mp4". Any exception
                            ' from the copy shows the same message.
                            My.Computer.FileSystem.CopyFile(filelocation, Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\" & filelocation.Substring(filelocation.LastIndexOf(Path.DirectorySeparatorChar)))
                        Catch
                            MsgBox("The file already exists!", MsgBoxStyle.Exclamation, "")
                        End Try
                    End If
                    If e.KeyCode = Keys.P Then : pauseplay() : End If
                    If e.KeyCode = Keys.K Then : jumptotrack() : End If
                    If e.KeyCode = Keys.Oemplus Then : volumeup() : End If
                    If e.KeyCode = Keys.OemMinus Then : volumedown() : End If

                    ' NumPad0 to NumPad9 act only while the player state is playing, so paused or
                    ' stopped media ignore them.
                    If e.KeyCode = Keys.NumPad0 AndAlso AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                        Try
                            randomframe()
                        Catch
                        End Try
                    End If

                    If e.KeyCode = Keys.NumPad1 AndAlso AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                        Try
                            ' NumPad1 through NumPad9 seek to tenths of the duration. For a
                            ' 200-second file, NumPad3 sets the position to 200 × 0.3 = 60
                            ' seconds. If accessing the duration throws, the inner Catch drops the
                            ' key.
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = AxWindowsMediaPlayer1.currentMedia.duration * 0.1
                        Catch
                        End Try
                    End If

                    If e.KeyCode = Keys.NumPad2 AndAlso AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                        Try
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = AxWindowsMediaPlayer1.currentMedia.duration * 0.2
                        Catch
                        End Try
                    End If

                    If e.KeyCode = Keys.NumPad3 AndAlso AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                        Try
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = AxWindowsMediaPlayer1.currentMedia.duration * 0.3
                        Catch
                        End Try
                    End If

                    If e.KeyCode = Keys.NumPad4 AndAlso AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                        Try
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = AxWindowsMediaPlayer1.currentMedia.duration * 0.4
                        Catch
                        End Try
                    End If

                    If e.KeyCode = Keys.NumPad5 AndAlso AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                        Try
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = AxWindowsMediaPlayer1.currentMedia.duration * 0.5
                        Catch
                        End Try
                    End If

                    If e.KeyCode = Keys.NumPad6 AndAlso AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                        Try
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = AxWindowsMediaPlayer1.currentMedia.duration * 0.6
                        Catch
                        End Try
                    End If

                    If e.KeyCode = Keys.NumPad7 AndAlso AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                        Try
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = AxWindowsMediaPlayer1.currentMedia.duration * 0.7
                        Catch
                        End Try
                    End If

                    If e.KeyCode = Keys.NumPad8 AndAlso AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                        Try
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = AxWindowsMediaPlayer1.currentMedia.duration * 0.8
                        Catch
                        End Try
                    End If

                    If e.KeyCode = Keys.NumPad9 AndAlso AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                        Try
                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = AxWindowsMediaPlayer1.currentMedia.duration * 0.9
                        Catch
                        End Try
                    End If

                    '&&&&&&&&&&&&&&&&&&&&&&&&&&MEDIA HOTKEYS&&&&&&&&&&&&&&&&&&&&&&&&&& 

                    '********************SLIDESHOW EDITOR HOTKEYS********************
                    'slideshow editor hotkeys and content browser hotkeys
                ElseIf loading = 5 AndAlso webbrowser1control.Visible = False AndAlso AxAcroPDF1.Visible = False AndAlso panel2.Visible = False Then
                    ' This branch needs loading = 5 with the browser, PDF viewer and panel2
                    ' hidden, and its keys need no registration.
                    If e.KeyCode = Keys.S Then : restartdiscfile() : End If
                    If e.KeyCode = Keys.R Then : randomizediscplayer() : End If
                    If e.KeyCode = Keys.H Then : closevar = 1 : Me.Close() : End If
                    ' Moves are wrapped in dcf and ecf. Each pass enables only the MDI child whose
                    ' Panel1 has focus, so the move runs with the other children disabled.
                    If e.KeyCode = Keys.Left Then : dcf() : previousdiscfileleft() : ecf() : End If
                    If e.KeyCode = Keys.Right Then : dcf() : nextdiscfileright() : ecf() : End If
                    ' Up and Down run only the two enable passes and change nothing else.
                    If e.KeyCode = Keys.Up Then : dcf() : ecf()
                    End If
                    If e.KeyCode = Keys.Down Then : dcf() : ecf()
                    End If
                    If e.KeyCode = Keys.OemOpenBrackets Then : reverseframesskip() : End If
                    If e.KeyCode = Keys.OemCloseBrackets Then : skipframesforward() : End If
                    If e.KeyCode = Keys.Space Then : maximize() : End If
                    ' P calls PauseMedia here, not pauseplay as in the media state.
                    If e.KeyCode = Keys.P Then : PauseMedia() : End If
                    If e.KeyCode = Keys.K Then : jumptodiscfile() : End If
                    If e.KeyCode = Keys.M Then : mutedpaudio() : End If
                    If e.KeyCode = Keys.C Then : copydisplay() : End If
                    If e.KeyCode = Keys.J Then : discstopbutton() : End If
                    If e.KeyCode = Keys.Z Then : Shuffleplayback.PerformClick() : End If
                    If e.KeyCode = Keys.O Then : desireddurationsub() : End If
                    If e.KeyCode = Keys.V Then : reloaddiscfolder() : End If
                    If e.KeyCode = Keys.Oemplus Then : increasediscfilevol() : End If
                    If e.KeyCode = Keys.OemMinus Then : decreasediscfilevol() : End If
                    '********************SLIDESHOW EDITOR HOTKEYS********************

                End If
            End If

            'media and browser hotkeys
            If e.KeyCode = Keys.F Then : frmmp4tube.fullscreen() : End If
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Lets the user pick a folder, starting at pictureFolder, and opens it in the browser. Cancel
    ''' leaves pgvar, tempurl and the page unchanged.
    ''' </summary>
    Private Sub openfolderdir()
        Try
            FolderBrowserDialog4.SelectedPath = pictureFolder
            If FolderBrowserDialog4.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' pgvar and tempurl are set before navigatebrowser is called, so both already hold
                ' the new values during navigation.
                pgvar = 0
                tempurl = FolderBrowserDialog4.SelectedPath
                navigatebrowser(FolderBrowserDialog4.SelectedPath)

            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Clears mute on myPlayer and unchecks the mute menu item so the menu matches the player.
    ''' </summary>
    Private Sub unmute()
        myPlayer.Audio.Mute = False
        muteToolStripMenuItem13.Checked = False
    End Sub
    ''' <summary>
    ''' If no child's Panel1 has focus, every child ends up disabled. Any exception in the loop,
    ''' such as an MDI child that is not a frmblank, ends the pass early.
    ''' </summary>
    Private Sub ecf()
        'enables only the mdi child whose panel has the focus
        Try
            For Each childform As frmblank In frmmp4tube.MdiChildren
                If childform.Panel1.Focused = False Then
                    childform.Enabled = False
                Else
                    childform.Enabled = True
                End If
            Next
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Every MDI child is visited, this form included, so the form whose panel has focus is enabled
    ''' again even if an earlier pass disabled it.
    ''' </summary>
    Private Sub dcf()
        'enables only the mdi child whose panel has the focus
        Try
            For Each childform As frmblank In frmmp4tube.MdiChildren
                If childform.Panel1.Focused = False Then
                    childform.Enabled = False
                Else
                    childform.Enabled = True
                End If
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Flips the mute state of myPlayer and leaves the volume as it was. Errors from the player are
    ''' swallowed.
    ''' </summary>
    Private Sub mutevolsdiscplayer()
        Try
            If myPlayer.Audio.Mute = False Then
                myPlayer.Audio.Mute = True
            Else
                myPlayer.Audio.Mute = False
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Lowers the volume by 0.1 per press and mutes once it falls below 0.1. From 0.25, one press
    ''' gives 0.15 and the next gives 0.05, which mutes. Mute is set here but never cleared.
    ''' </summary>
    Private Sub decreasediscfilevol()
        Try
            myPlayer.Audio.Volume -= 0.1
            If myPlayer.Audio.Volume < 0.1 Then
                myPlayer.Audio.Mute = True
            End If
        Catch
        End Try
    End Sub

End Class
