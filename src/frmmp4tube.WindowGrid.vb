' Handles the menu commands of an MDI parent form and arranges its child windows in a grid. Most
' commands look for the child whose Panel1 has focus and pass the action to that child: skipping,
' next or previous item, window state, slideshow timer interval and on/off. Other commands toggle
' state on the parent or re-raise another menu item's click. resizewindows sizes each child to one
' cell of a grid derived from mdicount. resortwindows places the children on the same grid, so
' sizes and positions line up only when both run with the same mdicount and client size. Every
' loop casts each child with DirectCast, which throws InvalidCastException for any child that is
' not a frmblank.
Imports Microsoft.Web.WebView2.Core
Imports System.Threading
Imports System.IO.Compression
Imports Gnostice.PDFOne
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports WMPLib
Imports Microsoft

Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls closingfunction once inside the loop for every MDI child and then once more, so with
    ''' three children open it runs four times. The cast to frmblank runs first on each pass, so a
    ''' child of another type throws before closingfunction is reached.
    ''' </summary>
    Private Sub ExitBToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitBToolStripMenuItem.Click
        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            closingfunction()
        Next
        closingfunction()
    End Sub

    ''' <summary>
    ''' Reuses the Click handler of ToolStripMenuItem4a through PerformClick, so both menu entries
    ''' always do the same thing.
    ''' </summary>
    Private Sub ViewFolderDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewFolderDToolStripMenuItem.Click
        Me.ToolStripMenuItem4a.PerformClick()
    End Sub

    ''' <summary>
    ''' Reuses the Click handler of ToolStripMenuItem11a in the same way, so opening a file has a
    ''' single code path.
    ''' </summary>
    Private Sub OpenFileLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenFileLToolStripMenuItem.Click
        Me.ToolStripMenuItem11a.PerformClick()
    End Sub

    ''' <summary>
    ''' Flips TopMost and swaps the caption of ToolStripMenuItem12a between two glyphs, so the
    ''' caption always reflects the current TopMost state.
    ''' </summary>
    Private Sub OnTopIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OnTopIToolStripMenuItem.Click
        If TopMost = False Then
            TopMost = True
            ToolStripMenuItem12a.Text = "¿"

        Else
            TopMost = False
            ToolStripMenuItem12a.Text = "?"
        End If
    End Sub

    Private Sub FullscreenFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles fullscreenToolStripMenuItemBig.Click

        Me.fullscreen()

    End Sub


    ''' <summary>
    ''' Flips kv between 0 and 1; any value other than 0 is reset to 0 rather than to 1.
    ''' </summary>
    Private Sub SelectorKToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If kv = 0 Then
            kv = 1
        Else
            kv = 0
        End If

    End Sub

    Private Sub AboutPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutPToolStripMenuItem.Click
        about()

    End Sub

    ''' <summary>
    ''' Acts only on the child whose Panel1 currently has focus. If no child's panel is focused, the
    ''' click does nothing.
    ''' </summary>
    Private Sub ReverseSkipToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReverseSkipToolStripMenuItem.Click
        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)

            If a.Panel1.Focused() = True Then

                a.skipbackward()

            End If

        Next
    End Sub

    Private Sub SkipForwardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SkipForwardToolStripMenuItem.Click
        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            If a.Panel1.Focused() = True Then

                a.skipforward()

            End If

        Next
    End Sub

    Private Sub PreviousImageLeftToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviousImageLeftToolStripMenuItem.Click
        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            If a.Panel1.Focused() = True Then

                a.NextVideoLeft()

            End If

        Next
    End Sub

    Private Sub NextImageRightToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NextImageRightToolStripMenuItem.Click
        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            If a.Panel1.Focused() = True Then

                a.NextVideoRight()

            End If

        Next
    End Sub

    ''' <summary>
    ''' With no MDI children open, the form's cv is forced to 0 whatever it was, so the black branch
    ''' below runs. Each child's own cv is flipped separately, so a child's value can differ from
    ''' the form's if they ever get out of step.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6a.Click
        If cv = 0 AndAlso Me.MdiChildren.Count <> 0 Then
            cv = 1
        Else
            cv = 0
        End If

        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            If a.cv = 0 Then
                a.cv = 1
            Else
                a.cv = 0
            End If
        Next

        ' The colour path needs cv = 1 and at least one child. The form gets a colour made from
        ' three g0.Next(0, 256) values, and changebackground receives that same colour.
        If cv = 1 AndAlso Me.MdiChildren.Count <> 0 Then

            Me.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))

            changebackground(Me.BackColor)
            For Each i In Me.MdiChildren
                DirectCast(i, frmblank).BackColor = System.Drawing.Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))

                ' This loop sits inside the per-child loop. With n children, each child is sent
                ' the background call n times, once for every pass of the outer loop.
                For Each mychild In Me.MdiChildren
                    Dim a As frmblank = DirectCast(mychild, frmblank)

                    If cv = 1 Then
                        a.ColorBackground()
                    Else
                        a.BlackBackground()
                    End If
                Next
            Next
        Else
            ' Reached when cv ends up 0 or there are no children. The form, changebackground and
            ' every child are all set to black, so nothing keeps a random colour.
            Me.BackColor = Color.Black
            changebackground(Color.Black)
            For Each i In Me.MdiChildren
                DirectCast(i, frmblank).BackColor = Color.Black
            Next

        End If

    End Sub

    ''' <summary>
    ''' Toggles only the focused child. A Normal child becomes Maximized, and any other state
    ''' returns it to Normal.
    ''' </summary>
    Private Sub MaximizeRestoreToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MaximizeRestoreToolStripMenuItem.Click

        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            If a.Panel1.Focused() = True Then

                ' A minimized child takes the else branch and is restored to normal.
                If a.WindowState = FormWindowState.Normal Then
                    a.WindowState = FormWindowState.Maximized
                Else
                    a.WindowState = FormWindowState.Normal
                End If

            End If
        Next
    End Sub


    ''' <summary>
    ''' Timer2.Interval is in milliseconds, so this item gives the focused child a half-second tick.
    ''' The ten Sec items step by 500 ms, from 500 up to 5000.
    ''' </summary>
    Private Sub SecToolStripMenuItem0_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem0.Click
        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            If a.Panel1.Focused() = True Then

                a.Timer2.Interval = 500

            End If
        Next
    End Sub

    Private Sub SecToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem1.Click
        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            If a.Panel1.Focused() = True Then

                a.Timer2.Interval = 1000

            End If
        Next


    End Sub

    Private Sub SecToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem2.Click
        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            If a.Panel1.Focused() = True Then

                a.Timer2.Interval = 1500

            End If
        Next
    End Sub

    Private Sub SecToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem3.Click
        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            If a.Panel1.Focused() = True Then

                a.Timer2.Interval = 2000

            End If
        Next
    End Sub

    Private Sub SecToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem4.Click
        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            If a.Panel1.Focused() = True Then

                a.Timer2.Interval = 2500

            End If
        Next
    End Sub

    Private Sub SecToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem5.Click
        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            If a.Panel1.Focused() = True Then

                a.Timer2.Interval = 3000

            End If
        Next
    End Sub

    Private Sub SecToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem6.Click
        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            If a.Panel1.Focused() = True Then

                a.Timer2.Interval = 3500

            End If
        Next
    End Sub

    Private Sub SecToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem7.Click
        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            If a.Panel1.Focused() = True Then

                a.Timer2.Interval = 4000

            End If
        Next
    End Sub

    Private Sub SecToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem8.Click
        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            If a.Panel1.Focused() = True Then

                a.Timer2.Interval = 4500

            End If
        Next
    End Sub

    Private Sub SecToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem9.Click
        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            If a.Panel1.Focused() = True Then

                a.Timer2.Interval = 5000

            End If
        Next

    End Sub

    ''' <summary>
    ''' Starts or stops Timer2 on the focused child only, so each child's slideshow runs on its own.
    ''' The interval chosen with the Sec items is kept across toggles.
    ''' </summary>
    Private Sub IndividualSlideshowWToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles IndividualSlideshowWToolStripMenuItem1.Click
        For Each mychild In Me.MdiChildren
            Dim a As frmblank = DirectCast(mychild, frmblank)
            If a.Panel1.Focused() = True Then
                If a.Timer2.Enabled = False Then
                    a.Timer2.Enabled = True
                Else
                    a.Timer2.Enabled = False
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sizes every MDI child to one cell of a b-by-c grid, where b divides the width (columns) and
    ''' c divides the height (rows). Any exception, including a cast or index failure, is swallowed
    ''' by the empty Catch, and the layout simply stops where it failed.
    ''' </summary>
    Sub resizewindows()
        Try


            ' Starts b as n divided by floor(sqrt(n)), rounded down. For mdicount = 5: sqrt is
            ' about 2.236, which floors to 2, so b = floor(5 / 2) = 2 and c = floor(5 / 2) = 2.
            ' With mdicount = 0 the division has no finite result, so the conversion to Integer
            ' throws and the Catch ends the method.
            Dim b As Integer = Math.Floor(mdicount / Math.Floor(Math.Pow(mdicount, 0.5)))


            Dim c As Integer = Math.Floor(mdicount / b)

            Dim i = 0

            ' Does nothing while the parent is minimized. Each pass walks the whole grid, and the
            ' loop ends once i has reached the number of children.
            While i < Me.MdiChildren.Count AndAlso Me.WindowState <> FormWindowState.Minimized

                ' When the children do not fill whole rows, columns are added. For mdicount = 5
                ' with b = 2 and c = 2: 5 Mod 2 = 1, so b += Ceiling(1 / 2) = 1, giving a 3 x 2
                ' grid of six cells for five children.
                If mdicount Mod c > 0 Then

                    b += Math.Ceiling((mdicount Mod b) / c)

                ElseIf mdicount Mod b = 0 OrElse count Mod c = 0 Then
                    ' The second test uses the field count, not mdicount. When either test holds,
                    ' b and c are recomputed from scratch with the same formula as above.
                    b = Math.Floor(mdicount / Math.Floor(Math.Pow(mdicount, 0.5)))

                    c = Math.Floor(mdicount / b)

                End If


                ' Pixel margins subtracted from each cell's width and height. Which pair is used
                ' depends on window state, whether ToolStrip2 is visible, and whether there is one
                ' child or several. Every branch takes 24 off the width; only the height margin
                ' varies.
                Dim h2 As Integer = 10
                Dim v2 As Integer = 40

                Dim h3 As Integer = 24
                Dim v3 As Integer = 31

                Dim h4 As Integer = 24
                Dim v4 As Integer = 31

                Dim h5 As Integer = 24
                Dim v5 As Integer = 56

                Dim h6 As Integer = 24
                Dim v6 As Integer = 56

                ' Each cell, taken column by column, consumes one child through i. Child i is
                ' sized whether or not the grid has more cells than there are children.
                For i1 As Integer = 0 To b - 1

                    For j1 As Integer = 0 To c - 1

                        If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then

                            If ToolStrip2.Visible = False Then

                                If Me.MdiChildren.Count = 1 Then
                                    ' A lone child with the form maximized and ToolStrip2 hidden.
                                    ' In a 1200 x 800 client area with a 1 x 1 grid, the child
                                    ' becomes 1176 x 790.
                                    Me.MdiChildren(i).Size = New System.Drawing.Size(((Me.MdiChildren(i).MdiParent.ClientSize.Width - 0) / b) - h3, ((Me.MdiChildren(i).MdiParent.ClientSize.Height - 0) / c) - h2)

                                ElseIf Me.MdiChildren.Count > 1 Then
                                    ' Several children, form maximized, ToolStrip2 hidden. With
                                    ' four children b = c = 2, so in a 1200 x 800 client area each
                                    ' child is 1200 / 2 - 24 = 576 wide and 800 / 2 - 31 = 369
                                    ' high. The Double results are rounded to Integer by the Size
                                    ' constructor.
                                    Me.MdiChildren(i).Size = New System.Drawing.Size(((Me.MdiChildren(i).MdiParent.ClientSize.Width - 0) / b) - h4, ((Me.MdiChildren(i).MdiParent.ClientSize.Height - 0) / c) - v4)

                                End If
                            Else

                                If Me.MdiChildren.Count = 1 Then
                                    Me.MdiChildren(i).Size = New System.Drawing.Size(((Me.MdiChildren(i).MdiParent.ClientSize.Width - 0) / b) - h5, ((Me.MdiChildren(i).MdiParent.ClientSize.Height - 0) / c) - v2)

                                ElseIf Me.MdiChildren.Count > 1 Then
                                    ' With ToolStrip2 visible, 56 is taken off the height instead
                                    ' of 31, leaving room for the toolbar row.
                                    Me.MdiChildren(i).Size = New System.Drawing.Size(((Me.MdiChildren(i).MdiParent.ClientSize.Width - 0) / b) - h6, ((Me.MdiChildren(i).MdiParent.ClientSize.Height - 0) / c) - v6)

                                End If
                            End If

                            ' i advances once per cell, not once per child. With the 3 x 2 grid
                            ' for five children, the sixth cell indexes past the last child, the
                            ' indexer throws, and the Catch ends the method after all five have
                            ' been sized.
                            i += 1

                        ElseIf Me.WindowState = FormWindowState.Normal Then

                            ' This branch runs in the Normal state. Its margins match the
                            ' maximized case except for the lone-child heights.
                            If ToolStrip2.Visible = False Then

                                If Me.MdiChildren.Count = 1 Then
                                    Me.MdiChildren(i).Size = New System.Drawing.Size(((Me.MdiChildren(i).MdiParent.ClientSize.Width - 0) / b) - h3, ((Me.MdiChildren(i).MdiParent.ClientSize.Height - 0) / c) - v3)

                                ElseIf Me.MdiChildren.Count > 1 Then
                                    Me.MdiChildren(i).Size = New System.Drawing.Size(((Me.MdiChildren(i).MdiParent.ClientSize.Width - 0) / b) - h4, ((Me.MdiChildren(i).MdiParent.ClientSize.Height - 0) / c) - v4)

                                End If
                            Else

                                If Me.MdiChildren.Count = 1 Then
                                    Me.MdiChildren(i).Size = New System.Drawing.Size(((Me.MdiChildren(i).MdiParent.ClientSize.Width - 0) / b) - h5, ((Me.MdiChildren(i).MdiParent.ClientSize.Height - 0) / c) - v5)

                                ElseIf Me.MdiChildren.Count > 1 Then
                                    Me.MdiChildren(i).Size = New System.Drawing.Size(((Me.MdiChildren(i).MdiParent.ClientSize.Width - 0) / b) - h6, ((Me.MdiChildren(i).MdiParent.ClientSize.Height - 0) / c) - v6)

                                End If
                            End If

                            i += 1

                        End If
                    Next
                Next
            End While
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Positions the children on the same grid that resizewindows uses. Cell (i1, j1) sits at x =
    ''' i1 * ClientWidth / b and y = j1 * ClientHeight / c. Layout happens only when tilevar is 0,
    ''' and any exception inside it is swallowed.
    ''' </summary>
    Sub resortwindows()
        If 0 = 0 Then
            Try
                If tilevar = 0 Then

                    Dim b As Integer = Math.Floor(mdicount / Math.Floor(Math.Pow(mdicount, 0.5)))
                    Dim c As Integer = Math.Floor(mdicount / b)
                    Dim i = 0

                    While i < Me.MdiChildren.Count AndAlso Me.WindowState <> FormWindowState.Minimized

                        If mdicount Mod c > 0 Then

                            b += Math.Ceiling((mdicount Mod b) / c)

                        ElseIf mdicount Mod b = 0 OrElse count Mod c = 0 Then
                            b = Math.Floor(mdicount / Math.Floor(Math.Pow(mdicount, 0.5)))

                            c = Math.Floor(mdicount / b)

                        End If


                        ' With sortwindowsvar = 0, children fill the grid top to bottom within a
                        ' column, then move to the next column to the right.
                        If sortwindowsvar = 0 Then

                            For i1 As Integer = 0 To b - 1

                                For j1 As Integer = 0 To c - 1
                                    If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then

                                        If ToolStrip2.Visible = False Then

                                            If Me.MdiChildren.Count = 1 Then
                                                ' A lone child is shifted 10 pixels right of its
                                                ' cell; several children sit exactly on cell
                                                ' corners. Both ToolStrip2 branches give the same
                                                ' positions. Example: five children in a 1200 x 800
                                                ' client area on a 3 x 2 grid are placed at (0,0),
                                                ' (0,400), (400,0), (400,400) and (800,0). The sixth
                                                ' cell then indexes past the end, and the Catch
                                                ' stops the method.
                                                Me.MdiChildren(i).SetDesktopLocation(((i1 * Me.MdiChildren(i).MdiParent.ClientSize.Width) / (b)) + 10, (j1 * Me.MdiChildren(i).MdiParent.ClientSize.Height) / (c))

                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation(((i1 * Me.MdiChildren(i).MdiParent.ClientSize.Width) / (b)), (j1 * Me.MdiChildren(i).MdiParent.ClientSize.Height) / (c))

                                            End If
                                        Else

                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation(((i1 * Me.MdiChildren(i).MdiParent.ClientSize.Width) / (b)) + 10, (j1 * Me.MdiChildren(i).MdiParent.ClientSize.Height) / (c))

                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation(((i1 * Me.MdiChildren(i).MdiParent.ClientSize.Width) / (b)), (j1 * Me.MdiChildren(i).MdiParent.ClientSize.Height) / (c))

                                            End If
                                        End If

                                        ' i moves to the next child after each cell. Leaving the
                                        ' window state unchanged during the loop keeps the cell
                                        ' count and the child index in step.
                                        i += 1

                                    ElseIf Me.WindowState = FormWindowState.Normal Then

                                        If ToolStrip2.Visible = False Then

                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation(((i1 * Me.MdiChildren(i).MdiParent.ClientSize.Width) / (b)) + 10, (j1 * Me.MdiChildren(i).MdiParent.ClientSize.Height) / (c))

                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation(((i1 * Me.MdiChildren(i).MdiParent.ClientSize.Width) / (b)), (j1 * Me.MdiChildren(i).MdiParent.ClientSize.Height) / (c))

                                            End If
                                        Else

                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation(((i1 * Me.MdiChildren(i).MdiParent.ClientSize.Width) / (b)) + 10, (j1 * Me.MdiChildren(i).MdiParent.ClientSize.Height) / (c))

                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation(((i1 * Me.MdiChildren(i).MdiParent.ClientSize.Width) / (b)), (j1 * Me.MdiChildren(i).MdiParent.ClientSize.Height) / (c))

                                            End If
                                        End If

                                        i += 1

                                    End If
                                Next
                            Next
                        Else

                            ' Any non-zero sortwindowsvar reverses the fill order. With the
                            ' five-child example, child 0 lands at (800,400), child 1 at (800,0)
                            ' and child 2 at (400,400), filling each column from the bottom up and
                            ' moving leftwards.
                            For i1 As Integer = b - 1 To 0 Step -1

                                For j1 As Integer = c - 1 To 0 Step -1

                                    If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then

                                        If ToolStrip2.Visible = False Then

                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation(((i1 * Me.MdiChildren(i).MdiParent.ClientSize.Width) / (b)) + 10, (j1 * Me.MdiChildren(i).MdiParent.ClientSize.Height) / (c))

                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation(((i1 * Me.MdiChildren(i).MdiParent.ClientSize.Width) / (b)), (j1 * Me.MdiChildren(i).MdiParent.ClientSize.Height) / (c))

                                            End If
                                        Else

                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation(((i1 * Me.MdiChildren(i).MdiParent.ClientSize.Width) / (b)) + 10, (j1 * Me.MdiChildren(i).MdiParent.ClientSize.Height) / (c))

                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation(((i1 * Me.MdiChildren(i).MdiParent.ClientSize.Width) / (b)), (j1 * Me.MdiChildren(i).MdiParent.ClientSize.Height) / (c))

                                            End If
                                        End If

                                        i += 1
                                    ElseIf Me.WindowState = FormWindowState.Normal Then

                                        If ToolStrip2.Visible = False Then

                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation(((i1 * Me.MdiChildren(i).MdiParent.ClientSize.Width) / (b)) + 10, (j1 * Me.MdiChildren(i).MdiParent.ClientSize.Height) / (c))

                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation(((i1 * Me.MdiChildren(i).MdiParent.ClientSize.Width) / (b)), (j1 * Me.MdiChildren(i).MdiParent.ClientSize.Height) / (c))

                                            End If
                                        Else

                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation(((i1 * Me.MdiChildren(i).MdiParent.ClientSize.Width) / (b)) + 10, (j1 * Me.MdiChildren(i).MdiParent.ClientSize.Height) / (c))

                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation(((i1 * Me.MdiChildren(i).MdiParent.ClientSize.Width) / (b)), (j1 * Me.MdiChildren(i).MdiParent.ClientSize.Height) / (c))

                                            End If
                                        End If

                                        i += 1

                                    End If
                                Next
                            Next

                        End If
                    End While
                End If
            Catch

            End Try
        End If
        ' Sets var8 to 0 on every child even when tilevar is not 0 or the layout threw, because
        ' this runs in its own Try after the layout block. A non-frmblank child stops the reset at
        ' that child.
        Try
            For Each i In Me.MdiChildren
                DirectCast(i, frmblank).var8 = 0
            Next
        Catch
        End Try

    End Sub


End Class
