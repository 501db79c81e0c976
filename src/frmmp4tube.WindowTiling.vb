' Arranges the form's MDI child windows in a grid when the tile menu item is clicked. A column and
' row count is derived from mdicount, then one of two checked aspect-ratio menu items chooses the
' layout. With zoom, each child is both moved and resized to its grid cell; with full, children
' are only moved. Either way every child's zv is cleared before the matching aspect-ratio routine
' runs. With neither item checked, resortwindows() is called instead. Each click then clears var8
' on every child.
Imports WMPLib
Imports System.Runtime.InteropServices
Imports Gnostice.PDFOne
Imports System.Drawing.Printing

Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills cells column by column, in forward or reverse order as sortwindowsvar selects. It
    ''' picks padding from the main window's state, whether ToolStrip2 is visible and whether there
    ''' is one child or several. The outer Try ends the handler silently on any exception, which
    ''' also skips the var8 reset at the end.
    ''' </summary>
    Protected Sub TileWindows_Click(sender As Object, e As System.EventArgs) Handles ToolStripMenuItem5a.Click
        Try
            Dim ttac As Integer
            If ttac = 0 Then
            ' Layout runs only while tilevar is 0. The var8 reset below sits outside this If, so
            ' it runs on every click that does not throw first.
            If tilevar = 0 Then

                ' Zoom branch: every child gets both a location and a size equal to its cell minus
                ' padding.
                If ZoomAspectRatioToolStripMenuItem.Checked Then
                    Dim cols As Integer
                    Dim rows As Integer
                    ' Starting grid: floor of mdicount over floor(sqrt(mdicount)). For 5 windows
                    ' floor(sqrt 5) is 2, so cols = floor(2.5) = 2; for 3 windows floor(sqrt 3) is
                    ' 1, so cols = 3. If mdicount is 0 the result is 0/0, which is NaN, so the
                    ' Integer conversion throws and the outer Catch ends the handler.
                    cols = Math.Floor(mdicount / Math.Floor((mdicount) ^ 0.5))
                    ' Rows are what fills whole columns: for 5 windows, floor(5 / 2) = 2; for 3
                    ' windows, floor(3 / 3) = 1.
                    rows = Math.Floor(mdicount / cols)
                    Dim i As Integer = 0
                    ' Repeats until every child has been placed or the main window is minimized.
                    ' While minimized no child is moved, but zv is still cleared and the aspect
                    ' routine still runs. If one pass of the grid has fewer cells than children,
                    ' the next pass reruns the adjustment below and places the remaining children
                    ' starting again from the first cell.
                    While i < Me.MdiChildren.Count AndAlso Me.WindowState <> FormWindowState.Minimized
                        ' A remainder means the rows x cols grid is too small, so columns are
                        ' added. For 5 windows: 5 Mod 2 = 1, so cols = 2 + Ceiling((5 Mod 2) / 2)
                        ' = 3, giving a 3 x 2 grid with one spare cell. For 7 windows: 3 x 2
                        ' becomes 4 x 2.
                        If mdicount Mod rows > 0 Then
                            cols = cols + Math.Ceiling((mdicount Mod cols) / rows)
                        ElseIf mdicount Mod cols = 0 OrElse count Mod rows = 0 Then
                            cols = Math.Floor(mdicount / Math.Floor((mdicount) ^ 0.5))
                            rows = Math.Floor(mdicount / cols)
                        End If
                        ' Pixels taken off each cell so a child fits inside it. Width always loses
                        ' 24. Height loses more when ToolStrip2 is visible (the Bar values) and
                        ' varies for a single child by main window state (10 maximized, 31
                        ' normal). With several children height loses 31 or 56 in either state.
                        Dim heightPadMaxSingle = 10
                        Dim heightPadMaxSingleBar = 40
                        Dim widthPadSingle = 24
                        Dim heightPadNormalSingle = 31
                        Dim widthPadMulti = 24
                        Dim heightPadMulti = 31
                        Dim widthPadSingleBar = 24
                        Dim heightPadNormalSingleBar = 56
                        Dim widthPadMultiBar = 24
                        Dim heightPadMultiBar = 56

                        ' A sortwindowsvar of 0 fills from the top-left cell; any other value
                        ' fills from the bottom-right.
                        If sortwindowsvar = 0 Then
                            ' The column index is the outer loop, so filling is column-major. In a
                            ' 3 x 2 grid with 5 children, children 0 and 1 fill column 0 top to
                            ' bottom, 2 and 3 fill column 1, 4 takes the top of column 2, and the
                            ' bottom-right cell stays empty.
                            For k As Integer = 0 To cols - 1
                                For m As Integer = 0 To rows - 1
                                    ' Exit For leaves only the row loop. The column loop keeps
                                    ' running, but each later row loop exits at once, so no index
                                    ' past the last child is read.
                                    If i >= Me.MdiChildren.Count Then Exit For
                                    ' i advances only in the Maximized and Normal branches, so the
                                    ' While is skipped while the main window is minimized.
                                    If Me.WindowState = FormWindowState.Maximized Then
                                        ' Every child here belongs to Me, so MdiParent.ClientSize
                                        ' is this form's client size. The cell for column k, row m
                                        ' starts at k * width / cols and m * height / rows.
                                        If Me.ToolStrip2.Visible = False Then
                                            ' A lone child is shifted 10 pixels right and uses the
                                            ' Single padding; several children sit flush on their
                                            ' cell edges.
                                            If Me.MdiChildren.Count = 1 Then
                                                ' With one child the grid is 1 x 1 (sqrt 1 = 1, so
                                                ' cols = rows = 1), so the child goes to (10, 0).
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)) + 10, (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                ' A lone child in a maximized window without the
                                                ' toolbar is sized to the client width minus 24 by
                                                ' the client height minus 10.
                                                Me.MdiChildren(i).Size = New System.Drawing.Size((Me.MdiChildren(i).MdiParent.ClientSize.Width / cols) - widthPadSingle, (Me.MdiChildren(i).MdiParent.ClientSize.Height / rows) - heightPadMaxSingle)
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)), (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                ' Example: client area 1200 x 800 with a 3 x 2 grid
                                                ' gives 400 x 400 cells. The child at k = 1, m = 1
                                                ' goes to (400, 400) and becomes 376 x 369.
                                                ' Fractional results such as 1000 / 3 are rounded
                                                ' when converted to Integer.
                                                Me.MdiChildren(i).Size = New System.Drawing.Size((Me.MdiChildren(i).MdiParent.ClientSize.Width / cols) - widthPadMulti, (Me.MdiChildren(i).MdiParent.ClientSize.Height / rows) - heightPadMulti)
                                            End If
                                        Else
                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)) + 10, (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                ' With ToolStrip2 shown, more height is taken off
                                                ' (40 for one child, 56 for several) than without
                                                ' it.
                                                Me.MdiChildren(i).Size = New System.Drawing.Size((Me.MdiChildren(i).MdiParent.ClientSize.Width / cols) - widthPadSingleBar, (Me.MdiChildren(i).MdiParent.ClientSize.Height / rows) - heightPadMaxSingleBar)
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)), (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                Me.MdiChildren(i).Size = New System.Drawing.Size((Me.MdiChildren(i).MdiParent.ClientSize.Width / cols) - widthPadMultiBar, (Me.MdiChildren(i).MdiParent.ClientSize.Height / rows) - heightPadMultiBar)
                                            End If
                                        End If
                                        ' The child index advances only after a child has been
                                        ' placed, so the Exit For test above always compares
                                        ' against the next unplaced child.
                                        i = i + 1
                                    ElseIf Me.WindowState = FormWindowState.Normal Then
                                        If Me.ToolStrip2.Visible = False Then
                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)) + 10, (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                Me.MdiChildren(i).Size = New System.Drawing.Size((Me.MdiChildren(i).MdiParent.ClientSize.Width / cols) - widthPadSingle, (Me.MdiChildren(i).MdiParent.ClientSize.Height / rows) - heightPadNormalSingle)
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)), (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                Me.MdiChildren(i).Size = New System.Drawing.Size((Me.MdiChildren(i).MdiParent.ClientSize.Width / cols) - widthPadMulti, (Me.MdiChildren(i).MdiParent.ClientSize.Height / rows) - heightPadMulti)
                                            End If
                                        Else
                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)) + 10, (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                Me.MdiChildren(i).Size = New System.Drawing.Size((Me.MdiChildren(i).MdiParent.ClientSize.Width / cols) - widthPadSingleBar, (Me.MdiChildren(i).MdiParent.ClientSize.Height / rows) - heightPadNormalSingleBar)
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)), (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                Me.MdiChildren(i).Size = New System.Drawing.Size((Me.MdiChildren(i).MdiParent.ClientSize.Width / cols) - widthPadMultiBar, (Me.MdiChildren(i).MdiParent.ClientSize.Height / rows) - heightPadMultiBar)
                                            End If
                                        End If
                                        i = i + 1
                                    End If
                                Next
                            Next
                        Else
                            ' Reverse order: child 0 takes the bottom cell of the last column and
                            ' the next child goes above it. With 5 children in 3 x 2, the top-left
                            ' cell is the one left empty.
                            For k As Integer = cols - 1 To 0 Step -1
                                For m As Integer = rows - 1 To 0 Step -1
                                    ' Only the row loop is left here too; the remaining column
                                    ' iterations find i past the end and exit immediately.
                                    If i >= Me.MdiChildren.Count Then Exit For
                                    If Me.WindowState = FormWindowState.Maximized Then
                                        If Me.ToolStrip2.Visible = False Then
                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)) + 10, (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                Me.MdiChildren(i).Size = New System.Drawing.Size((Me.MdiChildren(i).MdiParent.ClientSize.Width / cols) - widthPadSingle, (Me.MdiChildren(i).MdiParent.ClientSize.Height / rows) - heightPadMaxSingle)
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)), (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                Me.MdiChildren(i).Size = New System.Drawing.Size((Me.MdiChildren(i).MdiParent.ClientSize.Width / cols) - widthPadMulti, (Me.MdiChildren(i).MdiParent.ClientSize.Height / rows) - heightPadMulti)
                                            End If
                                        Else
                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)) + 10, (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                Me.MdiChildren(i).Size = New System.Drawing.Size((Me.MdiChildren(i).MdiParent.ClientSize.Width / cols) - widthPadSingleBar, (Me.MdiChildren(i).MdiParent.ClientSize.Height / rows) - heightPadMaxSingleBar)
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)), (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                Me.MdiChildren(i).Size = New System.Drawing.Size((Me.MdiChildren(i).MdiParent.ClientSize.Width / cols) - widthPadMultiBar, (Me.MdiChildren(i).MdiParent.ClientSize.Height / rows) - heightPadMultiBar)
                                            End If
                                        End If
                                        i = i + 1
                                    Else
                                        If Me.WindowState = FormWindowState.Normal Then
                                            If Me.ToolStrip2.Visible = False Then
                                                If Me.MdiChildren.Count = 1 Then
                                                    Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)) + 10, (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                    Me.MdiChildren(i).Size = New System.Drawing.Size((Me.MdiChildren(i).MdiParent.ClientSize.Width / cols) - widthPadSingle, (Me.MdiChildren(i).MdiParent.ClientSize.Height / rows) - heightPadNormalSingle)
                                                ElseIf Me.MdiChildren.Count > 1 Then
                                                    Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)), (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                    Me.MdiChildren(i).Size = New System.Drawing.Size((Me.MdiChildren(i).MdiParent.ClientSize.Width / cols) - widthPadMulti, (Me.MdiChildren(i).MdiParent.ClientSize.Height / rows) - heightPadMulti)
                                                End If
                                            Else
                                                If Me.MdiChildren.Count = 1 Then
                                                    Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)) + 10, (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                    Me.MdiChildren(i).Size = New System.Drawing.Size((Me.MdiChildren(i).MdiParent.ClientSize.Width / cols) - widthPadSingleBar, (Me.MdiChildren(i).MdiParent.ClientSize.Height / rows) - heightPadNormalSingleBar)
                                                ElseIf Me.MdiChildren.Count > 1 Then
                                                    Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)), (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                    Me.MdiChildren(i).Size = New System.Drawing.Size((Me.MdiChildren(i).MdiParent.ClientSize.Width / cols) - widthPadMultiBar, (Me.MdiChildren(i).MdiParent.ClientSize.Height / rows) - heightPadMultiBar)
                                                End If
                                            End If
                                            i = i + 1
                                        End If
                                    End If
                                Next
                            Next
                        End If
                    End While
                    ' The For Each casts every child to frmblank, so a child of any other form
                    ' type throws. The outer Catch then skips zoomaspectratio and the var8 reset.
                    For Each crtChild As frmblank In MdiChildren
                        crtChild.zv = 0
                    Next
                    ' Runs only after every child has been moved and resized to its cell and its
                    ' zv cleared.
                    zoomaspectratio()
                ElseIf FullAspectRatioToolStripMenuItem.Checked Then
                    Dim cols As Integer
                    Dim rows As Integer
                    ' Same starting grid as the zoom branch, e.g. 2 x 2 for 5 windows before the
                    ' adjustment inside the loop.
                    cols = Math.Floor(mdicount / Math.Floor((mdicount) ^ 0.5))
                    rows = Math.Floor(mdicount / cols)

                    Dim i As Integer = 0
                    While i < Me.MdiChildren.Count AndAlso Me.WindowState <> FormWindowState.Minimized
                        ' Same column increase as the zoom branch: 5 windows become a 3 x 2 grid,
                        ' 7 windows 4 x 2.
                        If mdicount Mod rows > 0 Then
                            cols = cols + Math.Ceiling((mdicount Mod cols) / rows)
                        ElseIf mdicount Mod cols = 0 OrElse count Mod rows = 0 Then
                            cols = Math.Floor(mdicount / Math.Floor((mdicount) ^ 0.5))
                            rows = Math.Floor(mdicount / cols)
                        End If
                        ' Zero fills from the top-left column by column; any other value fills
                        ' from the bottom-right.
                        If sortwindowsvar = 0 Then
                            For k As Integer = 0 To cols - 1
                                For m As Integer = 0 To rows - 1
                                    If i >= Me.MdiChildren.Count Then Exit For
                                    If Me.WindowState = FormWindowState.Maximized Then
                                        If Me.ToolStrip2.Visible = False Then
                                            If Me.MdiChildren.Count = 1 Then
                                                ' A lone child is again offset 10 pixels right, here
                                                ' at (10, 0) because the grid is 1 x 1.
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)) + 10, (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)), (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                            End If
                                        Else
                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)) + 10, (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)), (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                            End If
                                        End If
                                        i = i + 1
                                    ElseIf Me.WindowState = FormWindowState.Normal Then
                                        If Me.ToolStrip2.Visible = False Then
                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)) + 10, (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)), (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                            End If
                                        Else
                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)) + 10, (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)), (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                            End If
                                        End If
                                        i = i + 1
                                    End If
                                Next
                            Next
                        Else
                            ' Reverse order: child 0 lands in the bottom cell of the last column.
                            For k As Integer = cols - 1 To 0 Step -1
                                For m As Integer = rows - 1 To 0 Step -1
                                    If i >= Me.MdiChildren.Count Then Exit For
                                    If Me.WindowState = FormWindowState.Maximized Then
                                        If Me.ToolStrip2.Visible = False Then

                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)) + 10, (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)), (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                            End If
                                        Else

                                            If Me.MdiChildren.Count = 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)) + 10, (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                            ElseIf Me.MdiChildren.Count > 1 Then
                                                Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)), (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                            End If

                                        End If
                                        i = i + 1
                                    Else
                                        If Me.WindowState = FormWindowState.Normal Then
                                            If Me.ToolStrip2.Visible = False Then
                                                If Me.MdiChildren.Count = 1 Then
                                                    Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)) + 10, (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                ElseIf Me.MdiChildren.Count > 1 Then
                                                    Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)), (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                End If
                                            Else
                                                If Me.MdiChildren.Count = 1 Then
                                                    Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)) + 10, (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                ElseIf Me.MdiChildren.Count > 1 Then
                                                    Me.MdiChildren(i).SetDesktopLocation((((k) * (Me.MdiChildren(i).MdiParent.ClientSize.Width)) / (cols)), (((m) * (Me.MdiChildren(i).MdiParent.ClientSize.Height)) / (rows)))
                                                End If
                                            End If
                                            i = i + 1
                                        End If
                                    End If
                                Next
                            Next
                        End If
                    End While
                    ' The cast to frmblank applies here as well; a child of another type ends the
                    ' handler before fullaspectratio runs.
                    For Each crtChild As frmblank In MdiChildren
                        crtChild.zv = 0
                    Next
                    ' Runs only after every child has its new location and zv set to 0.
                    fullaspectratio()
                Else
                    ' Reached when neither aspect-ratio item is checked; no grid is computed in
                    ' this case.
                    resortwindows()
                End If
            End If
        End If
            ' Clears var8 on every child after any layout choice, including when tilevar was not
            ' 0. Its own empty Catch keeps a failure here from reaching the outer handler.
            Try
                For Each crtChild As frmblank In MdiChildren
                    crtChild.var8 = 0
                Next
            Catch
            End Try
        Catch
        End Try
    End Sub

End Class
