' Sets up the main media form before it is shown: it resets the form's counters, colors,
' collections and random generators, then defines the media, image and playlist file filters. It
' then builds the designer controls and turns on double buffering before installing handlers and
' running the browser-version helpers. Last, it records whether a WebView2 runtime is usable and
' refreshes the borders. A resize-direction property keeps the mouse cursor in step with the edge
' being dragged, and two shared properties hold a selection rectangle and a selecting flag for the
' whole class.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports Microsoft.WindowsAPICodePack.Dialogs.Controls
Imports Microsoft.WindowsAPICodePack.Shell
Imports PdfSharp.Pdf
Imports PVS.MediaPlayer

Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so its events can be bound with Handles clauses elsewhere in the class.
    ''' </summary>
    Private WithEvents headingtext As New ToolStripLabel

    Public Property resizeDir() As ResizeDirection
        Get
            Return _resizeDir
        End Get
        Set(ByVal value As ResizeDirection)
            _resizeDir = value
            ' Both corners on the same diagonal share one cursor: BottomLeft and TopRight lie on
            ' the NE-SW line, and BottomRight and TopLeft on the NW-SE line. None and any other
            ' value fall back to the default cursor.
            Select Case value
                Case ResizeDirection.Left, ResizeDirection.Right
                    Me.Cursor = Cursors.SizeWE
                    Exit Select
                Case ResizeDirection.Top, ResizeDirection.Bottom
                    Me.Cursor = Cursors.SizeNS
                    Exit Select
                Case ResizeDirection.BottomLeft, ResizeDirection.TopRight
                    Me.Cursor = Cursors.SizeNESW
                    Exit Select
                Case ResizeDirection.BottomRight, ResizeDirection.TopLeft
                    Me.Cursor = Cursors.SizeNWSE
                    Exit Select
                Case Else
                    Me.Cursor = Cursors.Default
                    Exit Select
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Starts as None, so the cursor is not changed until a direction is assigned through the
    ''' property.
    ''' </summary>
    Private _resizeDir As ResizeDirection = ResizeDirection.None
    Sub New()
        webview0 = True
        tsrecorderopen = 0
        webviewinstalled = False
        filename0 = ""
        recordvar = 0
        var5 = 0
        fullaspectratiovar = 0
        ImageCount = 0
        randomcolorvar1 = Color.White
        randomcolorvar2 = Color.Black
        randomcolorvar3 = Color.Black
        randomcolorvar4 = Color.Black
        GIF = New gifFromScreen()
        filecount = 1
        BitMaps = New List(Of Bitmap)()
        pictureFileList = New List(Of String)()
        recordingvar = Nothing
        pt1029384756 = ""
        rd0 = ""
        key0 = ""
        ' Reducing the tick count modulo 2147483647 keeps the seed between 0 and 2147483646, so
        ' CInt never overflows.
        g0 = New Random(CInt(DateTime.Now.Ticks Mod 2147483647L))
        rn0 = New Random(CInt(DateTime.Now.Ticks Mod 2147483647L))
        rn1 = New Random(CInt(DateTime.Now.Ticks Mod 2147483647L))
        rn2 = New Random(CInt(DateTime.Now.Ticks Mod 2147483647L))
        securityvar = 0
        registration = New frmregistration()
        registered = 0
        rd0serial = 0
        regvar = 0
        msgvar = 0
        playlistvar = 0
        var1 = 0
        var2 = 0
        colormode = 1
        cmdLineArgs = Environment.GetCommandLineArgs()
        playlistfiletypes0 = New String() {".m3u"}
        imagefiletypes = "Image files (*.gif; *.tif; *.tiff; *.jpg; *.jpeg; *.png; *.bmp; *.ico)|*.gif; *.tif; *.tiff; *.jpg; *.jpeg; *.png; *.bmp; *.ico"
        ' Wildcard patterns; filetypes2 holds the same types as bare extensions, and filetypes3
        ' drops the still-image types from gif onward.
        filetypes = New String() {"*.m4a", "*.mp3", "*.cda", "*.wav", "*.aac", "*.ac3", "*.wma", "*.mid", "*.midi", "*.mp4", "*.m4v", "*.avi", "*.mpg", "*.mpeg", "*.wmv", "*.mov", "*.mkv", "*.flv", "*.swf", "*.webp", "*.gif", "*.tif", "*.tiff", "*.jpg", "*.jpeg", "*.png", "*.bmp", "*.ico"}
        filetypes2 = New String() {".m4a", ".mp3", ".cda", ".wav", ".aac", ".ac3", ".wma", ".mid", ".midi", ".mp4", ".m4v", ".avi", ".mpg", ".mpeg", ".wmv", ".mov", ".mkv", ".flv", ".swf", ".webp", ".gif", ".tif", ".tiff", ".jpg", ".jpeg", ".png", ".bmp", ".ico"}
        filetypes3 = New String() {"*.m4a", "*.mp3", "*.cda", "*.wav", "*.aac", "*.ac3", "*.wma", "*.mid", "*.midi", "*.mp4", "*.m4v", "*.avi", "*.mpg", "*.mpeg", "*.wmv", "*.mov", "*.mkv", "*.flv", "*.swf", "*.webp"}
        openfiletypes = "Image/Audio/Video media files (*.m4a; *.mp3; *.cda; *.wav; *.aac; *.ac3; *.wma; *.mid; *.midi; *.mp4; *.m4v; *.avi; *.mpg; *.mpeg; *.wmv; *.mov; *.mkv; *.flv; *.swf; *.webp; *.gif; *.tif; *.tiff; *.jpg; *.jpeg; *.png; *.bmp; *.ico)|*.m4a; *.mp3; *.cda; *.wav; *.aac; *.ac3; *.wma; *.mid; *.midi; *.mp4; *.m4v; *.avi; *.mpg; *.mpeg; *.wmv; *.mov; *.mkv; *.flv; *.swf; *.webp; *.gif; *.tif; *.tiff; *.jpg; *.jpeg; *.png; *.bmp; *.ico"
        playlistfiletypes = "Playlist files (*.m3u)|*.m3u"

        ' This call is required by the designer.
        InitializeComponent()
        ' Together with DoubleBuffer, painting happens off-screen in WM_PAINT only, which reduces
        ' flicker during redraws.
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
        sethandlersclient()

        getieversion()
        selectnewieversion()
        setnewieversion()

        Try
            ' The call throws when no runtime is found, and that case lands in the Catch. In
            ' Visual Basic an empty version string also equals Nothing, so an empty result counts
            ' as not installed.
            If CoreWebView2Environment.GetAvailableBrowserVersionString(Nothing) <> Nothing Then
                webviewinstalled = True
            Else
                webviewinstalled = False
            End If
        Catch
            webviewinstalled = False
        End Try
        ' Acts as an override: when webview0 is False, WebView2 is treated as absent even if the
        ' runtime was found.
        If webview0 = False Then
            webviewinstalled = False
        End If

        refreshborders()
    End Sub

    ''' <summary>
    ''' Shared, so one rectangle is seen by every instance and by code that holds no form reference.
    ''' </summary>
    Public Shared Property SelectedRectangle() As Rectangle
        Get
            Return _SelectedRectangle
        End Get
        Set(ByVal value As Rectangle)
            _SelectedRectangle = Value
        End Set
    End Property


    Public Shared Property IsSelecting() As Boolean
        Get
            Return _IsSelecting
        End Get
        Set(ByVal value As Boolean)
            _IsSelecting = Value
        End Set
    End Property
End Class
