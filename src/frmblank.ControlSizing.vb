' Fits the form's contents to its current size: the PDF viewer control is stretched to the full
' form, flpGridPanel takes the form's size, and the image grid NewGrid gets cell sizes chosen from
' how many entries pictureFileList holds. The panel and grid are sized only when frmmp4tube and
' this form are each in the Normal or Maximized state, and all four of those combinations apply
' the same rules. The field loading gates the work: at 5 nothing is touched. Panel1 is docked to
' fill at the end of every pass that runs, and any exception ends the pass at the point where it
' was raised.
Partial Public Class frmblank
    Inherits System.Windows.Forms.Form

    Private Sub resizeformcontrols()
        Try
            ' At loading = 5 the whole resize is skipped, including the PDF viewer and Panel1.
            If Not loading = 5 Then
                ' Stretch fills each cell with its image without keeping the picture's aspect
                ' ratio, so thumbnails change shape as the form is resized.
                Dim ivl As DataGridViewImageCellLayout = DataGridViewImageCellLayout.Stretch
                AxAcroPDF1.Width = Me.Width
                AxAcroPDF1.Height = Me.Height
                ' If frmmp4tube is Minimized, neither branch matches and the panel and grid keep
                ' their previous sizes, while the PDF viewer and Panel1 are still updated.
                If frmmp4tube.WindowState = FormWindowState.Normal Then
                    ' A Minimized state of this form likewise skips the panel and grid sizing
                    ' below.
                    If Me.WindowState = FormWindowState.Normal Then
                        ' The panel ends up the size of the form whether the toolbar is visible or
                        ' not.
                        If frmmp4tube.ToolStrip2.Visible = False Then


                            flpGridPanel.Size = New Size(Me.Width, Me.Height)

                        Else
                            flpGridPanel.Size = New Size(Me.Width, Me.Height)
                        End If

                        ' Above 64 files the cells are an eighth of the form's width and a fifth
                        ' of its height: an 800 by 600 form gives columns 800/8 = 100 wide and
                        ' rows 600/5 = 120 high.
                        If pictureFileList.Count > 64 Then

                            ' The grid is made half a column wider and one row taller than its
                            ' cells fill. With 8 columns and 10 rows on an 800 by 600 form, that
                            ' is 100 * 8.5 = 850 wide and 120 * 11 = 1320 tall. The Double results
                            ' are rounded to Integer for Size.
                            NewGrid.Size = New Size(Me.Size.Width / 8 * (NewGrid.ColumnCount + 0.5), Me.Size.Height / 5 * (NewGrid.RowCount + 1))

                            ' The row variable is untyped, so its height is set through late
                            ' binding.
                            For Each row In NewGrid.Rows
                                row.height = Me.Size.Height / 5
                            Next

                            ' Every column must be a DataGridViewImageColumn. Any other column
                            ' type throws on the cast, and the Catch ends the pass with the
                            ' earlier sizes already applied.
                            For Each col As DataGridViewImageColumn In NewGrid.Columns

                                col.ImageLayout = ivl
                                col.Width = Me.Size.Width / 8


                            Next
                        End If
                        ' At 64 or fewer files the cells are a quarter of the form each way: an
                        ' 800 by 600 form gives 200-wide columns and 150-high rows, and 4 columns
                        ' make the grid 200 * 4.5 = 900 wide.
                        If pictureFileList.Count <= 64 Then
                            NewGrid.Size = New Size(Me.Size.Width / 4 * (NewGrid.ColumnCount + 0.5), Me.Size.Height / 4 * (NewGrid.RowCount + 1))

                            For Each row In NewGrid.Rows
                                row.height = Me.Size.Height / 4
                            Next

                            For Each col As DataGridViewImageColumn In NewGrid.Columns

                                col.ImageLayout = ivl
                                col.Width = Me.Size.Width / 4


                            Next
                        End If


                    ElseIf Me.WindowState = FormWindowState.Maximized Then
                        ' This is the same sizing as the Normal branch, with Me.Size now holding
                        ' the maximized size.
                        If frmmp4tube.ToolStrip2.Visible = False Then


                            flpGridPanel.Size = New Size(Me.Width, Me.Height)
                        Else
                            flpGridPanel.Size = New Size(Me.Width, Me.Height)
                        End If

                        If pictureFileList.Count > 64 Then

                            NewGrid.Size = New Size(Me.Size.Width / 8 * (NewGrid.ColumnCount + 0.5), Me.Size.Height / 5 * (NewGrid.RowCount + 1))

                            For Each row In NewGrid.Rows
                                row.height = Me.Size.Height / 5
                            Next

                            For Each col As DataGridViewImageColumn In NewGrid.Columns

                                col.ImageLayout = ivl
                                col.Width = Me.Size.Width / 8


                            Next
                        End If
                        If pictureFileList.Count <= 64 Then
                            NewGrid.Size = New Size(Me.Size.Width / 4 * (NewGrid.ColumnCount + 0.5), Me.Size.Height / 4 * (NewGrid.RowCount + 1))

                            For Each row In NewGrid.Rows
                                row.height = Me.Size.Height / 4
                            Next

                            For Each col As DataGridViewImageColumn In NewGrid.Columns

                                col.ImageLayout = ivl
                                col.Width = Me.Size.Width / 4


                            Next
                        End If
                    End If
                ElseIf frmmp4tube.WindowState = FormWindowState.Maximized Then
                    ' With frmmp4tube maximized, both states of this form are handled exactly as
                    ' in the branch above.
                    If Me.WindowState = FormWindowState.Normal Then
                        If frmmp4tube.ToolStrip2.Visible = False Then


                            flpGridPanel.Size = New Size(Me.Width, Me.Height)
                        Else
                            flpGridPanel.Size = New Size(Me.Width, Me.Height)
                        End If

                        If pictureFileList.Count > 64 Then

                            NewGrid.Size = New Size(Me.Size.Width / 8 * (NewGrid.ColumnCount + 0.5), Me.Size.Height / 5 * (NewGrid.RowCount + 1))

                            For Each row In NewGrid.Rows
                                row.height = Me.Size.Height / 5
                            Next

                            For Each col As DataGridViewImageColumn In NewGrid.Columns

                                col.ImageLayout = ivl
                                col.Width = Me.Size.Width / 8


                            Next
                        End If
                        If pictureFileList.Count <= 64 Then
                            NewGrid.Size = New Size(Me.Size.Width / 4 * (NewGrid.ColumnCount + 0.5), Me.Size.Height / 4 * (NewGrid.RowCount + 1))

                            For Each row In NewGrid.Rows
                                row.height = Me.Size.Height / 4
                            Next

                            For Each col As DataGridViewImageColumn In NewGrid.Columns

                                col.ImageLayout = ivl
                                col.Width = Me.Size.Width / 4


                            Next
                        End If


                    ElseIf Me.WindowState = FormWindowState.Maximized Then
                        If frmmp4tube.ToolStrip2.Visible = False Then


                            flpGridPanel.Size = New Size(Me.Width, Me.Height)
                        Else
                            flpGridPanel.Size = New Size(Me.Width, Me.Height)
                        End If

                        If pictureFileList.Count > 64 Then

                            NewGrid.Size = New Size(Me.Size.Width / 8 * (NewGrid.ColumnCount + 0.5), Me.Size.Height / 5 * (NewGrid.RowCount + 1))

                            For Each row In NewGrid.Rows
                                row.height = Me.Size.Height / 5
                            Next

                            For Each col As DataGridViewImageColumn In NewGrid.Columns

                                col.ImageLayout = ivl
                                col.Width = Me.Size.Width / 8


                            Next
                        End If
                        If pictureFileList.Count <= 64 Then
                            NewGrid.Size = New Size(Me.Size.Width / 4 * (NewGrid.ColumnCount + 0.5), Me.Size.Height / 4 * (NewGrid.RowCount + 1))

                            For Each row In NewGrid.Rows
                                row.height = Me.Size.Height / 4
                            Next

                            For Each col As DataGridViewImageColumn In NewGrid.Columns

                                col.ImageLayout = ivl
                                col.Width = Me.Size.Width / 4

                            Next
                        End If
                    End If
                End If
                ' Panel1 is docked to fill whether or not loading is 4.
                If loading = 4 Then
                    Me.Panel1.Dock = DockStyle.Fill
                Else
                    Me.Panel1.Dock = DockStyle.Fill
                End If
            End If
        Catch

        End Try

    End Sub
End Class
