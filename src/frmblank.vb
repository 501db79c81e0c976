' Declares the designer half of the frmblank form: Win32 mouse-capture and messaging imports with
' hit-test codes, the controls the designer creates, and the state fields that the form's other
' partial declarations read and write. The controls are two Windows Media Player controls, four UI
' timers, file and folder dialogs, a flow-layout grid panel and two context menus. Fields marked
' Shared keep one copy for every instance of the form, so a value set from one window is seen by
' all of them. The remaining fields belong to each window separately.
Imports System
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports PVS.MediaPlayer
Imports System.Threading
Imports System.ComponentModel
Imports Microsoft.VisualBasic.Logging
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports Microsoft.Web.WebView2.WinForms.WebView2
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms
Imports Microsoft.WindowsAPICodePack.Shell
Imports WMPLib
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports CSScreenRecorder


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmblank
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Releases mouse capture held by a window of this thread, so that a non-client mouse message
    ''' sent afterwards is handled by Windows' own tracking rather than held by the capturing
    ''' control.
    ''' </summary>
    Declare Function ReleaseCapture Lib "user32.dll" Alias "ReleaseCapture" () As Boolean
    ''' <summary>
    ''' Declared without Ansi or Unicode, so VB binds it to SendMessageA, which makes no difference
    ''' when only numbers are passed. wParam and lParam are 32-bit Integer here, so values wider
    ''' than 32 bits cannot be passed through this declaration.
    ''' </summary>
    Declare Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ''' <summary>
    ''' These are the Win32 WM_NCHITTEST result codes. Sent as wParam with a non-client button
    ''' message, they make Windows act as if the press landed on that part of the frame: 2 starts a
    ''' caption drag and 17 a bottom-right resize.
    ''' </summary>
    Const HTBORDER As Integer = 18
    Const HTBOTTOM As Integer = 15
    Const HTBOTTOMLEFT As Integer = 16
    Const HTBOTTOMRIGHT As Integer = 17
    Const HTCAPTION As Integer = 2
    Const HTTOP As Integer = 12
    Const HTTOPLEFT As Integer = 13
    Const HTTOPRIGHT As Integer = 14

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets the form's Handles clauses attach to these controls. Assigning a new object
    ''' to one of these fields moves the attached handlers to the new object.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so their handlers can touch controls
    ''' directly but hold up the form while they run.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    ''' <summary>
    ''' AxWindowsMediaPlayer wraps the Windows Media Player ActiveX control, so it works only where
    ''' that control is installed and registered.
    ''' </summary>
    Friend WithEvents AxWindowsMediaPlayer1 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog2 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents AxWindowsMediaPlayer2 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents flpGridPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenHereToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GoBackToPlayerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GoBackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GoForwardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadUrlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HomeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyUrlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaximizerestoreToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

    Private Const programname As String = "Branotix"
    Private Const ver As String = "3.7.2.6"
    ''' <summary>
    ''' A constant expression, so it is rebuilt from ver at compile time and changes whenever ver
    ''' does.
    ''' </summary>
    Private Const version As String = "Branotix v" & ver
    Private Const auth0 As String = "Jordan Example"
    'normal variables
    ''' <summary>
    ''' String fields start as Nothing. The = and &lt;&gt; operators treat Nothing as equal to "",
    ''' but member calls such as Length, Contains or StartsWith on Nothing throw
    ''' NullReferenceException.
    ''' </summary>
    Private playlistname As String
    Public newwindowuri0 As String
    Public newwindowuri As String
    ''' <summary>
    ''' Shared means one value for the whole process. It is kept after a form closes and can be
    ''' reached as frmblank.margins00 without an instance.
    ''' </summary>
    Public Shared margins00 As Double
    Public Shared radiocheck As Integer
    Public Shared customtext As String
    Public Shared pagenum00 As Integer
    ''' <summary>
    ''' Font is IDisposable. Because one shared instance serves every window, disposing it from one
    ''' place leaves every other user holding a disposed font.
    ''' </summary>
    Public Shared font00 As System.Drawing.Font
    ''' <summary>
    ''' Starts as Color.Empty, not black, until it is assigned.
    ''' </summary>
    Public Shared color00 As System.Drawing.Color
    Public Shared pdfpoint As Point
    Public Shared previousxvaltxt As Integer
    Public Shared previousyvaltxt As Integer
    Public Shared previousxvalpic As Integer
    Public Shared previousyvalpic As Integer
    Public Shared vscroll0 As Integer
    Public Shared hscroll0 As Integer
    Public hlssource As String
    Public foldvar As Integer
    Public arw As Double
    Public arh As Double
    Public permurl As String
    Public textstring As String
    Public myPlayer As PVS.MediaPlayer.Player
    Private linkvar As String
    Public Shared selectionnumber As Integer
    Private displayvar As Integer
    Private discplayvar As Integer
    Private myMetadata As PVS.MediaPlayer.Metadata
    Private disctimevar As String
    Private shapeStatus As Integer
    Private selection3 As Integer
    Private statusvarint As Integer
    Private DeltaX As Integer
    Private DeltaY As Integer
    ''' <summary>
    ''' Point fields start at (0, 0), so before they are first set they read as the top-left corner
    ''' rather than as unset.
    ''' </summary>
    Private autoscrollpos As System.Drawing.Point
    Private offsetvariable As System.Drawing.Point
    Private mousepositionpoint0 As System.Drawing.Point
    Private mousepositionpoint As System.Drawing.Point
    Private mousepositionpoint2 As System.Drawing.Point
    Public Shared newpoint As System.Drawing.Point
    Private sourceurl As String
    Private pluginvar As String
    Private titledocvar As String
    Private importanturl As String
    Private skipvar2 As Integer
    Private pdffile As String
    Private loopvar As Integer
    ''' <summary>
    ''' Typed Object, so members used on it are resolved at run time rather than checked by the
    ''' compiler.
    ''' </summary>
    Private titleurl As Object
    Private scalevar As Double
    Private mousepositionpoint00 As System.Drawing.Point
    Private moveform00 As Boolean
    Public picturefolder0 As String
    Public picturefolder00 As String
    Private url As String
    Private html As String
    Private focusvar As Integer
    Private ec As Integer
    Public selection As Integer
    Public selection2 As Integer
    Public Shared pictureFolder As String
    Public pictureFolder2 As String
    Public pictureFolder3 As String
    Public playlistfilepath As String
    Private i0 As Integer
    Private h1 As Integer
    Private p1 As Integer
    Private rn000 As Integer
    Private rn0000 As Integer
    Private var1 As Integer
    Private var2 As Integer
    Private var3 As Integer
    Private var4 As Integer
    Private var6 As Integer
    Private var7 As Integer
    Private ss1 As Integer
    Private l1 As Integer
    Private rn00 As Integer
    Private Offset As System.Drawing.Point
    Public var8 As Integer
    Private filelistlot As Integer
    Public windowcount As Integer
    Public cv As Integer
    Public kv As Integer
    Public loading As Integer
    Public zv As Integer
    Private pgvar As Integer
    Public tempurl As String
    Private imagelocation As String
    Public pt1029384756 As String
    Public rd0 As String
    Public closevar As Integer
    Public filelocation2 As String
    Public filelocation0 As String
    Public settingsvar As Integer
    Public filelocation3 As String
    'opening browser variables
    Public totalfilecount As Integer
    ''' <summary>
    ''' An instance field like totalfilecount, so each open frmblank keeps its own pair of values,
    ''' unlike the Shared fields above. It starts at 0 until assigned.
    ''' </summary>
    Public selectedfile As Integer
    'new web and pdf variables
    'pdf tab
    'pdf document viewer
End Class
