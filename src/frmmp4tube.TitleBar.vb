' Provides the main form's custom title bar, toolbar focus handling and context-menu routing,
' along with a gradient painter, a toolbar border renderer and the screen-to-GIF capture classes.
' A mouse-down on MenuStrip2 or the form records the press point and then, depending on the button
' and var1, moves, resizes or clicks a menu item. Later mouse moves drag the form only while
' moveformvar is set and the pointer has left that point. Several handlers hand keyboard focus
' back to MenuStrip2, whose GotFocus handler may pass it on to an MDI child's panel. gifFromScreen
' calls ScreenCapture.GetScreenShot on each timer tick to fill a frame buffer that
' EncodeAnimatedGif writes out.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Names the eight edges and corners a resize can start from, plus None; the strips' MouseEnter
    ''' handler resets resizeDir to None.
    ''' </summary>
    Public Enum ResizeDirection
        None
        Left
        TopLeft
        Top
        TopRight
        Right
        BottomRight
        Bottom
        BottomLeft
    End Enum
    ''' <summary>
    ''' Keeps the Off item the inverse of the On item's current checked state.
    ''' </summary>
    Private Sub WebFocusOnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebFocusOnToolStripMenuItem.Click
        If WebFocusOnToolStripMenuItem.Checked = True Then
            WebFocusOffToolStripMenuItem.Checked = False
        Else
            WebFocusOffToolStripMenuItem.Checked = True
        End If

    End Sub
    ''' <summary>
    ''' Forces On unchecked and Off checked, so the two items behave like a radio pair.
    ''' </summary>
    Private Sub WebFocusOffToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebFocusOffToolStripMenuItem.Click
        WebFocusOnToolStripMenuItem.Checked = False
        WebFocusOffToolStripMenuItem.Checked = True

    End Sub
    ''' <summary>
    ''' save runs before setcover, so setcover sees the state that save leaves behind.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        save()
        setcover()
    End Sub
    ''' <summary>
    ''' MousePositionPoint is stored first because MenuStrip2_MouseMove compares it with the current
    ''' location to tell a real drag from a plain click.
    ''' </summary>
    Public Sub MoveForm2_MouseDown(sender As Object, e As MouseEventArgs) Handles MenuStrip2.MouseDown, Me.MouseDown
        MousePositionPoint = New Point(e.X, e.Y)

        ' With var1 = 1 a left press calls MoveForm and then fullscreen, and the resize branch
        ' below is skipped. Middle and XButton1 presses are still handled in either case.
        If e.Button = MouseButtons.Left AndAlso var1 = 1 Then
            MoveForm()
            fullscreen()
        End If

        If e.Button = MouseButtons.Left AndAlso Me.WindowState <> FormWindowState.Maximized AndAlso var1 = 0 Then
            ResizeForm(resizeDir)
        ElseIf e.Button = MouseButtons.Middle Then
            ToolStripMenuItem4a.PerformClick()
        End If
        ' Any exception raised by the XButton1 menu click is swallowed here.
        Try
            If e.Button = MouseButtons.XButton1 Then
                ToolStripMenuItem1a.PerformClick()
            End If
        Catch

        End Try

    End Sub
    ''' <summary>
    ''' The about box is shown only while no MDI children are open.
    ''' </summary>
    Public Sub Label_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        If Me.MdiChildren.Count = 0 Then
            about()
        End If
    End Sub
    ''' <summary>
    ''' Clears any pending resize direction whenever the pointer enters either strip, then refocuses
    ''' MenuStrip2.
    ''' </summary>
    Private Sub menustrip2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuStrip2.MouseEnter, ToolStrip2.MouseEnter
        resizeDir = ResizeDirection.None
        activatefunction()
    End Sub
    ''' <summary>
    ''' toolstripfocusvar is cleared on every move. Because MoveForm needs a location that differs
    ''' from the press point, a click without movement never moves the form.
    ''' </summary>
    Private Sub MenuStrip2_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStripMenuItem3.MouseMove, MenuStrip2.MouseMove, ToolStrip2.MouseMove, headingtext.MouseMove
        toolstripfocusvar = 0
        If moveformvar = True AndAlso MousePositionPoint <> e.Location Then
            MoveForm()
        End If
        activatefunction()
    End Sub

    Private Sub MenuStrip2_GotFocus(sender As Object, e As EventArgs) Handles MenuStrip2.GotFocus
        ' The hit area is the middle half of the strip, not counting 115 pixels. For a width of
        ' 915 that leaves 800, giving X = 200 and width 400, which spans 200 to 600 across the
        ' full height.
        Dim textarea As New Rectangle((MenuStrip2.ClientRectangle.Width - 115) * 0.25, 0, (MenuStrip2.ClientRectangle.Width - 115) * 0.5, MenuStrip2.ClientRectangle.Height)
        If textarea.Contains(MenuStrip2.PointToClient(Control.MousePosition)) Then


            ' With exactly one child, its panel is focused only if it is not already focused and
            ' the pointer is over the strip or the child. If any child is not a frmblank, the cast
            ' throws and the Catch ends the loop silently.
            If MdiChildren.Count = 1 Then
                Try
                    For Each child As frmblank In MdiChildren
                        If child.Panel1.Focused = False AndAlso MdiChildren.Count = 1 Then
                            If MenuStrip2.ClientRectangle.Contains(MenuStrip2.PointToClient(Control.MousePosition)) OrElse child.ClientRectangle.Contains(child.PointToClient(Control.MousePosition)) Then
                                child.focuspanel()
                            End If
                        End If
                    Next
                Catch

                End Try
            ElseIf MdiChildren.Count > 1 Then
                ' With several children, only maximized ones are considered, since only they cover
                ' the client area beneath the strip.
                Try
                    For Each child As frmblank In MdiChildren
                        If child.WindowState = FormWindowState.Maximized Then
                            If MenuStrip2.ClientRectangle.Contains(MenuStrip2.PointToClient(Control.MousePosition)) OrElse child.ClientRectangle.Contains(child.PointToClient(Control.MousePosition)) Then
                                child.focuspanel()
                            End If
                        End If
                    Next
                Catch

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by the Activated, MouseEnter and MouseMove handlers to pull keyboard focus back to
    ''' MenuStrip2. Gaining focus there runs MenuStrip2_GotFocus.
    ''' </summary>
    Public Sub activatefunction()
        MenuStrip2.Focus()
    End Sub

    ''' <summary>
    ''' setcover runs on every position change of the form.
    ''' </summary>
    Private Sub frmmp4tube_Move(sender As Object, e As EventArgs) Handles Me.Move
        setcover()
    End Sub
    Private Sub frmmp4tube_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        activatefunction()
    End Sub
    ''' <summary>
    ''' Every child's var5 is reset to 0 first. The form's var5 then becomes 1, 2 or 3 by the first
    ''' checked aspect-ratio item, in that priority order, and stays unchanged if none is checked.
    ''' </summary>
    Private Sub frmmp4tube_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            For Each child As Form In Me.MdiChildren
                CType(child, frmblank).var5 = 0
            Next
        Catch

        End Try
        Try
            If preserveAspectRatioToolStripMenuItem1.Checked Then
                var5 = 1
            ElseIf RandomAspectRatioToolStripMenuItem.Checked Then
                var5 = 2
            ElseIf SetAspectRatioToolStripMenuItem.Checked Then
                var5 = 3
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' While any child is open, the form's own menu is always cancelled. It is replaced by the menu
    ''' of each child whose Panel1 has focus and whose window is Normal, shown at the cursor.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If Me.MdiChildren.Count <> 0 Then
            e.Cancel = True
            For Each child As frmblank In Me.MdiChildren
                If child.Panel1.Focused AndAlso child.WindowState = FormWindowState.Normal Then
                    child.ContextMenuStrip1.Show(Control.MousePosition.X, Control.MousePosition.Y)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Also handles ContextMenuStrip1.Opening. It only ever sets Cancel to True, so a cancellation
    ''' made by either handler stays in effect, and no menu opens over a visible MenuStrip2 or
    ''' ToolStrip2.
    ''' </summary>
    Private Sub CMOpening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening, ContextMenuStrip2.Opening
        If (MenuStrip2.ClientRectangle.Contains(MenuStrip2.PointToClient(Control.MousePosition)) AndAlso MenuStrip2.Visible = True) OrElse (ToolStrip2.ClientRectangle.Contains(ToolStrip2.PointToClient(Control.MousePosition)) AndAlso ToolStrip2.Visible = True) Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' The bitmap is sized from r, but drawing uses the primary screen's bounds, so anything
    ''' outside r is clipped away.
    ''' </summary>
    Private Function Gradient2D(ByVal r As Rectangle) As Bitmap
        ' Create a Bitmap to hold the gradient image
        Dim bm As New Bitmap(r.Width, r.Height)

        ' Get a Graphics object from the bitmap
        Using graphics_obj As Graphics =
            Graphics.FromImage(bm)

            graphics_obj.SmoothingMode = SmoothingMode.None

            ' Find a slope that will let us cover the desired area.
            Dim screen_rect As Rectangle = Screen.PrimaryScreen.Bounds
            ' dy is the screen's height per unit of width. For 1920 by 1080 it is 0.5625, so the x
            ' loop runs 1921 times and each pass draws four lines fanning in from the corners.
            Dim dx As Integer = screen_rect.Width
            Dim dy As Single = CSng(screen_rect.Height) / dx

            ' Make a gradient brush.
            Dim gradient_brush As New LinearGradientBrush(
                Screen.PrimaryScreen.Bounds, Color.Empty, Color.Empty, 90)
            ' At 90 degrees the brush varies only with y, so every line takes its colors from the
            ' vertical position it crosses.
            Dim myblend As New ColorBlend()
            myblend.Colors() = {randomcolorvar1, randomcolorvar3, randomcolorvar2, randomcolorvar4}
            ' GDI+ requires four positions, one per color, starting at 0 and ending at 1. Here the
            ' second color sits at 15 percent and the third at the midpoint of the screen height.
            myblend.Positions() = {0.0F, 0.15F, 0.5F, 1.0F}
            gradient_brush.InterpolationColors = myblend

            ' Make a pen to draw lines with the gradient.
            Dim gradient_pen As New Pen(gradient_brush)

            ' Draw the gradient.
            For x As Integer = 0 To dx
                ' Upper left corner.
                graphics_obj.DrawLine(gradient_pen,
                    0, x * dy, dx - x, 0)

                ' Lower left corner.
                graphics_obj.DrawLine(gradient_pen,
                    0, (dx - x) * dy, dx - x, dx * dy)

                ' Upper right corner.
                graphics_obj.DrawLine(gradient_pen,
                    dx - x, 0 * dy, dx, (dx - x) * dy)
                graphics_obj.DrawLine(gradient_pen,
                    dx - x, dx * dy, dx, x * dy)
            Next x
            ' The pen and brush are not in Using blocks, so they are disposed explicitly before
            ' the bitmap is returned.
            gradient_pen.Dispose()
            gradient_brush.Dispose()
        End Using

        ' Return the result.
        Return bm
    End Function
    ''' <summary>
    ''' Draws a light gray outline over the professional renderer's default border. Width is reduced
    ''' by one so the right edge lands inside the bounds, while the bottom edge is drawn at y =
    ''' Height, one row past the last pixel row.
    ''' </summary>
    Public Class toolbarrenderer
        Inherits ToolStripProfessionalRenderer

        Protected Overrides Sub OnRenderToolStripBorder(e As ToolStripRenderEventArgs)
            MyBase.OnRenderToolStripBorder(e)
            e.Graphics.DrawRectangle(Pens.LightGray, New Rectangle(0, 0, e.AffectedBounds.Width - 1, e.AffectedBounds.Height))
        End Sub
    End Class
    ''' <summary>
    ''' toolstripfocusvar stays 1 while the combo box is being used. Selection, leaving ToolStrip2
    ''' and any mouse move over the strips set it back to 0.
    ''' </summary>
    Private Sub ToolStripComboBox3_MouseDown(sender As Object, e As MouseEventArgs) Handles ToolStripComboBox3.MouseDown
        toolstripfocusvar = 1
    End Sub
    ''' <summary>
    ''' After a selection, focus goes back to MenuStrip2 so the title bar regains focus.
    ''' </summary>
    Private Sub ToolStripComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox3.SelectedIndexChanged
        toolstripfocusvar = 0
        MenuStrip2.Focus()
    End Sub
    Private Sub ToolStrip2_Leave(sender As Object, e As EventArgs) Handles ToolStrip2.Leave
        toolstripfocusvar = 0
        MenuStrip2.Focus()
    End Sub
