' Holds the field declarations of a Windows Forms window: toolbar and menu items are declared
' WithEvents so handler methods in the partial class can bind to them with Handles clauses,
' alongside the integer flags, strings, colors, lists and file-type arrays the form's logic reads
' and writes. Two helper forms and the selection points are Shared, so every instance of the form
' works on the same copies. The class also imports user32 functions for releasing mouse capture
' and sending window messages, and defines the Win32 hit-test codes such messages can carry.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports Gnostice.Documents.Filters
Imports Gnostice.Documents
Imports System.Threading
Imports System.Drawing.Drawing2D.FillMode
Imports System.Drawing.Drawing2D.CombineMode
Imports System.Net.Mime.MediaTypeNames
Imports PVS.MediaPlayer
Imports Microsoft.Web.WebView2.Core
Imports System.Runtime.InteropServices
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Taskbar

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents RandomToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FirstToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LastToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CloneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ViewInFoderExplorerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripComboBox1 As ToolStripComboBox
    Friend WithEvents JumpToSelectionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WebsiteOrStreamToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenFileDialog3 As OpenFileDialog
    Friend WithEvents PdfContentToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FileExplorerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog5 As FolderBrowserDialog
    Friend WithEvents AscendingSortOrderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DescendingSortOrderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SquareCornersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RoundedCornersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CircularCornersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents interactiveitemsToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents ToolStripComboBox2 As ToolStripComboBox
    Friend WithEvents Button5 As ToolStripDropDownButton
    Friend WithEvents AVIToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GIFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Button6 As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripComboBox3 As ToolStripComboBox
    Friend WithEvents WebFocusOnToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WebFocusOffToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As ToolStripButton

    Const auth0 = "John Example"
    ''' <summary>
    ''' A Const with no As clause takes the type of its literal, so this is an Integer.
    ''' </summary>
    Const wnum5647382910 = 6
    Dim webview0 As Boolean
    Public tsrecorderopen As Integer
    Dim webviewinstalled As Boolean
    Dim filename0 As String
    Dim hlssource As String
    Public tilevar As Integer
    Public recordvar As Integer
    ''' <summary>
    ''' One As clause applies to both names, so both are Integer and start at zero.
    ''' </summary>
    Dim aspectratiovariablew, aspectratiovariableh As Integer
    Dim sortwindowsvar As Integer
    Dim var5 As Integer
    Public fullaspectratiovar As Integer

    ''' <summary>
    ''' Shared and created inline, so the two forms are built once when the class is first used and
    ''' are common to every instance; WithEvents lets Shared methods handle their events with
    ''' Handles.
    ''' </summary>
    Friend Shared WithEvents Shadow As Form = New Form()
    Friend Shared WithEvents Cover As Form = New Form()

    Dim ImageCount As Integer

    ''' <summary>
    ''' Selection endpoints and rectangle are Shared, so a selection started in one window
    ''' overwrites any other window's selection state.
    ''' </summary>
    Private Shared StartPt As Point
    Private Shared EndPt As Point

    Private Shared _SelectedRectangle As Rectangle
    Private Shared _IsSelecting As Boolean

    Public randomcolorvar1 As Color
    Public randomcolorvar2 As Color
    Public randomcolorvar3 As Color
    Public randomcolorvar4 As Color
    ''' <summary>
    ''' Both names are Color; until assigned they hold Color.Empty.
    ''' </summary>
    Dim selectedcolor1, selectedcolor2 As Color

    Public toolstripfocusvar As Integer

    Dim GIF As giffromscreen
    Public filecount As Integer
    Dim secondcount As Integer
    ''' <summary>
    ''' Unassigned reference fields such as this list start as Nothing and must be created before
    ''' items are added.
    ''' </summary>
    Dim BitMaps As List(Of Bitmap)
    Dim MousePositionPoint As Point
    Dim MousePositionPoint2 As Point

    Dim pictureFolder As String
    Dim a0 As String
    Public pictureFileList As List(Of String)
    Public selection As Integer
    Dim focusvar As Integer
    Public count As Integer
    Public fv As Integer
    Dim recordingvar As String
    Dim rv As Integer
    Dim bv As Integer
    Dim wv As Integer
    Dim cv As Integer
    Dim ec As Integer
    Dim kv As Integer
    Dim shapevar As Integer
    Dim resizevar As Integer
    Dim variable As String
    Dim sv As Char
    Dim ctl As Control
    Dim ctlMDI As MdiClient
    Dim startuppath As String

    ''' <summary>
    ''' One As String covers all three names, so each starts as Nothing until assigned.
    ''' </summary>
    Public pt1029384756, rd0, key0 As String

    ''' <summary>
    ''' Four Random fields are declared but not constructed; each is Nothing until assigned.
    ''' </summary>
    Dim g0, rn0, rn1, rn2 As Random

    Public securityvar As Integer
    Dim registration As frmregistration
    Public registered As Integer
    Dim rd0serial As Integer
    Dim regvar As Integer

    Public mdicount As Integer
    Public msgvar As Integer
    Public playlistvar As Integer
    Dim moveformvar As Boolean
    Dim var1 As Integer
    Public var2 As Integer
    Public colormode As Integer
    Private cmdLineArgs As String()
    Dim playlistfiletypes0 As String()
    Dim imagefiletypes As String
    ''' <summary>
    ''' Arrays declared without bounds stay Nothing until assigned.
    ''' </summary>
    Dim filetypes() As String
    Dim filetypes2() As String
    Dim filetypes3() As String
    Dim openfiletypes As String
    Dim playlistfiletypes As String

    ''' <summary>
    ''' Releases the mouse capture held by a window of the calling thread; EntryPoint names the
    ''' exported function explicitly.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="ReleaseCapture")>
    Public Shared Function ReleaseCapture() As Boolean
    End Function

    ''' <summary>
    ''' Sends a message synchronously and returns the target window procedure's result; wParam and
    ''' lParam are marshaled as 32-bit integers.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage")>
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    ''' <summary>
    ''' Win32 hit-test codes: reporting HTCAPTION for a point makes Windows treat it as the title
    ''' bar, so dragging there moves the window, while HTLEFT and HTBOTTOMLEFT mark resize edges.
    ''' </summary>
    Const HTBORDER As Integer = &H12
    Const HTBOTTOMLEFT As Integer = &H10
    Const HTCAPTION As Integer = &H2
    Const HTLEFT As Integer = &HA
    Const BorderWidth As Integer = 10

    ''' <summary>
    ''' Legacy Declare form of the user32 call that hides a window's caret; the window handle is
    ''' passed as an Integer.
    ''' </summary>
    Private Declare Function HideCaret Lib "user32.dll" (hwnd As Integer) As Integer

End Class
