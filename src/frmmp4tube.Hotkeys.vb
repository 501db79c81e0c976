' Handles the main MDI form's window tiling, slideshow toggle and keyboard shortcuts. TileWindows2
' arranges the frmblank child windows in a grid sized from mdicount, then resets each child's zv
' and var8 fields. The form's KeyDown handler and MenuStrip2's PreviewKeyDown handler turn keys
' into menu-item clicks, button clicks and helper calls. Enter, for example, reaches the
' slideshow-all toggle through ToolStripMenuItem10a.PerformClick. Most routines here wrap their
' work in empty Catch blocks, so a failing step quietly ends the current action instead of raising
' an error.
Imports WMPLib
Imports System.IO 'for CurrentDirectory
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports PdfSharp.Pdf 'needed for pdf files
Imports PdfSharp.Drawing 'needed for pdf files
Imports PdfSharp.Fonts 'needed for pdf files
Imports Gnostice.PDFOne 'needed for pdf files
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms
Imports CSScreenRecorder
Imports PVS.MediaPlayer
Imports System.Net.Sockets
Imports Microsoft.WindowsAPICodePack.Shell

Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Tiles the child windows in a grid of x columns by y rows that fills the parent's client
    ''' area. The layout only runs when tilevar is 0. Each child gets a cell position and a size
    ''' reduced by fixed margins chosen from the parent's window state, ToolStrip2's visibility and
    ''' whether there is one child or several.
    ''' </summary>
    Public Sub TileWindows2()
        Dim skiptile As Integer
        If skiptile = 0 Then
            Try
                'Tile
                If tilevar = 0 Then
                    Dim x As Integer
                    Dim y As Integer
                    ' Starts from the floor of the square root of mdicount. For mdicount = 4 that
                    ' gives x = 2 and y = 2. For mdicount = 3 it gives x = 3 and y = 1. With
                    ' mdicount at 0 the division produces no valid integer, and the exception ends
                    ' the tiling through the Catch below.
                    x = Math.Floor(mdicount / (Math.Floor(Math.Pow(mdicount, 0.5))))
                    y = Math.Floor(mdicount / x)
                    Dim index As Integer = 0
                    ' Repeats while some child is still unplaced, and stops at once if the parent
                    ' is minimized. A later pass restarts at the first cell with the next unplaced
                    ' child.
                    While index < Me.MdiChildren.Count AndAlso Me.WindowState <> FormWindowState.Minimized
                        ' Adds columns when the count does not divide evenly into rows. For
                        ' mdicount = 5: x = 2, y = 2, and 5 Mod 2 = 1, so x becomes 2 + Ceiling(1
                        ' / 2) = 3. That gives a 3 by 2 grid, six cells for five windows.
                        If mdicount Mod y > 0 Then
                            x = x + Math.Ceiling((mdicount Mod x) / y)
                        ElseIf mdicount Mod x = 0 OrElse count Mod y = 0 Then
                            x = Math.Floor(mdicount / (Math.Floor(Math.Pow(mdicount, 0.5))))
                            y = Math.Floor(mdicount / x)
                        End If

                        ' Pixel margins subtracted from each cell's width and height so the
                        ' child's borders fit inside the cell. Which pair is used depends on the
                        ' branch below.
                        Dim heightsizedefault As Integer = 10
                        Dim heightsize As Integer = 40
                        Dim heightsize2 As Integer = 24
                        Dim heightsize3 As Integer = 31
                        Dim widthsize As Integer = 24
                        Dim widthsize2 As Integer = 31
                        Dim widthsize3 As Integer = 24
                        Dim heightsize4 As Integer = 56
                        Dim widthsize4 As Integer = 24
                        Dim heightsize5 As Integer = 56

                        ' With sortwindowsvar at 0, cells fill column by column from the top-left.
                        ' The first child goes to column 0 row 0, the next to column 0 row 1, and
                        ' so on. With five children in a 3 by 2 grid, the bottom-right cell stays
                        ' empty.
                        If sortwindowsvar = 0 Then
                            Dim k As Integer
                            For k = 0 To x - 1
                                Dim h As Integer
                                For h = 0 To y - 1
                                    ' Leaves the row loop once every child has a cell. The column
                                    ' loop still runs out its remaining iterations, but each row
                                    ' loop exits at once.
                                    If index >= Me.MdiChildren.Count Then Exit For
                                    ' Cell origin is column k at k * Width / x and row h at h *
                                    ' Height / y of the parent's client area. With Width 1200 and
                                    ' x = 3, the columns start at 0, 400 and 800.
                                    If Me.WindowState = FormWindowState.Maximized Then
                                        If ToolStrip2.Visible = False Then
                                            If Me.MdiChildren.Count = 1 Then
                                                ' A single child is shifted 10 pixels right and
                                                ' shrunk by 24 in width, 10 in height.
                                                Me.MdiChildren(index).SetDesktopLocation(((k * Me.MdiChildren(index).MdiParent.ClientSize.Width) / x) + 10, (h * Me.MdiChildren(index).MdiParent.ClientSize.Height) / y)
                                                Me.MdiChildren(index).Size = New System.Drawing.Size((Me.MdiChildren(index).MdiParent.ClientSize.Width / x) - heightsize2, (Me.MdiChildren(index).MdiParent.ClientSize.Height / y) - heightsizedefault)
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                ' With several children each one sits exactly on its
                                                ' cell origin. For a 400-pixel-wide cell the window
                                                ' is 400 - 24 = 376 pixels wide.
                                                Me.MdiChildren(index).SetDesktopLocation((k * Me.MdiChildren(index).MdiParent.ClientSize.Width) / x, (h * Me.MdiChildren(index).MdiParent.ClientSize.Height) / y)
                                                Me.MdiChildren(index).Size = New System.Drawing.Size((Me.MdiChildren(index).MdiParent.ClientSize.Width / x) - widthsize, (Me.MdiChildren(index).MdiParent.ClientSize.Height / y) - widthsize2)
                                            End If
                                        Else
                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(index).SetDesktopLocation(((k * Me.MdiChildren(index).MdiParent.ClientSize.Width) / x) + 10, (h * Me.MdiChildren(index).MdiParent.ClientSize.Height) / y)
                                                Me.MdiChildren(index).Size = New System.Drawing.Size((Me.MdiChildren(index).MdiParent.ClientSize.Width / x) - widthsize3, (Me.MdiChildren(index).MdiParent.ClientSize.Height / y) - heightsize)
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(index).SetDesktopLocation((k * Me.MdiChildren(index).MdiParent.ClientSize.Width) / x, (h * Me.MdiChildren(index).MdiParent.ClientSize.Height) / y)
                                                Me.MdiChildren(index).Size = New System.Drawing.Size((Me.MdiChildren(index).MdiParent.ClientSize.Width / x) - widthsize4, (Me.MdiChildren(index).MdiParent.ClientSize.Height / y) - heightsize5)
                                            End If

                                        End If
                                        ' The index advances only inside the Maximized and Normal
                                        ' branches. The While condition already excludes
                                        ' Minimized.
                                        index = index + 1

                                    ElseIf Me.WindowState = FormWindowState.Normal Then
                                        ' Normal window state with ToolStrip2 hidden uses a
                                        ' 31-pixel height margin for a single child, instead of
                                        ' the 10 used when maximized.
                                        If ToolStrip2.Visible = False Then
                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(index).SetDesktopLocation(((k * Me.MdiChildren(index).MdiParent.ClientSize.Width) / x) + 10, (h * Me.MdiChildren(index).MdiParent.ClientSize.Height) / y)
                                                Me.MdiChildren(index).Size = New System.Drawing.Size((Me.MdiChildren(index).MdiParent.ClientSize.Width / x) - heightsize2, (Me.MdiChildren(index).MdiParent.ClientSize.Height / y) - heightsize3)
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(index).SetDesktopLocation((k * Me.MdiChildren(index).MdiParent.ClientSize.Width) / x, (h * Me.MdiChildren(index).MdiParent.ClientSize.Height) / y)
                                                Me.MdiChildren(index).Size = New System.Drawing.Size((Me.MdiChildren(index).MdiParent.ClientSize.Width / x) - widthsize, (Me.MdiChildren(index).MdiParent.ClientSize.Height / y) - widthsize2)
                                            End If
                                        Else
                                            ' With ToolStrip2 visible a single child loses 56
                                            ' pixels of height, making room for the extra strip.
                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(index).SetDesktopLocation(((k * Me.MdiChildren(index).MdiParent.ClientSize.Width) / x) + 10, (h * Me.MdiChildren(index).MdiParent.ClientSize.Height) / y)
                                                Me.MdiChildren(index).Size = New System.Drawing.Size((Me.MdiChildren(index).MdiParent.ClientSize.Width / x) - widthsize3, (Me.MdiChildren(index).MdiParent.ClientSize.Height / y) - heightsize4)
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(index).SetDesktopLocation((k * Me.MdiChildren(index).MdiParent.ClientSize.Width) / x, (h * Me.MdiChildren(index).MdiParent.ClientSize.Height) / y)
                                                Me.MdiChildren(index).Size = New System.Drawing.Size((Me.MdiChildren(index).MdiParent.ClientSize.Width / x) - widthsize4, (Me.MdiChildren(index).MdiParent.ClientSize.Height / y) - heightsize5)
                                            End If
                                        End If
                                        index = index + 1

                                    End If
                                Next
                            Next
                        Else
                            ' With sortwindowsvar set, cells fill in reverse, from the last column
                            ' and last row back to the first. The first child lands bottom-right.
                            ' With five children in a 3 by 2 grid, the top-left cell stays empty.
                            Dim k As Integer
                            For k = x - 1 To 0 Step -1
                                Dim h As Integer
                                For h = y - 1 To 0 Step -1
                                    If index >= Me.MdiChildren.Count Then Exit For
                                    If Me.WindowState = FormWindowState.Maximized Then
                                        If ToolStrip2.Visible = False Then
                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(index).SetDesktopLocation(((k * Me.MdiChildren(index).MdiParent.ClientSize.Width) / x) + 10, (h * Me.MdiChildren(index).MdiParent.ClientSize.Height) / y)
                                                Me.MdiChildren(index).Size = New System.Drawing.Size((Me.MdiChildren(index).MdiParent.ClientSize.Width / x) - heightsize2, (Me.MdiChildren(index).MdiParent.ClientSize.Height / y) - heightsizedefault)
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(index).SetDesktopLocation((k * Me.MdiChildren(index).MdiParent.ClientSize.Width) / x, (h * Me.MdiChildren(index).MdiParent.ClientSize.Height) / y)
                                                Me.MdiChildren(index).Size = New System.Drawing.Size((Me.MdiChildren(index).MdiParent.ClientSize.Width / x) - widthsize, (Me.MdiChildren(index).MdiParent.ClientSize.Height / y) - widthsize2)
                                            End If
                                        Else
                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(index).SetDesktopLocation(((k * Me.MdiChildren(index).MdiParent.ClientSize.Width) / x) + 10, (h * Me.MdiChildren(index).MdiParent.ClientSize.Height) / y)
                                                Me.MdiChildren(index).Size = New System.Drawing.Size((Me.MdiChildren(index).MdiParent.ClientSize.Width / x) - widthsize3, (Me.MdiChildren(index).MdiParent.ClientSize.Height / y) - heightsize)
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(index).SetDesktopLocation((k * Me.MdiChildren(index).MdiParent.ClientSize.Width) / x, (h * Me.MdiChildren(index).MdiParent.ClientSize.Height) / y)
                                                Me.MdiChildren(index).Size = New System.Drawing.Size((Me.MdiChildren(index).MdiParent.ClientSize.Width / x) - widthsize4, (Me.MdiChildren(index).MdiParent.ClientSize.Height / y) - heightsize5)
                                            End If

                                        End If
                                        index = index + 1

                                    ElseIf Me.WindowState = FormWindowState.Normal Then
                                        If ToolStrip2.Visible = False Then
                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(index).SetDesktopLocation(((k * Me.MdiChildren(index).MdiParent.ClientSize.Width) / x) + 10, (h * Me.MdiChildren(index).MdiParent.ClientSize.Height) / y)
                                                Me.MdiChildren(index).Size = New System.Drawing.Size((Me.MdiChildren(index).MdiParent.ClientSize.Width / x) - heightsize2, (Me.MdiChildren(index).MdiParent.ClientSize.Height / y) - heightsize3)
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(index).SetDesktopLocation((k * Me.MdiChildren(index).MdiParent.ClientSize.Width) / x, (h * Me.MdiChildren(index).MdiParent.ClientSize.Height) / y)
                                                Me.MdiChildren(index).Size = New System.Drawing.Size((Me.MdiChildren(index).MdiParent.ClientSize.Width / x) - widthsize, (Me.MdiChildren(index).MdiParent.ClientSize.Height / y) - widthsize2)
                                            End If
                                        Else
                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(index).SetDesktopLocation(((k * Me.MdiChildren(index).MdiParent.ClientSize.Width) / x) + 10, (h * Me.MdiChildren(index).MdiParent.ClientSize.Height) / y)
                                                Me.MdiChildren(index).Size = New System.Drawing.Size((Me.MdiChildren(index).MdiParent.ClientSize.Width / x) - widthsize3, (Me.MdiChildren(index).MdiParent.ClientSize.Height / y) - heightsize4)
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(index).SetDesktopLocation((k * Me.MdiChildren(index).MdiParent.ClientSize.Width) / x, (h * Me.MdiChildren(index).MdiParent.ClientSize.Height) / y)
                                                Me.MdiChildren(index).Size = New System.Drawing.Size((Me.MdiChildren(index).MdiParent.ClientSize.Width / x) - widthsize4, (Me.MdiChildren(index).MdiParent.ClientSize.Height / y) - heightsize5)
                                            End If
                                        End If
                                        index = index + 1

                                    End If
                                Next
                            Next
                        End If
                    End While
                    ' Resets zv on every child after the layout. Each child is cast to frmblank,
                    ' so a child of another type throws and the Catch ends the loop.
                    For Each child As frmblank In Me.MdiChildren
                        child.zv = 0
                    Next
                End If
            Catch ex As Exception

            End Try
        End If
        ' Runs whether or not the tiling ran, clearing var8 on every frmblank child.
        Try
            For Each child As frmblank In Me.MdiChildren
                child.var8 = 0
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Toggles the timed slideshow across all child windows, driven by Timer2. The menu item's text
    ''' shows "][" while the slideshow runs and "[]" while it is stopped. Nothing happens unless
    ''' pictureFileList has entries and at least one child window is open.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem10a.Click
        Try
            ' Only this combination of licence fields lets the user choose the interval. Any other
            ' state falls through to the fixed interval below.
            If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then
                If SlideshowAllEnterToolStripMenuItem.Checked = False AndAlso pictureFileList.Count <> 0 AndAlso Me.MdiChildren.Count <> 0 Then
                    Dim seconds As Integer
                    ' The default offered is the child count. Cancel or non-numeric text cannot
                    ' convert to Integer, so the exception skips the rest and the slideshow stays
                    ' off.
                    seconds = InputBox("Please enter the slideshow all custom interval in seconds:", " ", Me.MdiChildren.Count)
                    ' Zero and negative values leave the slideshow off.
                    If seconds <> 0 AndAlso seconds > 0 Then
                        ' Each entered second becomes 2000 ms, so entering 3 sets an interval of
                        ' 6000 ms.
                        Timer2.Interval = seconds * 2000
                        Timer2.Enabled = True
                        SlideshowAllEnterToolStripMenuItem.Checked = True
                        ToolStripMenuItem10a.Text = "]["
                    End If
                ElseIf SlideshowAllEnterToolStripMenuItem.Checked = True AndAlso pictureFileList.Count <> 0 AndAlso Me.MdiChildren.Count <> 0 Then
                    ' A second click while the slideshow is checked stops Timer2 and restores the
                    ' idle label.
                    Timer2.Enabled = False
                    SlideshowAllEnterToolStripMenuItem.Checked = False
                    ToolStripMenuItem10a.Text = "[]"
                End If
            Else
                If SlideshowAllEnterToolStripMenuItem.Checked = False AndAlso pictureFileList.Count <> 0 AndAlso Me.MdiChildren.Count <> 0 Then
                    ' The fixed interval scales with the number of open children. Four children
                    ' give 4 * 2000 = 8000 ms.
                    Timer2.Interval = Me.MdiChildren.Count * 2000
                    Timer2.Enabled = True
                    SlideshowAllEnterToolStripMenuItem.Checked = True
                    ToolStripMenuItem10a.Text = "]["
                ElseIf SlideshowAllEnterToolStripMenuItem.Checked = True AndAlso pictureFileList.Count <> 0 AndAlso Me.MdiChildren.Count <> 0 Then
                    Timer2.Enabled = False
                    SlideshowAllEnterToolStripMenuItem.Checked = False
                    ToolStripMenuItem10a.Text = "[]"
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves, then applies setcover. This is the same pair of calls the Shift key makes when
    ''' Button2 is disabled.
    ''' </summary>
    Private Sub GifscreencapturetoolToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles GifscreencapturetoolToolStripMenuItem1.Click
        save()
        setcover()
    End Sub

    ''' <summary>
    ''' Main keyboard dispatcher for the form. Keys are handled only while CoverBitMaps is empty, so
    ''' every shortcut here is ignored while cover bitmaps are present.
    ''' </summary>
    Private Sub frmgiftube_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If CoverBitMaps.Count = 0 Then

                Try
                    For Each child As frmblank In Me.MdiChildren
                        ' Digit keys act on a child only when its Panel1 has focus and none of its
                        ' web or PDF viewers is visible.
                        If child.Panel1.Focused = True AndAlso child.webbrowser1control.Visible = False AndAlso child.wb2c.Visible = False AndAlso child.AxAcroPDF1.Visible = False Then
                            ' Digits map to the child's Timer2 interval in 500 ms steps, from 500
                            ' ms for 0 up to 5000 ms for 9. For example, 5 gives 3000 ms.
                            If e.KeyCode = Keys.D0 AndAlso child.Panel1.Focused = True Then
                                child.Timer2.Interval = 500
                            End If
                            If e.KeyCode = Keys.D1 AndAlso child.Panel1.Focused = True Then
                                child.Timer2.Interval = 1000
                            End If
                            If e.KeyCode = Keys.D2 AndAlso child.Panel1.Focused = True Then
                                child.Timer2.Interval = 1500
                            End If
                            If e.KeyCode = Keys.D3 AndAlso child.Panel1.Focused = True Then
                                child.Timer2.Interval = 2000
                            End If
                            If e.KeyCode = Keys.D4 AndAlso child.Panel1.Focused = True Then
                                child.Timer2.Interval = 2500
                            End If
                            If e.KeyCode = Keys.D5 AndAlso child.Panel1.Focused = True Then
                                child.Timer2.Interval = 3000
                            End If
                            If e.KeyCode = Keys.D6 AndAlso child.Panel1.Focused = True Then
                                child.Timer2.Interval = 3500
                            End If
                            If e.KeyCode = Keys.D7 AndAlso child.Panel1.Focused = True Then
                                child.Timer2.Interval = 4000
                            End If
                            If e.KeyCode = Keys.D8 AndAlso child.Panel1.Focused = True Then
                                child.Timer2.Interval = 4500
                            End If
                            If e.KeyCode = Keys.D9 AndAlso child.Panel1.Focused = True Then
                                child.Timer2.Interval = 5000
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try
                ' Escape closes through closingfunction while MenuStrip2 is shown. When the menu
                ' strip is hidden, Escape calls fullscreen instead.
                If e.KeyCode = Keys.Escape AndAlso MenuStrip2.Visible = True Then
                    closingfunction()

                End If
                If e.KeyCode = Keys.Escape AndAlso MenuStrip2.Visible = False Then
                    fullscreen()

                End If
                If e.KeyCode = Keys.ControlKey Then
                    ToolStripMenuItem3a.PerformClick()
                End If
                ' Enter toggles the slideshow-all handler above, and only when a child window
                ' exists.
                If e.KeyCode = Keys.Enter AndAlso Me.MdiChildren.Count <> 0 Then
                    ToolStripMenuItem10a.PerformClick()
                End If
                If e.KeyCode = Keys.Back Then
                    mutevolumes()
                End If
                ' F12 presses Button1 only when it is enabled and recordvar is 0.
                If e.KeyCode = Keys.F12 AndAlso Button1.Enabled = True AndAlso recordvar = 0 Then
                    Button1.PerformClick()
                End If

                ' With Button2 disabled, Shift runs save and then setcover, whether or not
                ' ToolStrip2 is visible. With Button2 enabled, Shift presses Button2.
                If e.KeyCode = Keys.ShiftKey Then
                    If ToolStrip2.Visible = False AndAlso Button2.Enabled = False Then
                        save()
                        setcover()
                    ElseIf ToolStrip2.Visible = True AndAlso Button2.Enabled = False Then
                        save()
                        setcover()
                    ElseIf Button2.Enabled = True AndAlso Button2.Enabled = True Then
                        Button2.PerformClick()

                    End If
                End If
                If e.KeyCode = Keys.F1 Then
                    about()
                End If

                If e.KeyCode = Keys.F3 Then
                    changeuimode()
                End If

                If e.KeyCode = Keys.F4 Then
                    newhomefolder()
                End If

                If e.KeyCode = Keys.F5 Then
                    multipleyes()
                End If

                If e.KeyCode = Keys.F6 Then
                    changecurrenteffect()
                End If
                If e.KeyCode = Keys.F7 Then
                    openbrowser()
                End If

                If e.KeyCode = Keys.F9 Then
                    playdisc()
                End If
                If e.KeyCode = Keys.A Then
                    ToolStripMenuItem1a.PerformClick()
                End If
                If e.KeyCode = Keys.D Then
                    ToolStripMenuItem4a.PerformClick()
                End If
                If e.KeyCode = Keys.L Then
                    ToolStripMenuItem11a.PerformClick()
                End If
                If e.KeyCode = Keys.E Then
                    ToolStripMenuItem7a.PerformClick()
                End If
                If e.KeyCode = Keys.X Then
                    opengrid()

                End If
                ' N hides the whole form.
                If e.KeyCode = Keys.N Then
                    Me.Visible = False
                    Me.Hide()

                End If
                If e.KeyCode = Keys.I Then
                    playrandomframes()
                End If
                If e.KeyCode = Keys.V Then
                    mixvolumes()
                End If
                If e.KeyCode = Keys.B Then
                    loadplaylistfile()
                End If
                If e.KeyCode = Keys.OemPipe Then
                    movearoundswitch()
                End If
                ' T flips whether the form stays above other windows.
                If e.KeyCode = Keys.T Then
                    If Me.TopMost = False Then
                        Me.TopMost = True
                    Else
                        Me.TopMost = False
                    End If
                End If
            End If

        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Moves focus to the child after the focused one, wrapping from the last child to the first.
    ''' If no child reports focus, nothing changes.
    ''' </summary>
    Private Sub switchwindow()
        Try
            Dim index As Integer
            For index = 0 To Me.MdiChildren.Count - 1
                If Me.MdiChildren(index).Focused = True Then
                    If index = Me.MdiChildren.Count - 1 Then
                        Me.MdiChildren(0).Focus()
                    Else
                        Me.MdiChildren(index + 1).Focus()
                    End If
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Keyboard handling while MenuStrip2 has focus, through PreviewKeyDown. It repeats the Escape,
    ''' F12 and Shift behaviour of the form handler and adds F and Space.
    ''' </summary>
    Private Sub menustrip2_KeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles MenuStrip2.PreviewKeyDown
        Try
            If e.KeyCode = Keys.Escape AndAlso MenuStrip2.Visible = True Then
                closingfunction()

            End If
            If e.KeyCode = Keys.Escape AndAlso MenuStrip2.Visible = False Then
                fullscreen()

            End If
            ' F12 and Shift act only when the mouse pointer is outside MenuStrip2 and at least one
            ' child exists.
            If e.KeyCode = Keys.F12 AndAlso Me.MdiChildren.Count <> 0 Then
                If MenuStrip2.ClientRectangle.Contains(MenuStrip2.PointToClient(MousePosition)) = False Then
                    If Button1.Enabled = True AndAlso recordvar = 0 Then
                        Button1.PerformClick()
                    End If
                End If
            End If


            If e.KeyCode = Keys.ShiftKey AndAlso Me.MdiChildren.Count <> 0 Then
                If MenuStrip2.ClientRectangle.Contains(MenuStrip2.PointToClient(MousePosition)) = False Then
                    If ToolStrip2.Visible = False AndAlso Button2.Enabled = False Then
                        save()
                        setcover()
                    ElseIf ToolStrip2.Visible = True AndAlso Button2.Enabled = False Then
                        save()
                        setcover()
                    ElseIf Button2.Enabled = True AndAlso Button2.Enabled = True Then
                        Button2.PerformClick()

                    End If
                End If
            End If
            If e.KeyCode = Keys.F Then
                fullscreen()
            End If
            ' With the cover shown, Space closes it and returns focus to the menu strip. Otherwise
            ' Space tries to give keyboard focus to a child's panel.
            If e.KeyCode = Keys.Space AndAlso Cover.Visible = True Then
                closecover()
                MenuStrip2.Focus()
            ElseIf e.KeyCode = Keys.Space AndAlso Cover.Visible = False Then

                ' The target zone starts 30 pixels in from the left of the strip and ends 85
                ' pixels before its right edge. On an 800-pixel strip that is x = 30 up to x =
                ' 714.
                If New Rectangle(30, 0, MenuStrip2.ClientRectangle.Width - 115, MenuStrip2.ClientRectangle.Height).Contains(MenuStrip2.PointToClient(MousePosition)) = True Then

                    If Me.MdiChildren.Count = 1 Then
                        Try
                            For Each window As frmblank In Me.MdiChildren
                                ' With one child, its panel is focused only if it is not focused
                                ' already.
                                If window.Panel1.Focused = False AndAlso Me.MdiChildren.Count = 1 Then
                                    If MenuStrip2.ClientRectangle.Contains(MenuStrip2.PointToClient(MousePosition)) = False Then
                                        ' A window is skipped only when the pointer is outside
                                        ' both the menu strip and that window.
                                        If window.ClientRectangle.Contains(window.PointToClient(MousePosition)) = False Then
                                            Continue For
                                        End If
                                    End If
                                    window.focuspanel()
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    ElseIf Me.MdiChildren.Count > 1 Then
                        Try
                            For Each window As frmblank In Me.MdiChildren
                                ' With several children, only maximized ones get their panel
                                ' focused, under the same pointer rule.
                                If window.WindowState = FormWindowState.Maximized Then
                                    If MenuStrip2.ClientRectangle.Contains(MenuStrip2.PointToClient(MousePosition)) = False Then
                                        If window.ClientRectangle.Contains(window.PointToClient(MousePosition)) = False Then
                                            Continue For
                                        End If
                                    End If
                                    window.focuspanel()
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    End If

                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