End Class
''' <summary>
''' Frames are collected on a Windows Forms timer, so each capture runs on the UI thread between
''' messages.
''' </summary>
Friend Class gifFromScreen
    Implements IDisposable
    'This Class Implement Pattern Of Unmanaged Resource, it's require call
    'DISPOSE method to release used resource
    'see on: https://msdn.microsoft.com/en-us/library/vstudio/b1yfkh5e(v=vs.100).aspx

    Private WithEvents CaptureTimer As New Timer
    ''' <summary>
    ''' Owns every captured bitmap until ClearBuffer or Dispose releases it.
    ''' </summary>
    Private ImageBuffer As New List(Of Bitmap)
    Private disposedValue As Boolean = False

    Public Property CaptureSize As New Size(100, 100)
    Public Property CaptureLocation As New Point(0, 0)
    Public Property CaptureCursor As Boolean = False
    Public Property Repeat As Boolean = True
    ''' <summary>
    ''' Used as the timer interval, so 200 means one capture every 200 ms, or 5 frames per second.
    ''' </summary>
    Public Property FrameRate As Integer = 200 'Number In Milisecond
    Public Property MetadataComment As New List(Of String)
    Public ReadOnly Property BufferCount As Integer
        Get
            Return ImageBuffer.Count
        End Get
    End Property
    ''' <summary>
    ''' Returns the buffered bitmap itself, not a copy, so it becomes invalid after ClearBuffer or
    ''' Dispose. A negative index is not caught here and fails inside the list instead.
    ''' </summary>
    Default Public ReadOnly Property BufferItem(ByVal Index As Integer) As Bitmap
        Get
            If Index < ImageBuffer.Count Then
                Return ImageBuffer(Index)
            Else
                Throw New ArgumentException("Index is out of range.")
            End If
        End Get
    End Property
    Public Sub StartCapturing()
        ' FrameRate is read only when capturing starts, so changing it has no effect until the
        ' next StartCapturing call.
        Me.CaptureTimer.Interval = Me.FrameRate
        Me.CaptureTimer.Start()
    End Sub
    Public Sub StopCapturing()
        Me.CaptureTimer.Stop()
    End Sub
    Public Sub ClearBuffer()
        ' If a Dispose call throws, the loop stops early, but the list is still emptied below.
        Try
            For Each ImageFrame As Bitmap In ImageBuffer
                ImageFrame.Dispose()
            Next
        Catch
        End Try
        ImageBuffer.Clear()
    End Sub
    Public Sub EncodeAnimatedGif(ByVal Path As String)
        ' Errors are passed on to the caller, which reports them; a failed save may leave no file
        ' or a partial one.
        Try
            Dim Encoder As New AnimatedGifEncoder
            ' Frames are added in capture order. The buffer is left intact, so the same frames can
            ' be encoded again.
            For Each ImageFrame As Bitmap In ImageBuffer
                Encoder.AddFrame(ImageFrame)
            Next
            Encoder.FrameRate = Me.FrameRate
            Encoder.MetadataString = Me.MetadataComment
            Encoder.Repeat = Me.Repeat
            ' FileMode.Create replaces any existing file at Path.
            Using fs As New FileStream(Path, FileMode.Create)
                Encoder.Save(fs)
                fs.Flush()
                fs.Close()
            End Using
        Catch
            Throw
        End Try

    End Sub
    Private Sub CaptureTimer_Tick(sender As Object, e As EventArgs) Handles CaptureTimer.Tick
        ' Each tick adds one new frame when the capture succeeds. The buffer owns these bitmaps
        ' and keeps growing until ClearBuffer or Dispose is called.
        Dim Frame As Bitmap = ScreenCapture.GetScreenShot(Me.CaptureLocation, Me.CaptureSize, Me.CaptureCursor)
        ' GetScreenShot returns Nothing after a failed capture, so failures are skipped and the
        ' GIF simply has fewer frames.
        If Frame IsNot Nothing Then Me.ImageBuffer.Add(Frame)
    End Sub
    ''' <summary>
    ''' disposedValue makes repeated calls harmless, and only the disposing path stops the timer and
    ''' releases the frames.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Me.CaptureTimer.Stop()
                Try
                    For Each ImageFrame As Bitmap In Me.ImageBuffer
                        ImageFrame.Dispose()
                    Next
                Catch
                End Try
                Me.ImageBuffer.Clear()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)

    End Sub
End Class
Class ScreenCapture
    Private Declare Function GetIconInfo Lib "User32" (ByVal hIcon As IntPtr,
    ByRef piconinfo As ScreenCapture.ICONINFO) As Boolean

    Private Declare Function CopyIcon Lib "User32" (ByVal hIcon As IntPtr) As IntPtr

    Private Declare Function DestroyIcon Lib "User32" (ByVal hIcon As IntPtr) As Boolean

    Private Declare Function DeleteObject Lib "gdi32" (ByVal hObject As IntPtr) As Boolean

    Private Declare Function GetCursorInfo Lib "User32" (ByRef pci As ScreenCapture.CURSORINFO) As Boolean

    ''' <summary>
    ''' Matches the native ICONINFO layout. A Boolean field marshals as a 4-byte BOOL by default.
    ''' </summary>
    Private Structure ICONINFO
        Public fIcon As Boolean
        Public xHotspot As Int32
        Public yHotspot As Int32
        Public hbmMask As IntPtr
        Public hbmColor As IntPtr
    End Structure

    ''' <summary>
    ''' ptScreenPos uses System.Drawing.Point, whose two Int32 fields match the native POINT layout.
    ''' </summary>
    Private Structure CURSORINFO
        Public cbSize As Int32
        Public flags As Int32
        Public hCursor As IntPtr
        Public ptScreenPos As Point
    End Structure

    ''' <summary>
    ''' HotSpot holds the screen position of the cursor image's top-left corner, which is the cursor
    ''' position minus the hotspot offset.
    ''' </summary>
    Private Structure CursorImage
        Public HotSpot As Point
        Public BMP As Bitmap
    End Structure
    ''' <summary>
    ''' Returns Nothing if anything fails, because the Catch disposes the partial bitmap and the
    ''' function ends without a Return.
    ''' </summary>
    Public Shared Function GetScreenShot(ByVal ShotLocation As Point, ByVal ShotSize As Size, ByVal IncludeCursor As Boolean) As Bitmap
        Dim aShot As Bitmap = Nothing
        Try
            aShot = New Bitmap(ShotSize.Width, ShotSize.Height)
            Using ImageGraphics As Graphics = Graphics.FromImage(aShot)
                ImageGraphics.CopyFromScreen(ShotLocation, New Point(0, 0), ShotSize)
            End Using
            If IncludeCursor = False Then
                Return aShot
            End If
            Dim CursorInfo As CursorImage = ScreenCapture.CaptureCursor()
            If CursorInfo.BMP IsNot Nothing Then
                ' Converts the cursor to shot coordinates. With the cursor image at (150, 130) and
                ' the shot at (100, 100), it is drawn at (50, 30), and only when that lies before
                ' the shot's width and height.
                Dim CursorRelatedPoint As New Point(CursorInfo.HotSpot.X - ShotLocation.X, CursorInfo.HotSpot.Y - ShotLocation.Y)
                If CursorRelatedPoint.X < ShotSize.Width AndAlso CursorRelatedPoint.Y < ShotSize.Height Then
                    Dim CursorImageSize As New Size(CursorInfo.BMP.Width, CursorInfo.BMP.Height)
                    Dim CusrorImageRect As New Rectangle(CursorRelatedPoint, CursorImageSize)
                    Using ImageGraphics2 As Graphics = Graphics.FromImage(aShot)
                        ImageGraphics2.DrawImage(CursorInfo.BMP, CusrorImageRect)
                        ImageGraphics2.Flush()
                    End Using
                End If
                ' The cursor bitmap belongs to this call and is freed whether or not it was drawn.
                CursorInfo.BMP.Dispose()
            End If
            Return aShot
        Catch
            If aShot IsNot Nothing Then aShot.Dispose()

        End Try
    End Function
    Private Shared Function CaptureCursor() As CursorImage
        Dim ccImage As New CursorImage
        Dim iconInfo As New ICONINFO
        Dim cursorX As Integer
        Dim cursorY As Integer

        Dim cursorInfo As New CURSORINFO()
        ' GetCursorInfo requires cbSize to be set to the structure size before the call.
        cursorInfo.cbSize = Marshal.SizeOf(cursorInfo)

        If GetCursorInfo(cursorInfo) Then
            ' A copy of the cursor is taken so the handle destroyed below is never the live system
            ' cursor.
            Dim CursorHandle = CopyIcon(cursorInfo.hCursor)

            If GetIconInfo(CursorHandle, iconInfo) Then
                cursorX = cursorInfo.ptScreenPos.X - iconInfo.xHotspot
                cursorY = cursorInfo.ptScreenPos.Y - iconInfo.yHotspot

                ' create a System.Drawing.Icon
                Dim myIcon = System.Drawing.Icon.FromHandle(CursorHandle)
                ' ToBitmap makes an independent bitmap, so the icon and native handles can be
                ' released right after.
                ccImage.BMP = myIcon.ToBitmap()
                ccImage.HotSpot = New Point(cursorX, cursorY)
                myIcon.Dispose()
                ' GetIconInfo creates the mask and color bitmaps for the caller, who must delete
                ' them.
                DeleteObject(iconInfo.hbmMask)
                DeleteObject(iconInfo.hbmColor)
                DestroyIcon(CursorHandle)
                Return ccImage
            End If
            DestroyIcon(CursorHandle)
        End If
        ' On failure an empty CursorImage is returned, and GetScreenShot treats its Nothing BMP as
        ' no cursor.
        Return New CursorImage
    End Function
End Class
