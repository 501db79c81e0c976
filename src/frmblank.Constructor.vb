' Sets up a form in one of two ways, picked by the constructor argument. With any value but 5 it
' loads the designer layout, reads the Media Player effect preset and checks whether the WebView2
' runtime is present. With 5 it becomes a bare video surface, where a PVS.MediaPlayer player draws
' straight onto the form and mouse and resize events are wired to it. In that setup PlayMedia,
' PauseMedia and StopMedia share stopvar, discplayvar and myplayerstatus: PlayMedia runs only
' while stopvar is 0 and sets it to 1, and StopMedia sets it back. Player events call back in, so
' reaching the end runs StopMedia and each position change refreshes disctimevar.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Web
Imports System.Web.HttpUtility
Imports AxWMPLib
Imports Gnostice.Controls.WinForms
Imports Gnostice.Documents
Imports Gnostice.Documents.Exceptions
Imports Gnostice.Documents.Formatting
Imports Gnostice.Fonts
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu
Imports System.Windows.Forms.VisualStyles
Imports System.Windows.Forms
Imports System.Windows
Imports System.Management
Imports System.Buffer
Imports Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports System.StringComparison
Imports WMPLib
Imports System.Security.Principal
Imports Microsoft.Web.WebView2
Imports Microsoft.Web.WebView2.Core
Imports System.Web.WebPages
Imports System.Web.HttpServerUtility

