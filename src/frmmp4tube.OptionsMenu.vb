' Menu, toolbar and tray-icon handlers for the main MDI window: colour modes, child playback
' speed, show/hide, and two helper forms that float over the window. The shared Shadow form lets
' the user drag a selection rectangle. Its mouse and paint handlers fill the shared StartPt, EndPt
' and SelectedRectangle fields, which the Timer1/Timer5 tick reads to enable or disable Button1 to
' Button6. The shared Cover form shows a chosen image, with every frame of an animated one,
' semi-transparently over the window. OverlayImage loads the frames into CoverBitMaps, setcover
' sizes the form, Timer6 steps through the frames and hides it, and closecover empties the list
' and disposes the frames.
Imports System.Runtime.InteropServices
Imports Gnostice.Documents
Imports System.Net.Mail
Imports Gnostice.PDFOne
Imports System.Media
Imports System.Threading


Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Saves, re-fits the overlay to the window, then opens a fresh Shadow form so the user can
    ''' drag a new rectangle.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        save()
        setcover()

        If AVIToolStripMenuItem.Checked = True Then
            SelectRectangle()
        Else
            SelectRectangle()
        End If
    End Sub
    ''' <summary>
    ''' Gives no result through its return value; the dragged rectangle arrives later in the shared
    ''' SelectedRectangle field, set by Shadow_MouseUp. Any exception while building the form is
    ''' swallowed, so the selection simply does not start.
    ''' </summary>
    Public Shared Function SelectRectangle() As Rectangle
        Try

            ' I tried using a Label, but it has problems, so instead
            ' we use this empty Form. Each mouse down/move/up event will
            ' be handled by the following We set up
            ' properties that we will use to draw a selection rectangle
            ' on Shadow
            SelectedRectangle = New Rectangle()
            ' Resetting both points to the same value keeps Shadow_Paint from drawing anything and
            ' makes the tick handler treat the selection as empty until a new drag happens.
            StartPt = New Point()
            EndPt = New Point()
            done = False

            ' Set up the form covering the main window
            ' client area to capture mouse actions.
            Shadow = New Form()
            ' DoubleBuffered is protected, so it is set through reflection; without it the Refresh
            ' on every mouse move would flicker.
            CType(Shadow, Control).GetType().GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).SetValue(CType(Shadow, Control), True, Nothing)
            Shadow.StartPosition = FormStartPosition.CenterScreen
            Shadow.WindowState = FormWindowState.Maximized
            Shadow.ShowInTaskbar = False
            Shadow.SuspendLayout()
            Shadow.TopMost = True
            Shadow.BackColor = Color.Black
            Shadow.Opacity = 0.3
            Shadow.ControlBox = False
            Shadow.Text = ""
            Shadow.FormBorderStyle = Windows.Forms.FormBorderStyle.None

            ' Let the form display the light selection color.
            Shadow.Show()
            Shadow.ResumeLayout(True)
            ' The Shadow handlers below are bound through Handles, so assigning a new form to
            ' Shadow above rewires them to that form automatically.
            IsSelecting = True
        Catch
        End Try
    End Function
    ''' <summary>
    ''' A press starts a selection whether or not the mouse moves afterwards.
    ''' </summary>
    Private Shared Sub Shadow_MouseDown(sender As Object, e As MouseEventArgs) Handles Shadow.MouseDown
        ' Record the starting point.
        StartPt = e.Location
        ' Setting EndPt equal to StartPt makes a plain click count as a zero-size selection;
        ' Shadow_Paint then draws nothing.
        EndPt = StartPt

        ' Enable mouse event capturing.
        Shadow.Capture = True
    End Sub

    ''' <summary>
    ''' Capture is true only between MouseDown and MouseUp, so it doubles as the "button held" flag;
    ''' moves without a press are ignored.
    ''' </summary>
    Private Shared Sub Shadow_MouseMove(sender As Object, e As MouseEventArgs) Handles Shadow.MouseMove
        ' If selecting, record the mouse position and redraw.
        If Shadow.Capture Then
            EndPt = e.Location
            ' Refresh forces a synchronous repaint so the blue rectangle tracks the pointer.
            Shadow.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' The rectangle is built from the raw points and is not normalised. For example, dragging from
    ''' (100,50) up-left to (40,80) gives width -60 and height 30. The tick handler only treats
    ''' StartPt above-left of EndPt as a usable selection. The points are client coordinates of the
    ''' maximized, borderless Shadow form.
    ''' </summary>
    Private Shared Sub Shadow_MouseUp(sender As Object, e As MouseEventArgs) Handles Shadow.MouseUp
        ' We are done. Close the form.
        Shadow.Close()
        IsSelecting = False

        ' Record the bounding rectangle in screen coordinates  
        SelectedRectangle = New Rectangle(StartPt.X, StartPt.Y, EndPt.X - StartPt.X, EndPt.Y - StartPt.Y)
    End Sub
    ''' <summary>
    ''' Double-clicking the menu strip is a shortcut for fullscreen().
    ''' </summary>
    Private Sub MenuStrip2_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles MenuStrip2.MouseDoubleClick
        fullscreen()
    End Sub
    ''' <summary>
    ''' The check mark is set and cleared within the same click, so it only flashes while the window
    ''' hides and the overlay is discarded.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        ToolStripMenuItem4.Checked = True
        Me.Visible = False
        Me.Hide()
        closecover()
        ToolStripMenuItem4.Checked = False
    End Sub
    ''' <summary>
    ''' The four mode handlers differ only in the colormode code and the background colour. Each
    ''' sets the colormode code, recolours the MDI background, and strips background images from
    ''' both strips and from each child whose loading value is not 5.
    ''' </summary>
    Private Sub DarkModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DarkModeToolStripMenuItem.Click
        colormode = 0
        changebackground(Color.Black)
        MenuStrip2.BackgroundImage = Nothing
        ToolStrip2.BackgroundImage = Nothing
        Dim f As frmblank
        ' Every MDI child is assumed to be a frmblank; a child of any other form type would throw
        ' an InvalidCastException from this loop.
        For Each f In Me.MdiChildren
            If f.loading <> 5 Then
                f.Label1.BackgroundImage = Nothing
                f.bookmarks.BackgroundImage = Nothing
            End If
        Next
    End Sub
    Private Sub LightModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LightModeToolStripMenuItem.Click
        colormode = 1
        changebackground(Color.Black)
        MenuStrip2.BackgroundImage = Nothing
        ToolStrip2.BackgroundImage = Nothing
        Dim f As frmblank
        For Each f In Me.MdiChildren
            If f.loading <> 5 Then
                f.Label1.BackgroundImage = Nothing
                f.bookmarks.BackgroundImage = Nothing
            End If
        Next
    End Sub
    Private Sub ColorModeToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ColorModeToolStripMenuItem7.Click
        ' The overlay is normally TopMost and would sit above the modal colour dialog, so it is
        ' lowered first.
        If Cover.Visible = True Then
            Cover.TopMost = False
        End If
        ' The current random colours are handed to the dialog, and the dialog is disposed once it
        ' closes.
        Dim setcolor As New frmcolors
        setcolor.var1 = randomcolorvar1
        setcolor.var2 = randomcolorvar2
        setcolor.var3 = randomcolorvar3
        setcolor.var4 = randomcolorvar4
        setcolor.ShowDialog()
        setcolor.Dispose()

    End Sub
    ''' <summary>
    ''' On an MDI parent the visible background is the MdiClient control, not the form, so the
    ''' colour is also applied to whichever child control casts to MdiClient.
    ''' </summary>
    Public Sub changebackground(colorsource As Color)

        Me.BackColor = colorsource

        'Loop to each control in the Form.
        For Each ctl In Me.Controls
            ' Controls that are not MdiClient throw InvalidCastException on the cast; catching it
            ' just skips them. Other exception types are not caught.
            Try
                'Try to cast the control to MdiClient.
                ctlMDI = CType(ctl, MdiClient)

                'Set the BackColor of the MdiClient control.
                ctlMDI.BackColor = colorsource

            Catch exc As InvalidCastException
                'catch the error if cast failed.
            End Try
        Next

    End Sub
    ''' <summary>
    ''' Reorders the two random colours so that a bright, green-heavy colour comes first, or
    ''' otherwise a dark one goes second. The tests run in order, and the first match wins. If none
    ''' match, for example when a channel sum is exactly 350, the original order is kept.
    ''' </summary>
    Public Sub cyclecolors()
        selectedcolor1 = randomcolorvar1
        selectedcolor2 = randomcolorvar2

        Dim r1 As Integer = selectedcolor1.R
        Dim g1 As Integer = selectedcolor1.G
        Dim b1 As Integer = selectedcolor1.B

        Dim r2 As Integer = selectedcolor2.R
        Dim g2 As Integer = selectedcolor2.G
        Dim b2 As Integer = selectedcolor2.B

        ' Worked case: var1=(50,60,70) has sum 180, so this test fails. var2=(200,220,10) has sum
        ' 430 and green 220, so the next branch swaps them and var1 becomes the bright green
        ' colour.
        If r1 + g1 + b1 > 350 AndAlso g1 > 200 Then
            selectedcolor1 = randomcolorvar1
            selectedcolor2 = randomcolorvar2
        ElseIf r2 + g2 + b2 > 350 AndAlso g2 > 200 Then
            selectedcolor1 = randomcolorvar2
            selectedcolor2 = randomcolorvar1
        ElseIf r1 + g1 + b1 < 350 AndAlso g1 < 200 Then
            selectedcolor2 = randomcolorvar1
            selectedcolor1 = randomcolorvar2
        ElseIf r2 + g2 + b2 < 350 AndAlso g2 < 200 Then
            selectedcolor2 = randomcolorvar2
            selectedcolor1 = randomcolorvar1
        End If

        ' The chosen order is written back to the shared random colours.
        randomcolorvar1 = selectedcolor1
        randomcolorvar2 = selectedcolor2
        ' Assigning Nothing to a Color gives Color.Empty; the selected fields are only scratch
        ' space for this method.
        selectedcolor1 = Nothing
        selectedcolor2 = Nothing
    End Sub
    ''' <summary>
    ''' Any exception from the shutdown routine is swallowed, so the menu item never surfaces an
    ''' error.
    ''' </summary>
    Private Sub ExitEscapeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitEscapeToolStripMenuItem.Click
        Try
            closingfunction()
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' A left click toggles the main window between hidden and shown.
    ''' </summary>
    Private Sub NotifyIcon1_MouseClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseClick


        If e.Button = System.Windows.Forms.MouseButtons.Left Then

            If Me.Visible = True Then
                Me.Visible = False
                Me.Hide()
                ' Leaving here is required: without it the next test would see the window hidden
                ' and show it again within the same click.
                Exit Sub
            End If

            If Me.Visible = False Then
                Me.Visible = True
                ' Switching TopMost on and straight off brings the window to the front without
                ' leaving it permanently on top.
                Me.TopMost = True
                Me.TopMost = False
                Me.Show()
            End If

        End If


    End Sub
    ''' <summary>
    ''' A double click only acts when the window is hidden; it shows and activates it, then calls
    ''' fullscreen().
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick

        If e.Button = System.Windows.Forms.MouseButtons.Left Then

            If Me.Visible = False Then
                Me.Visible = True
                Me.TopMost = True
                Me.TopMost = False
                Me.Show()
                Me.Activate()
                fullscreen()
            End If

        End If
    End Sub
    Private Sub openhlsstreamerToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles openhlsstreamerToolStripMenuItem7.Click
        openbrowser()
    End Sub
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        ToolStripMenuItem5.Checked = True
        fullscreen()
        ToolStripMenuItem5.Checked = False
    End Sub
    ''' <summary>
    ''' The three speed items set the rate 2, 1 or 0.25 on the player of each open child whose
    ''' player is visible and is not showing a GIF or an m3u8 stream. Children opened later keep
    ''' their own rate. Exactly one of the three speed items stays checked afterwards.
    ''' </summary>
    Private Sub AdjustPlaybackSpeedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AdjustPlaybackSpeedToolStripMenuItem.Click
        Dim f As frmblank
        For Each f In Me.MdiChildren
            If f.AxWindowsMediaPlayer1.Visible = True Then
                If f.giffiletype = False Then
                    If f.m3u8filecheck = False Then
                        f.AxWindowsMediaPlayer1.settings.rate = 2
                    End If
                End If
            End If
        Next
        SlowPlaybackToolStripMenuItem.Checked = False
        NormalPlaybackToolStripMenuItem.Checked = False
        AdjustPlaybackSpeedToolStripMenuItem.Checked = True
    End Sub
    Private Sub NormalPlaybackToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NormalPlaybackToolStripMenuItem.Click
        Dim f As frmblank
        For Each f In Me.MdiChildren
            If f.AxWindowsMediaPlayer1.Visible = True Then
                If f.giffiletype = False Then
                    If f.m3u8filecheck = False Then
                        f.AxWindowsMediaPlayer1.settings.rate = 1
                    End If
                End If
            End If
        Next
        SlowPlaybackToolStripMenuItem.Checked = False
        NormalPlaybackToolStripMenuItem.Checked = True
        AdjustPlaybackSpeedToolStripMenuItem.Checked = False
    End Sub
    Private Sub SlowPlaybackToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SlowPlaybackToolStripMenuItem.Click
        Dim f As frmblank
        For Each f In Me.MdiChildren
            If f.AxWindowsMediaPlayer1.Visible = True Then
                If f.giffiletype = False Then
                    If f.m3u8filecheck = False Then
                        f.AxWindowsMediaPlayer1.settings.rate = 0.25
                    End If
                End If
            End If
        Next
        SlowPlaybackToolStripMenuItem.Checked = True
        NormalPlaybackToolStripMenuItem.Checked = False
        AdjustPlaybackSpeedToolStripMenuItem.Checked = False
    End Sub
    ''' <summary>
    ''' Shared, so any code can discard the overlay. The frames are copied to an array before the
    ''' list is cleared, so they can still be disposed afterwards.
    ''' </summary>
    Public Shared Sub closecover()
        Dim oldframes = CoverBitMaps.ToArray()
        CoverBitMaps.Clear()
        Cover.Visible = False
        ' The background reference is dropped before the frames are disposed, so the form never
        ' paints a disposed bitmap.
        Cover.BackgroundImage = Nothing
        For Each frame As Image In oldframes
            frame.Dispose()
        Next


    End Sub
    ''' <summary>
    ''' Holds the Cover instance that already has the handlers below attached. This stops every
    ''' reopen from adding another set of MouseMove, MouseClick and PreviewKeyDown subscriptions. If
    ''' Cover is ever replaced by a new form, it gets hooked again.
    ''' </summary>
    Private coverhooked As Form
    ''' <summary>
    ''' Toggles the overlay: if it is showing, it is discarded; otherwise the user picks an image,
    ''' and all its frames become the overlay. A failure anywhere, such as an unreadable file, is
    ''' swallowed and leaves the overlay hidden.
    ''' </summary>
    Private Sub OverlayImageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OverlayImageToolStripMenuItem.Click

        Try
            If Cover.Visible = True Then

                closecover()
                MenuStrip2.Focus()

            Else
                ' Frames from any earlier overlay are disposed before a new file is picked, even
                ' if the dialog is then cancelled.
                closecover()
                OpenFileDialog4.Title = "Open"
                OpenFileDialog4.FileName = ""
                OpenFileDialog4.InitialDirectory = pictureFolder
                OpenFileDialog4.Filter = imagefiletypes.ToString
                If OpenFileDialog4.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Cover.Visible = False
                    CoverBitMaps.Clear()
                    ' Nothing assigned to an Integer is 0, so playback starts at the first frame.
                    ImageCount = Nothing
                    Cover.BackgroundImage = Nothing
                    Cover.BackgroundImageLayout = ImageLayout.Stretch
                    If coverhooked IsNot Cover Then
                        AddHandler Cover.MouseMove, AddressOf covermove
                        AddHandler Cover.MouseClick, AddressOf MenuStrip2.Focus
                        AddHandler Cover.PreviewKeyDown, AddressOf Me.menustrip2_KeyDown
                        coverhooked = Cover
                    End If
                    OverlayImageToolStripMenuItem.Checked = True

                    Using b As New Bitmap(OpenFileDialog4.FileName.ToString())
                        ' The first frame dimension is used, so an animated GIF yields its time
                        ' frames and a still image yields a count of 1.
                        Dim dimension = New Imaging.FrameDimension(b.FrameDimensionsList(0))
                        ' Loop over all frames.
                        Dim num = b.GetFrameCount(dimension)
                        If num >= 1 Then
                            For i As Integer = 0 To num - 1 'counts through the total number of frames.
                                b.SelectActiveFrame(dimension, i) 'Selects the active frame, what image to be drawn.
                                ' Each frame is copied into its own Bitmap because the source is
                                ' disposed when the Using block ends and SelectActiveFrame changes
                                ' which frame the source holds.
                                CoverBitMaps.Add(New Bitmap(b)) 'Draw to new bitmap.
                            Next
                        End If
                        dimension = Nothing
                    End Using
                    ' Shows frame 0 at once; Timer6 advances the frames from here.
                    Cover.BackgroundImage = CoverBitMaps.Item(ImageCount)
                    CType(Cover, Control).GetType().GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).SetValue(CType(Cover, Control), True, Nothing)
                    Cover.StartPosition = FormStartPosition.Manual
                    Cover.ShowInTaskbar = False
                    Cover.KeyPreview = True
                    Cover.WindowState = Windows.Forms.FormWindowState.Normal
                    Cover.SuspendLayout()
                    Cover.TopMost = True
                    ' Pixels exactly matching the key colour become fully see-through, and the
                    ' back colour uses the same Gray. Only the image is visible, with Opacity 0.25
                    ' applied to the whole window.
                    Cover.TransparencyKey = Color.Gray 'https://stackoverflow.com/questions/19741276/how-to-make-form-background-completely-transparent-not-black
                    Cover.BackColor = Color.Gray
                    Cover.Opacity = 0.25
                    Cover.ControlBox = False
                    Cover.Text = ""
                    Cover.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    setcover()
                    Cover.ResumeLayout(True)
                    Cover.Visible = True
                    MenuStrip2.Focus()
                End If
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Places Cover just inside the main window, reserving a larger strip at the bottom while
    ''' ToolStrip2 is visible. Example: a normal window 800x600 at (100,100) with the toolstrip
    ''' shown gets the overlay at (102,126) sized 794x545. Errors, for example when Cover is
    ''' unusable, are ignored.
    ''' </summary>
    Public Sub setcover()
        Try
            If Me.WindowState = FormWindowState.Maximized Then
                If ToolStrip2.Visible = True Then
                    Cover.Location = New Point(Me.Location.X + 2, Location.Y + 2)
                    ' When maximized, the overlay starts 2 pixels in, and the height reserve drops
                    ' from 31 to 6 once the toolstrip is hidden.
                    Cover.Size = New Size(CInt(Me.Width - 6), CInt(Me.Height - 31))
                Else
                    Cover.Location = New Point(Me.Location.X + 2, Me.Location.Y + 2)
                    Cover.Size = New Size(CInt(Me.Width - 6), CInt(Me.Height - 6))
                End If
            Else
                If Me.ToolStrip2.Visible = True Then
                    Cover.Location = New Point(Me.Location.X + 2, Me.Location.Y + 26)
                    Cover.Size = New Size(CInt(Me.Width - 6), CInt(Me.Height - 55))
                Else
                    Cover.Location = New Point(Me.Location.X + 2, Me.Location.Y + 26)
                    Cover.Size = New Size(CInt(Me.Width - 6), CInt(Me.Height - 30))
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Runs the overlay: it keeps the form hidden when it has no frames and discards it when the
    ''' mouse leaves the window while the menus are not focused. It also advances one frame per
    ''' tick, so animation speed follows this timer's interval, not the image's own frame delays.
    ''' All errors are swallowed.
    ''' </summary>
    Private Sub Timer6_Tick(sender As Object, e As EventArgs) Handles Timer6.Tick
        Try

            ' Any visible opacity at or below 0.05 is pinned to 0.01.
            If Cover.Visible = True AndAlso Cover.Opacity <= 0.05 Then
                Cover.Opacity = 0.01
            End If

            ' With no frames loaded there is nothing to show, so the form and its menu check are
            ' both turned off.
            If CoverBitMaps.Count = 0 Then
                Cover.Visible = False
                OverlayImageToolStripMenuItem.Checked = False
            ElseIf CoverBitMaps.Count <> Nothing AndAlso ToolStripMenuItem3.Pressed = False AndAlso Me.Visible = True Then
                ' While the menu strip or toolbar has focus, the overlay is kept shown.
                If MenuStrip2.Focused = True OrElse ToolStrip2.Focused = True Then
                    Cover.Visible = True
                    OverlayImageToolStripMenuItem.Checked = True
                Else
                    If CoverBitMaps.Count <> Nothing AndAlso ToolStripMenuItem3.Pressed = False Then
                        ' The pointer position is converted to client coordinates; if it lies
                        ' outside the client area, the overlay and its frames are discarded, not
                        ' just hidden.
                        If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) = False Then
                            closecover()
                        End If
                    End If
                End If
            ElseIf CoverBitMaps.Count <> Nothing AndAlso ToolStripMenuItem3.Pressed = False Then
                If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) = False Then
                    closecover()
                End If
            End If

            If CoverBitMaps.Count <> Nothing AndAlso Cover.Visible = True Then
                ' Keeps the frame index in range before it is used. Below 0 wraps to the last
                ' frame, and past the end wraps to 0. For example, with 3 frames, an index of 3
                ' resets to 0, frame 0 is shown, and the index becomes 1.
                If ImageCount < 0 Then
                    ImageCount = CoverBitMaps.Count - 1
                End If
                If ImageCount > CoverBitMaps.Count - 1 Then
                    ImageCount = Nothing
                End If
                Cover.BackgroundImage = CoverBitMaps.Item(ImageCount)
                If Cover.Visible = True Then
                    ImageCount += 1
                End If
            End If

            ' The menu check always mirrors the overlay's real visibility at the end of each tick.
            If Cover.Visible = True Then
                OverlayImageToolStripMenuItem.Checked = True
            Else
                OverlayImageToolStripMenuItem.Checked = False
            End If
        Catch
        End Try
    End Sub
    Private Sub FullscreenFToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles fullscreenToolStripMenuItemSmall.Click
        fullscreen()
    End Sub
    ''' <summary>
    ''' Same show/hide toggle as a left click on the tray icon.
    ''' </summary>
    Private Sub MinimizerestoreNToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MinimizerestoreNToolStripMenuItem.Click
        If Me.Visible = True Then
            Me.Visible = False
            Me.Hide()
            Exit Sub
        End If

        If Me.Visible = False Then
            Me.Visible = True
            Me.TopMost = True
            Me.TopMost = False
            Me.Show()
        End If

    End Sub
    ''' <summary>
    ''' The check mark is only shown while closingfunction runs.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        ToolStripMenuItem6.Checked = True
        closingfunction()

        ToolStripMenuItem6.Checked = False
    End Sub
    Private Sub HoldMixAllVolumesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HoldMixAllVolumesToolStripMenuItem.Click
        mixvolumes()
    End Sub
    Private Sub ToolStripMenuItem7_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        Me.Visible = False
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Fills the dragged area in blue on each repaint, but only once the pointer has moved away
    ''' from the start point.
    ''' </summary>
    Private Shared Sub Shadow_Paint(sender As Object, e As PaintEventArgs) Handles Shadow.Paint
        ' Draw the current selected rectangle.
        If EndPt <> StartPt Then

            e.Graphics.FillRectangle(Brushes.Blue, New Rectangle(StartPt.X, StartPt.Y, EndPt.X - StartPt.X, EndPt.Y - StartPt.Y))

        End If
        ' Raised after every paint, including the first one, before any drag has happened.
        done = True
    End Sub
    Private Sub loaddiscplayerToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles loaddiscplayerToolStripMenuItem8.Click
        playdisc()
    End Sub
    Private Sub ToolStripMenuItem8_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        changecurrenteffect()
    End Sub
    Private Sub BrightModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BrightModeToolStripMenuItem.Click
        colormode = 3
        changebackground(Color.White)
        MenuStrip2.BackgroundImage = Nothing
        ToolStrip2.BackgroundImage = Nothing
        Dim f As frmblank
        For Each f In Me.MdiChildren
            If f.loading <> 5 Then
                f.Label1.BackgroundImage = Nothing
                f.bookmarks.BackgroundImage = Nothing
            End If
        Next

    End Sub
    Private Sub TransparentModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TransparentModeToolStripMenuItem.Click
        colormode = 4
        changebackground(Color.Gray)
        MenuStrip2.BackgroundImage = Nothing
        ToolStrip2.BackgroundImage = Nothing
        Dim f As frmblank
        For Each f In Me.MdiChildren
            If f.loading <> 5 Then
                f.Label1.BackgroundImage = Nothing
                f.bookmarks.BackgroundImage = Nothing
            End If
        Next
    End Sub
    ''' <summary>
    ''' Shared by Timer1 and Timer5. It recomputes which capture buttons are enabled from the
    ''' capture mode (GIF or AVI), the selection and Button2's state, then updates the elapsed-time
    ''' label and the AVI codec box.
    ''' </summary>
    Private Sub Timer5_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick, Timer5.Tick

        If GIFToolStripMenuItem.Checked = True Then
            ' A usable selection means StartPt is strictly above-left of EndPt, as produced by a
            ' down-right drag. While Button2 is disabled, such a selection enables Button1 and a
            ' mode-specific set of the other buttons.
            If StartPt.X < EndPt.X AndAlso StartPt.Y < EndPt.Y AndAlso Button2.Enabled = False Then
                If StartPt <> EndPt Then
                    Button1.Enabled = True
                End If
                If AVIToolStripMenuItem.Checked = True Then
                    Button3.Enabled = False
                    Button4.Enabled = False
                    Button5.Enabled = True
                    Button6.Enabled = True
                Else
                    Button3.Enabled = True
                    Button4.Enabled = True
                    Button5.Enabled = True
                    Button6.Enabled = False
                End If
            ElseIf StartPt.X < EndPt.X AndAlso StartPt.Y < EndPt.Y AndAlso Button2.Enabled = True Then

                If AVIToolStripMenuItem.Checked = True Then
                    Button3.Enabled = False
                    Button4.Enabled = False
                    Button5.Enabled = False
                    Button6.Enabled = False
                Else
                    Button3.Enabled = False
                    Button4.Enabled = False
                    Button5.Enabled = False
                    Button6.Enabled = False
                End If
            ElseIf StartPt.X < EndPt.X AndAlso StartPt.Y < EndPt.Y Then
                If GIFToolStripMenuItem.Checked = True Then
                    Button1.Enabled = False
                    Button3.Enabled = True
                    Button4.Enabled = False
                    Button6.Enabled = False
                Else
                    Button1.Enabled = True
                    Button3.Enabled = False
                    Button4.Enabled = False
                    Button6.Enabled = True
                End If
            Else
                Button1.Enabled = False
            End If

        ElseIf AVIToolStripMenuItem.Checked = True Then

            ' In AVI mode, Button1 is enabled when Button2 is disabled, for a down-right drag or
            ' for a plain click where both points are equal.
            If Button2.Enabled = False Then
                If StartPt.X < EndPt.X AndAlso StartPt.Y < EndPt.Y AndAlso Button1.Enabled = False Then
                    Button1.Enabled = True
                ElseIf StartPt.X = EndPt.X AndAlso StartPt.Y = EndPt.Y AndAlso Button1.Enabled = False Then
                    Button1.Enabled = True
                End If

                If AVIToolStripMenuItem.Checked = True Then
                    Button3.Enabled = True
                    Button4.Enabled = True
                    Button5.Enabled = True
                Else
                    Button3.Enabled = True
                    Button4.Enabled = True
                    Button5.Enabled = True
                End If

            ElseIf Button2.Enabled = True Then
                If AVIToolStripMenuItem.Checked = True Then
                    Button3.Enabled = False
                    Button4.Enabled = False
                    Button5.Enabled = False
                Else
                    Button3.Enabled = False
                    Button4.Enabled = False
                    Button5.Enabled = False
                End If
            End If
        End If

        ' The label reads 00:00:00 unless Timer4 is running.
        If Timer4.Enabled = False Then
            Label1.Text = "00:00:00"
        Else
            ' Formats secondcount as hh:mm:ss from the TimeSpan's components, so 3725 seconds
            ' becomes 01:02:05.
            Label1.Text = TimeSpan.FromSeconds(secondcount).Hours.ToString.PadLeft(2, "0") & ":" & TimeSpan.FromSeconds(secondcount).Minutes.ToString.PadLeft(2, "0") & ":" & TimeSpan.FromSeconds(secondcount).Seconds.ToString.PadLeft(2, "0")
        End If

        ' The codec box is usable only in AVI mode while Button1 is enabled.
        If AVIToolStripMenuItem.Checked = True AndAlso Button1.Enabled = True Then
            ToolStripComboBox3.Enabled = True
        ElseIf AVIToolStripMenuItem.Checked = True AndAlso Button1.Enabled = False Then
            ToolStripComboBox3.Enabled = False
        ElseIf AVIToolStripMenuItem.Checked = False Then
            ToolStripComboBox3.Enabled = False
        End If
        If AVIToolStripMenuItem.Checked = True AndAlso Button1.Enabled = True Then
            ' Any codec whose text contains Xvid or xvid disables Button3; any other codec
            ' re-enables it.
            If ToolStripComboBox3.Text.Contains("Xvid") OrElse ToolStripComboBox3.Text.Contains("xvid") Then
                Button3.Enabled = False
            ElseIf AVIToolStripMenuItem.Checked = True AndAlso Button1.Enabled = True AndAlso Not ToolStripComboBox3.Text.Contains("Xvid") AndAlso Not ToolStripComboBox3.Text.Contains("xvid") Then
                Button3.Enabled = True
            End If
        End If

        ' A zero-size selection with Button2 enabled and the first codec entry selected turns
        ' Button1 back off.
        If StartPt.X = EndPt.X AndAlso StartPt.Y = EndPt.Y AndAlso Button2.Enabled = True AndAlso ToolStripComboBox3.SelectedIndex = 0 Then
            Button1.Enabled = False
        End If

    End Sub
    Private Sub FullAspectRatioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FullAspectRatioToolStripMenuItem.Click
        fullaspectratio()
    End Sub
End Class