Imports System.Data.OleDb
Imports System.Windows.Shapes

Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf.IO
Imports System.Data.SqlClient
Imports Microsoft.WindowsAPICodePack.Sensors
Partial Public Class frmblank
    ''' <summary>
    ''' Setting this to False forces webviewinstalled to False after the runtime check in the
    ''' constructor, whatever that check found.
    ''' </summary>
    Dim webview0 As Boolean = True
    Dim stopvar As Integer = 0
    Dim sortvar As Integer = 0
    ''' <summary>
    ''' Set to 0 when PlayMedia starts playback and to 1 by StopMedia.
    ''' </summary>
    Dim discplayfunctionsvar As Integer = 0

    Public webviewinstalled As Boolean = False
    Public wb2c As New Microsoft.Web.WebView2.WinForms.WebView2()

    Dim pdfdoc As New PdfDocument
    Dim pagesprint As Integer
    Dim disccontrol As Integer = 0
    Dim docvar As Integer = 0
    Public lastvar As Integer = 0
    Dim count1 As Integer = 1
    Private count2 As Integer = 1
    Public tempvar As Integer = 0
    ''' <summary>
    ''' Starts at -1, a value that is not an index into any list.
    ''' </summary>
    Public selection0 As Integer = -1
    Dim bm As Bitmap
    Dim zoomratio As Double = 1.05
    Dim webbrowservar As Integer = 0
    Dim webskip As Integer = 0
    Dim totaltimevar As String = "00:00:00"
    Dim myplayerstatus As String = "Ready"
    Dim isInitializing As Boolean = True
    Dim playorder As Integer = 0
    Public NewGrid As New CustomDataGridView
    Dim thumbimages As New List(Of Bitmap)
    Dim playratevar As Double = 1

    Private moveform As Boolean = False
    Dim statusvar As String = "Done"
    Dim playvar As Integer = 0
    Dim playvar2 As Integer = 4
    Dim playvar3 As Integer = 4
    Dim pausevar As Integer = 0
    Dim playlistitemnumber As Integer = 0
    Public volume As Integer = 100
    Dim startvalue As Integer = 0
    Dim newlist As New List(Of String)
    Dim pictureFileList0 As New List(Of String)
    Public pictureFileList As New List(Of String)
    Public pictureFileList2 As New List(Of String)
    Public var5 As Integer = 0
    Dim setbordervar As Integer = 0
    Public uimode As Integer = 0
    Dim filelocation As String = "Nothing Selected"
    Public volvar As Integer = 0
    Public playlistmode As Integer = 3
    Dim workinglink As String = ".com/watch?v="
    Dim sourcevar As String = "https://www.google.com/"
    Dim skipvar As Integer = 0
    Dim openplaylistfiletypes As String = "Playlist files (*.m3u)|*.m3u"
    ''' <summary>
    ''' Wildcard patterns in the "*.ext" form, unlike the dot-only extension lists below them.
    ''' </summary>
    Dim discfiletypes() As String = {"*.3g2", "*.3gp", "*.3gp2", "*.3gpp", "*.adts", "*.asf", "*.avi", "*.m2ts", "*.m4v", "*.mkv", "*.mov", "*.mp4", "*.mts", "*.vob", "*.webm", "*.wmv"}
    Dim filetypes0() As String = {"*.m4a", "*.mp3", "*.cda", "*.wav", "*.aac", "*.ac3", "*.wma", "*.mid", "*.midi", "*.mp4", "*.m4v", "*.avi", "*.mpg", "*.mpeg", "*.wmv", "*.mov", "*.mkv", "*.flv", "*.swf", "*.webp", "*.gif", "*.tif", "*.tiff", "*.jpg", "*.jpeg", "*.png", "*.bmp", "*.ico"}
    ''' <summary>
    ''' Extensions with a leading dot but no wildcard, so they can be matched directly against a
    ''' file's extension.
    ''' </summary>
    Dim filetypes() As String = {".webp", ".swf", ".gif", ".tif", ".tiff", ".jpg", ".jpeg", ".png", ".bmp", ".ico"}
    Dim filetypes1() As String = {".m4a", ".mp3", ".cda", ".wav", ".aac", ".ac3", ".wma", ".mid", ".midi"}
    Dim filetypes2() As String = {".tif", ".tiff", ".jpg", ".jpeg", ".png", ".bmp", ".ico"}
    Dim filetypes3() As String = {".gif"}
    Dim filetypes4() As String = {".gif", ".tif", ".tiff", ".jpg", ".jpeg", ".png", ".bmp", ".ico"}
    Dim filetypes5() As String = {".pdf", ".doc", ".docx", ".xls", ".xlsx", ".ods", ".txt"}
    ''' <summary>
    ''' Dialog filter strings take the form of a description, a bar, then semicolon-separated
    ''' patterns; the text before the bar is what the user sees.
    ''' </summary>
    Dim openfiletypes As String = "Image/Audio/Video media files (*.m4a; *.mp3; *.cda; *.wav; *.aac; *.ac3; *.wma; *.mid; *.midi; *.mp4; *.m4v; *.avi; *.mpg; *.mpeg; *.wmv; *.mov; *.mkv; *.flv; *.swf; *.webp; *.gif; *.tif; *.tiff; *.jpg; *.jpeg; *.png; *.bmp; *.ico)|*.m4a; *.mp3; *.cda; *.wav; *.aac; *.ac3; *.wma; *.mid; *.midi; *.mp4; *.m4v; *.avi; *.mpg; *.mpeg; *.wmv; *.mov; *.mkv; *.flv; *.swf; *.webp; *.gif; *.tif; *.tiff; *.jpg; *.jpeg; *.png; *.bmp; *.ico"
    Dim gallerytypes1 As String = "Image media files (*.gif; *.jpg; *.jpeg; *.png; *.bmp; *.ico)|*.gif; *.jpg; *.jpeg; *.png; *.bmp; *.ico"
    Dim gallerytypes2 As String = "Image/Audio/Video media files (*.m4a; *.mp3; *.wav; *.mp4; *.m4v; *.gif; *.jpg; *.jpeg; *.png; *.bmp; *.ico)|*.m4a; *.mp3; *.wav; *.mp4; *.m4v; *.gif; *.jpg; *.jpeg; *.png; *.bmp; *.ico"
    Dim documentfiletypes As String = "Document files (*.pdf; *.doc; *.docx; *.html; *.htm; *.xls; *.xlsx; *.ods; *.txt)|*.pdf; *.doc; *.docx; *.html; *.htm; *.xls; *.xlsx; *.ods; *.txt"
    Dim pdffiles As String = "PDF Document files (*.pdf)|*.pdf"
    Public webbrowser1control As New CustomWebBrowser 'create new instance
    Public Tabcontrol1 As New CustomTabControl 'create new instance
    Dim tabpage1 As New CustomTabPage
    Dim pluspage As New CustomTabPage
    Public AxAcroPDF1 As New DocumentViewer
    Dim panel2 As New CustomPanel
    Public bookmarks As New ToolStrip()
    Dim addbutton As New ToolStripButton()
    Dim minusbutton As New ToolStripButton()
    Dim tabbutton As New ToolStripButton()
    Dim closetabbutton As New ToolStripButton()
    Dim openbrowserbutton As New ToolStripButton()
    Dim homebutton As New ToolStripButton()
    Dim backbutton As New ToolStripButton()
    Dim forwardbutton As New ToolStripButton()
    Dim sstopbutton As New ToolStripButton()
    Dim refreshbutton As New ToolStripButton()
    Dim hidebutton As New ToolStripButton()
    Dim maximierestorebutton As New ToolStripButton()
    Dim pdfentertext As New ToolStripButton()
    Dim pdfenterimage As New ToolStripButton()
    Dim pdfblankpage As New ToolStripButton()
    Dim pdfjoinfiles As New ToolStripButton()
    Dim pdfsplitfiles As New ToolStripButton()
    Dim openpdffile As New ToolStripButton()
    Dim pdfinsertheading As New ToolStripButton()
    Dim upgradeavailable As New ToolStripButton()
    Dim bmlabel0 As New ToolStripDropDownButton()
    Dim generatesub As New ToolStripDropDownButton()

    ''' <summary>
    ''' Each seed is the current tick count reduced modulo Int32.MaxValue, so the Long fits the
    ''' Integer that the Random constructor takes.
    ''' </summary>
    Dim g0 As New System.Random(CType(System.DateTime.Now.Ticks Mod System.Int32.MaxValue, Integer))
    Dim rn0 As New System.Random(CType(System.DateTime.Now.Ticks Mod System.Int32.MaxValue, Integer))
    Dim rn1 As New System.Random(CType(System.DateTime.Now.Ticks Mod System.Int32.MaxValue, Integer))
    Dim rn2 As New System.Random(CType(System.DateTime.Now.Ticks Mod System.Int32.MaxValue, Integer))
    Dim rn3 As New System.Random(CType(System.DateTime.Now.Ticks Mod System.Int32.MaxValue, Integer))
    Dim rn4 As New System.Random(CType(System.DateTime.Now.Ticks Mod System.Int32.MaxValue, Integer))
    Dim rn5 As New System.Random(CType(System.DateTime.Now.Ticks Mod System.Int32.MaxValue, Integer))

    ''' <summary>
    ''' Only a loadingvar of 5 builds the player setup; every other value builds the standard
    ''' designer form.
    ''' </summary>
    Public Sub New(ByVal loadingvar As Integer)
        ' The outer Catch drops any exception from either branch, so a failure part way through
        ' leaves the form partly set up with no error shown.
        Try
            If loadingvar <> 5 Then
                ' This call is required by the designer.
                InitializeComponent()
                ' Add any initialization after the InitializeComponent() call.
                Me.ContextMenuStrip = ContextMenuStrip1


                ' The current user's SID is used as the subkey name under HKEY_USERS, which
                ' reaches that user's own hive. If the key is absent, settingsvar is left as it
                ' was.
                Dim currentUser As WindowsIdentity = WindowsIdentity.GetCurrent()
                ' Define the registry path
                Dim registryPath As String = $"{currentUser.User.Value}\Software\Microsoft\MediaPlayer\Preferences"
                ' Open the registry key under HKEY_USERS
                Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.Users.OpenSubKey(registryPath, True)
                ' Check if the key is not null
                If key IsNot Nothing Then
                    settingsvar = key.GetValue("CurrentEffectPreset")
                    key.Close()
                End If


                Try
                    ' The call throws when no WebView2 runtime is found; both that Catch and an
                    ' empty result leave webviewinstalled False.
                    Dim browserVersion As String = CoreWebView2Environment.GetAvailableBrowserVersionString()
                    If browserVersion <> Nothing Then
                        webviewinstalled = True
                    Else
                        webviewinstalled = False
                    End If
                Catch ex As Exception
                    webviewinstalled = False
                End Try
                If webview0 = False Then
                    webviewinstalled = False
                End If
            Else
                Me.ContextMenuStrip = ContextMenuStrip5
                ' In the player setup the form's own mouse, wheel and resize events are wired up,
                ' because the video is drawn onto the form itself.
                Me.Controls.Add(panel2)
                AddHandler Me.MouseUp, AddressOf Me.mudp
                AddHandler Me.MouseDown, AddressOf Me.mddp
                AddHandler Me.MouseMove, AddressOf Me.mmdp
                ' A mouse click also runs panel2_resize, so the display mode is reapplied after
                ' the full-aspect menu item in frmmp4tube has been toggled.
                AddHandler Me.MouseClick, AddressOf Me.panel2_resize
                AddHandler Me.MouseWheel, AddressOf Me.panel2mousewheel
                AddHandler Me.Resize, AddressOf Me.panel2_resize
                AddHandler Me.SizeChanged, AddressOf Me.panel2_resize
                ' Entering the form with the mouse hands focus to Panel1 through focuspanel,
                ' subject to that method's checks.
                AddHandler Me.MouseEnter, AddressOf Me.focuspanel

                Dim currentUser As WindowsIdentity = WindowsIdentity.GetCurrent()
                ' Define the registry path
                Dim registryPath As String = $"{currentUser.User.Value}\Software\Microsoft\MediaPlayer\Preferences"
                ' Open the registry key under HKEY_USERS
                Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.Users.OpenSubKey(registryPath, True)
                ' Check if the key is not null
                If key IsNot Nothing Then
                    settingsvar = key.GetValue("CurrentEffectPreset")
                    key.Close()
                End If
                Try
                    ' The player is created only when Media Foundation is present. If it is not,
                    ' myPlayer is not created here, and later calls on it throw; panel2_resize and
                    ' PlayMedia catch those.
                    If PVS.MediaPlayer.Player.MFPresent Then
                        myPlayer = New PVS.MediaPlayer.Player
                        myPlayer.Display.Window = Me
                        ' Repeat keeps the media looping, and SleepDisabled stops the system from
                        ' sleeping during playback.
                        myPlayer.Repeat = True
                        myPlayer.SleepDisabled = True
                        myPlayer.Display.DragEnabled = False
                        ' The end of the media runs StopMedia through mpended3, and each position
                        ' change updates the remaining time through mpended2.
                        AddHandler myPlayer.Events.MediaEnded, AddressOf mpended3
                        AddHandler myPlayer.Events.MediaStarted, AddressOf mpstarted
                        AddHandler myPlayer.Events.MediaPositionChanged, AddressOf mpended2
                    End If
                Catch
                End Try
                InitializeComponent()
                isInitializing = False

            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless loading is 5. With the full-aspect item in frmmp4tube unchecked the
    ''' video uses Stretch; with it checked it uses CoverDisplay. Both use the Normal shape.
    ''' </summary>
    Private Sub panel2_resize()
        Try
            If loading = 5 Then
                If Not frmmp4tube.FullAspectRatioToolStripMenuItem.Checked Then
                    myPlayer.Display.Mode = PVS.MediaPlayer.DisplayMode.Stretch
                    myPlayer.Display.Shape = PVS.MediaPlayer.DisplayShape.Normal
                ElseIf frmmp4tube.FullAspectRatioToolStripMenuItem.Checked Then
                    myPlayer.Display.Mode = PVS.MediaPlayer.DisplayMode.CoverDisplay
                    myPlayer.Display.Shape = PVS.MediaPlayer.DisplayShape.Normal
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub copydisplay()
        ' Copies the player's current display image to the clipboard.
        myPlayer.Copy.ToClipboard()
    End Sub

    Private Sub mpstarted()
        DoubleBuffered = True
    End Sub
    Private Sub mpended3()
        StopMedia()
        DoubleBuffered = True

    End Sub
    Private Sub mpended2()
        ' Stores the time left to the end as a TimeSpan string; for example, 90000 ms remaining
        ' gives "00:01:30".
        disctimevar = TimeSpan.FromMilliseconds(myPlayer.Position.ToEnd.TotalMilliseconds).ToString()
        DoubleBuffered = True
    End Sub
    Private Sub discplayermove()
        ' The move is handed to frmmp4tube, and focus then returns to this form.
        frmmp4tube.MoveForm()
        Focus()
    End Sub

    Private Sub PlayMedia(source As String)
        Try
            ' The stopvar guard makes repeated calls do nothing until StopMedia resets stopvar.
            ' Because stopvar is set to 1 before Play, it stays 1 even if a later step throws.
            If stopvar = 0 Then
                discplayfunctionsvar = 0
                disccontrol = 0
                discplayvar = 1
                playvar2 = 4
                playvar3 = 4
                stopvar = 1
                totaltimevar = "00:00:00"
                ' Time and metadata are cleared first, so values from the previous item are not
                ' shown while the new one loads.
                disctimevar = Nothing
                myMetadata = Nothing
                If source <> Nothing Then
                    ' The source string is parsed with CInt as an index into pictureFileList; for
                    ' example, "2" plays pictureFileList(2). A non-numeric or out-of-range value
                    ' throws, and the Catch drops it.
                    myPlayer.Play(pictureFileList(pictureFileList.IndexOf(pictureFileList(CInt(source)))))

                End If
                ' Metadata is read right after Play, and panel2_resize reapplies the display mode
                ' for the new media.
                myMetadata = myPlayer.Media.GetMetadata
                panel2_resize()
                Focus()
            End If
        Catch
        End Try

    End Sub
    Private Sub PauseMedia()
        ' Only when the status is Ready or Paused and media is already playing under the player
        ' setup does a call toggle pause and return. Every other case falls through to PlayMedia
        ' with selection3.
        If myplayerstatus = "Ready" OrElse myplayerstatus = "Paused" Then
            If playing() AndAlso discplayvar = 1 Then
                myPlayer.Paused = Not myPlayer.Paused

                Return
            End If

        End If
        ' This fallback does nothing while stopvar is 1, so it starts playback only after a stop.
        PlayMedia(selection3)
    End Sub
    Private Sub StopMedia()
        ' A paused player is passed through PauseMedia first so that pause is toggled off before
        ' Stop.
        If myPlayer.Paused Then
            PauseMedia()

        End If
        discplayfunctionsvar = 1
        disccontrol = 1
        myPlayer.Stop()
        discplayvar = 0
        ' Once the status is "Stopped", PauseMedia no longer toggles pause and instead goes to
        ' PlayMedia, which can run because stopvar is reset just below.
        myplayerstatus = "Stopped"
        stopvar = 0
    End Sub

    Sub focuspanel()
        Try
            ' Focus moves to Panel1 only when frmmp4tube's toolstripfocusvar is 0, when none of
            ' the listed context menus in either form is open, and when the pointer is over
            ' neither frmmp4tube's MenuStrip2 nor its ToolStrip2. This way, entering the form does
            ' not pull focus from a menu or strip in use.
            If (frmmp4tube.toolstripfocusvar = 0 AndAlso Not frmmp4tube.ContextMenuStrip1.Visible AndAlso Not frmmp4tube.ContextMenuStrip2.Visible AndAlso Not ContextMenuStrip1.Visible AndAlso Not ContextMenuStrip2.Visible AndAlso Not ContextMenuStrip3.Visible AndAlso Not ContextMenuStrip4.Visible AndAlso Not ContextMenuStrip5.Visible) Then
                If Not frmmp4tube.MenuStrip2.ClientRectangle.Contains(frmmp4tube.MenuStrip2.PointToClient(Control.MousePosition)) Then 'disabled when mouse is over menustrip
                    If Not frmmp4tube.ToolStrip2.ClientRectangle.Contains(frmmp4tube.ToolStrip2.PointToClient(Control.MousePosition)) Then
                        Panel1.Enabled = True
                        If Not Panel1.Focused Then
                            Panel1.Focus()
                        End If

                    End If
                End If
            End If
        Catch
        End Try
    End Sub
End Class
