' Applies one of five layout modes to the form's MDI children and carries the menu handlers that
' pick them. The five modes are preserve, random, zoom, full and set. Each mode that resizes
' treats every child as a frmblank and computes a grid from mdicount and the parent's client area,
' with rowquantity cells across and columnquantity down, then sizes the children from one cell.
' After resizing, each mode calls resortwindows, checks its own menu item and clears the other
' four. aspectratiovariablew and aspectratiovariableh persist the last percentages or random
' sizes, and each child keeps its own arw and arh; the two refresh methods reapply these only
' while their mode's item is checked. The rest of the file is click handlers for sorting, corner
' style, capture format and dialogs, plus mouse handling that drags the form.
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports WMPLib
Imports System.Drawing.Imaging
Imports System.Text.RegularExpressions
Imports AxWMPLib
Imports System.Drawing.Drawing2D
Imports CSScreenRecorder
Imports Gnostice.Pdf.PDFCore
Imports Gnostice.Pdf
Imports Gnostice.Pdf.PDFDocument
Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sizes each child showing the player alone, or showing the picture box, to 1.2 times its grid
    ''' cell, so children overlap their neighbours by a fifth of a cell. The menu updates inside the
    ''' loop mark Set, but the block after the loop replaces them so that only Preserve stays
    ''' checked.
    ''' </summary>
    Public Sub preserveaspectratio()
        Try
            Dim ff As Form
            For Each ff In MdiChildren

                ' CType throws InvalidCastException for a child that is not a frmblank; the empty
                ' Catch then ends the whole loop.
                With CType(ff, frmblank)
                    If .AxWindowsMediaPlayer1.Visible = True AndAlso .PictureBox1.Visible = False Then
                        If .AxWindowsMediaPlayer1.Visible = True AndAlso .PictureBox1.Visible = False Then
                            Dim wa As Double
                            Dim ha As Double
                            ' For mdicount 5, Floor(Sqrt 5) is 2, rowquantity is Floor(5 / 2) = 2
                            ' and columnquantity is 2. Since 5 Mod 2 is 1, rowquantity gains
                            ' Ceiling(1 / 2) = 1, giving 3 across by 2 down. A count of 4 gives 2
                            ' by 2, 3 gives 3 by 1 and 7 gives 4 by 2. An mdicount of 0 makes 0 /
                            ' 0, which cannot convert to Integer, so the Try catches it.
                            Dim rowquantity As Integer = Math.Floor(mdicount / Math.Floor(mdicount ^ (1 / 2)))
                            Dim columnquantity As Integer = Math.Floor(mdicount / rowquantity)
                            Dim r As Integer = 0
                            If mdicount Mod columnquantity > 0 Then
                                rowquantity += Math.Ceiling((mdicount Mod rowquantity) / columnquantity)
                            ElseIf mdicount Mod rowquantity = 0 OrElse count Mod columnquantity = 0 Then
                                ' Recomputes the starting values, so a count that needs no extra
                                ' row keeps its first grid.
                                rowquantity = Math.Floor(mdicount / Math.Floor(mdicount ^ (1 / 2)))
                                columnquantity = Math.Floor(mdicount / rowquantity)
                            End If

                            ' Width divides by the cells across and height by the cells down. A
                            ' 1200 by 800 client with a 3 by 2 grid gives wa = 400 * 1.2 = 480 and
                            ' ha = 400 * 1.2 = 480.
                            wa = (MdiChildren(r).MdiParent.ClientSize.Width / rowquantity) * 1.2
                            ha = (MdiChildren(r).MdiParent.ClientSize.Height / columnquantity) * 1.2
                            'Capture in variable for sizing
                            If wa > 0 OrElse ha > 0 Then
                                ' In the player path the size is applied when either value is
                                ' positive. The picture-box path below requires both to be
                                ' positive.
                                .Width = wa
                                .Height = ha
                                .PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                                ' resortwindows runs once for each qualifying child, inside the
                                ' loop, not once after it.
                                resortwindows()
                                ZoomAspectRatioToolStripMenuItem.Checked = False
                                FullAspectRatioToolStripMenuItem.Checked = False
                                SetAspectRatioToolStripMenuItem.Checked = True
                                preserveAspectRatioToolStripMenuItem1.Checked = False
                                RandomAspectRatioToolStripMenuItem.Checked = False
                                fullaspectratiovar = 0
                            Else
                                MsgBox("Please only enter valid numerical values.", MsgBoxStyle.Exclamation, " ")
                            End If
                        ElseIf .PictureBox1.Visible = True Then
                            Dim wa As Double
                            Dim ha As Double
                            Dim rowquantity As Integer = Math.Floor(mdicount / Math.Floor(mdicount ^ (1 / 2)))
                            Dim columnquantity As Integer = Math.Floor(mdicount / rowquantity)
                            Dim r As Integer = 0
                            If mdicount Mod columnquantity > 0 Then
                                rowquantity += Math.Ceiling((mdicount Mod rowquantity) / columnquantity)
                            ElseIf mdicount Mod rowquantity = 0 OrElse count Mod columnquantity = 0 Then
                                rowquantity = Math.Floor(mdicount / Math.Floor(mdicount ^ (1 / 2)))
                                columnquantity = Math.Floor(mdicount / rowquantity)
                            End If

                            wa = (MdiChildren(r).MdiParent.ClientSize.Width / rowquantity) * 1.2
                            ha = (MdiChildren(r).MdiParent.ClientSize.Height / columnquantity) * 1.2
                            'Capture in variable for sizing
                            If .loading <> 4 AndAlso .loading <> 5 AndAlso .loading <> 7 Then
                                .Width = wa
                                .Height = ha
                                .PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                                resortwindows()
                                ZoomAspectRatioToolStripMenuItem.Checked = False
                                FullAspectRatioToolStripMenuItem.Checked = False
                                SetAspectRatioToolStripMenuItem.Checked = True
                                preserveAspectRatioToolStripMenuItem1.Checked = False
                                RandomAspectRatioToolStripMenuItem.Checked = False
                                fullaspectratiovar = 0
                            Else
                                MsgBox("Please only enter valid numerical values.", MsgBoxStyle.Exclamation, " ")
                            End If
                            .PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                        End If
                    ' A visible picture box takes this path even when the player is also visible.
                    ' The inner test on the player then fails, so the branch further down handles
                    ' the child.
                    ElseIf .PictureBox1.Visible = True Then
                        If .AxWindowsMediaPlayer1.Visible = True AndAlso .PictureBox1.Visible = False Then
                            Dim wa As Double
                            Dim ha As Double
                            Dim rowquantity As Integer = Math.Floor(mdicount / Math.Floor(mdicount ^ (1 / 2)))
                            Dim columnquantity As Integer = Math.Floor(mdicount / rowquantity)
                            Dim r As Integer = 0
                            If mdicount Mod columnquantity > 0 Then
                                rowquantity += Math.Ceiling((mdicount Mod rowquantity) / columnquantity)
                            ElseIf mdicount Mod rowquantity = 0 OrElse count Mod columnquantity = 0 Then
                                rowquantity = Math.Floor(mdicount / Math.Floor(mdicount ^ (1 / 2)))
                                columnquantity = Math.Floor(mdicount / rowquantity)
                            End If

                            wa = (MdiChildren(r).MdiParent.ClientSize.Width / rowquantity) * 1.2
                            ha = (MdiChildren(r).MdiParent.ClientSize.Height / columnquantity) * 1.2
                            'Capture in variable for sizing
                            If wa > 0 AndAlso ha > 0 Then
                                .Width = wa
                                .Height = ha
                                .PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                                resortwindows()
                                ZoomAspectRatioToolStripMenuItem.Checked = False
                                FullAspectRatioToolStripMenuItem.Checked = False
                                SetAspectRatioToolStripMenuItem.Checked = True
                                preserveAspectRatioToolStripMenuItem1.Checked = False
                                RandomAspectRatioToolStripMenuItem.Checked = False
                                fullaspectratiovar = 0
                            Else
                                MsgBox("Please only enter valid numerical values.", MsgBoxStyle.Exclamation, " ")
                            End If
                        ElseIf .PictureBox1.Visible = True Then
                            Dim wa As Double
                            Dim ha As Double
                            Dim rowquantity As Integer = Math.Floor(mdicount / Math.Floor(mdicount ^ (1 / 2)))
                            Dim columnquantity As Integer = Math.Floor(mdicount / rowquantity)
                            Dim r As Integer = 0
                            If mdicount Mod columnquantity > 0 Then
                                rowquantity += Math.Ceiling((mdicount Mod rowquantity) / columnquantity)
                            ElseIf mdicount Mod rowquantity = 0 OrElse count Mod columnquantity = 0 Then
                                rowquantity = Math.Floor(mdicount / Math.Floor(mdicount ^ (1 / 2)))
                                columnquantity = Math.Floor(mdicount / rowquantity)
                            End If

                            wa = (MdiChildren(r).MdiParent.ClientSize.Width / rowquantity) * 1.2
                            ha = (MdiChildren(r).MdiParent.ClientSize.Height / columnquantity) * 1.2
                            'Capture in variable for sizing
                            If wa > 0 AndAlso ha > 0 Then
                                .Width = wa
                                .Height = ha
                                .PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                                resortwindows()
                                ZoomAspectRatioToolStripMenuItem.Checked = False
                                FullAspectRatioToolStripMenuItem.Checked = False
                                SetAspectRatioToolStripMenuItem.Checked = True
                                preserveAspectRatioToolStripMenuItem1.Checked = False
                                RandomAspectRatioToolStripMenuItem.Checked = False
                                fullaspectratiovar = 0
                            Else
                                MsgBox("Please only enter valid numerical values.", MsgBoxStyle.Exclamation, " ")
                            End If
                        End If
                    End If
                    ' Zoom is set on every child the loop reaches, including one whose branch
                    ' sized nothing.
                    .PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                End With
            Next
            ' Reached only if no child threw. This overrides the per-child Set check, so Preserve
            ' ends up as the single checked mode.
            ZoomAspectRatioToolStripMenuItem.Checked = False
            FullAspectRatioToolStripMenuItem.Checked = False
            SetAspectRatioToolStripMenuItem.Checked = False
            preserveAspectRatioToolStripMenuItem1.Checked = True
            RandomAspectRatioToolStripMenuItem.Checked = False
            fullaspectratiovar = 0
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Draws a random width and height near one grid cell and hands each child its own pair as arw
    ''' and arh. randomaspectratiorefresh then turns these pairs into actual sizes.
    ''' </summary>
    Public Sub randomaspectratio()
        Try
            Dim rowquantity As Integer = Math.Floor(mdicount / Math.Floor(mdicount ^ (1 / 2)))
            Dim columnquantity As Integer = Math.Floor(mdicount / rowquantity)
            Dim r As Integer = 0
            If mdicount Mod columnquantity > 0 Then
                rowquantity += Math.Ceiling((mdicount Mod rowquantity) / columnquantity)
            ElseIf mdicount Mod rowquantity = 0 OrElse count Mod columnquantity = 0 Then
                rowquantity = Math.Floor(mdicount / Math.Floor(mdicount ^ (1 / 2)))
                columnquantity = Math.Floor(mdicount / rowquantity)
            End If

            ' The bounds run from 0.6 to 1.4 times a cell. For a 1200 by 800 client in a 3 by 2
            ' grid, widths get 240 and 560. Heights get 215 and 535 with ToolStrip2 shown, because
            ' they are lowered by 25, and 240 and 560 without it.
            If ToolStrip2.Visible = True Then
                aspectratiovariablew = rn2.Next((MdiChildren(r).MdiParent.ClientSize.Width / rowquantity) * 0.6,
                    (MdiChildren(r).MdiParent.ClientSize.Width / rowquantity) * 1.4)
                aspectratiovariableh = rn2.Next(((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity * 0.6) - 25),
                    ((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity * 1.4) - 25))
            Else
                aspectratiovariablew = rn2.Next((MdiChildren(r).MdiParent.ClientSize.Width / rowquantity) * 0.6,
                    (MdiChildren(r).MdiParent.ClientSize.Width / rowquantity) * 1.4)
                aspectratiovariableh = rn2.Next(((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity) * 0.6),
                    ((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity) * 1.4))
            End If

            ' Only the first pair is tested. With ToolStrip2 shown, a small cell can push the
            ' height bounds to zero or below, which stops the mode change with a message.
            If aspectratiovariablew > 0 AndAlso aspectratiovariableh > 0 Then
                Dim ff As Form
                For Each ff In MdiChildren
                    With CType(ff, frmblank)
                        ' Each child takes the pair already held, and a new pair is drawn right
                        ' after. The first child therefore gets the pair drawn before the loop,
                        ' each later child a fresh draw, and the last unused pair stays in the
                        ' form fields.
                        .arw = aspectratiovariablew
                        .arh = aspectratiovariableh
                        .PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                    End With
                    If ToolStrip2.Visible = True Then
                        aspectratiovariablew = rn2.Next((MdiChildren(r).MdiParent.ClientSize.Width / rowquantity) * 0.6,
                            (MdiChildren(r).MdiParent.ClientSize.Width / rowquantity) * 1.4)
                        aspectratiovariableh = rn2.Next(((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity * 0.6) - 25),
                            ((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity * 1.4) - 25))
                    Else
                        aspectratiovariablew = rn2.Next((MdiChildren(r).MdiParent.ClientSize.Width / rowquantity) * 0.6,
                            (MdiChildren(r).MdiParent.ClientSize.Width / rowquantity) * 1.4)
                        aspectratiovariableh = rn2.Next(((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity) * 0.6),
                            ((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity) * 1.4))
                    End If
                Next
                ZoomAspectRatioToolStripMenuItem.Checked = False
                FullAspectRatioToolStripMenuItem.Checked = False
                SetAspectRatioToolStripMenuItem.Checked = False
                preserveAspectRatioToolStripMenuItem1.Checked = False
                ' The Random item must be checked before randomaspectratiorefresh runs, because
                ' that method does nothing unless this item is checked.
                RandomAspectRatioToolStripMenuItem.Checked = True
                randomaspectratiorefresh()
                resortwindows()
                fullaspectratiovar = 0
            Else
                MsgBox("Please only enter valid numerical values.", MsgBoxStyle.Exclamation, " ")
            End If
        Catch
            ' Any exception, such as an empty grid or a child that is not a frmblank, shows the
            ' same message and leaves the menu checks as they were.
            MsgBox("Please only enter valid numerical values.", MsgBoxStyle.Exclamation, " ")
        End Try
    End Sub
    ''' <summary>
    ''' Skips children whose loading is 4, 5 or 7. For each other child showing the player alone or
    ''' the picture box, it calls resizewindows and sets Zoom. The tiling and menu update follow the
    ''' loop; an exception ends everything silently with the menus unchanged.
    ''' </summary>
    Public Sub zoomaspectratio()
        Try
            Dim ff As Form
            For Each ff In MdiChildren
                With CType(ff, frmblank)
                    If .loading <> 4 AndAlso .loading <> 5 AndAlso .loading <> 7 Then
                        If .AxWindowsMediaPlayer1.Visible = True AndAlso .PictureBox1.Visible = False Then
                            ' resizewindows gets no reference to the current child and is called
                            ' once per qualifying child, so one call of this method may run it
                            ' several times.
                            resizewindows()
                            .PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                        ElseIf .PictureBox1.Visible = True Then
                            resizewindows()
                            .PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                        End If
                    End If
                End With
            Next
            resortwindows()
            ZoomAspectRatioToolStripMenuItem.Checked = True
            FullAspectRatioToolStripMenuItem.Checked = False
            SetAspectRatioToolStripMenuItem.Checked = False
            preserveAspectRatioToolStripMenuItem1.Checked = False
            RandomAspectRatioToolStripMenuItem.Checked = False
            fullaspectratiovar = 0
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Acts only while Full is unchecked, so choosing Full a second time does nothing. Unlike the
    ''' other modes it leaves fullaspectratiovar untouched.
    ''' </summary>
    Public Sub fullaspectratio()
        Try
            If FullAspectRatioToolStripMenuItem.Checked = False Then
                Dim ff As Form
                For Each ff In MdiChildren
                    With CType(ff, frmblank)
                        If .PictureBox1.Visible = True OrElse .AxWindowsMediaPlayer1.Visible = True Then
                            ' Children for which audiofiletypes() returns True are skipped. Every
                            ' other child showing a picture or the player has var5 reset to 0
                            ' before focuspanel is called.
                            If Not .audiofiletypes() Then
                                .var5 = 0
                                .focuspanel()
                            End If
                        End If
                    End With
                Next
                resortwindows()
                ZoomAspectRatioToolStripMenuItem.Checked = False
                FullAspectRatioToolStripMenuItem.Checked = True
                SetAspectRatioToolStripMenuItem.Checked = False
                preserveAspectRatioToolStripMenuItem1.Checked = False
                RandomAspectRatioToolStripMenuItem.Checked = False
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Asks for width and height percentages and gives every child the same percentage of one grid
    ''' cell. The percentages are kept in the form fields so setaspectratiorefresh can reapply them
    ''' later without asking again.
    ''' </summary>
    Private Sub setaspectratio()
        Try
            Dim rowquantity As Integer = Math.Floor(mdicount / Math.Floor(mdicount ^ (1 / 2)))
            Dim columnquantity As Integer = Math.Floor(mdicount / rowquantity)
            Dim r As Integer = 0
            If mdicount Mod columnquantity > 0 Then
                rowquantity += Math.Ceiling((mdicount Mod rowquantity) / columnquantity)
            ElseIf mdicount Mod rowquantity = 0 OrElse count Mod columnquantity = 0 Then
                rowquantity = Math.Floor(mdicount / Math.Floor(mdicount ^ (1 / 2)))
                columnquantity = Math.Floor(mdicount / rowquantity)
            End If

            Dim wa As Double
            Dim ha As Double
            If WindowState = FormWindowState.Normal Then
                ' CInt throws on a cancelled or non-numeric entry, and the empty Catch then leaves
                ' every size unchanged. When the window is neither Normal nor Maximized no prompt
                ' appears and the earlier percentages are kept.
                aspectratiovariablew = CInt(InputBox("Please enter a percentage value for Width:", " ", "100"))
                aspectratiovariableh = CInt(InputBox("Please enter a percentage value for Height:", " ", "100"))
            ElseIf WindowState = FormWindowState.Maximized Then
                aspectratiovariablew = CInt(InputBox("Please enter a percentage value for Width:", " ", "100"))
                aspectratiovariableh = CInt(InputBox("Please enter a percentage value for Height:", " ", "100"))
            End If
            If aspectratiovariablew > 0 AndAlso aspectratiovariableh > 0 AndAlso
                aspectratiovariablew <> Nothing AndAlso aspectratiovariableh <> Nothing Then
                ' Each cell is shrunk to 98 percent, less a frame allowance in the Normal state,
                ' then scaled by the percentage. For 1200 by 800, a 3 by 2 grid and 100/100:
                ' Normal with ToolStrip2 gives 364 by 339 and Maximized gives 392 by 367. Without
                ' the toolbar, Normal gives 364 by 364 and Maximized gives 392 by 392. A width of
                ' 50 halves 364 to 182.
                If ToolStrip2.Visible = True Then
                    If WindowState = FormWindowState.Normal Then
                        wa = ((MdiChildren(r).MdiParent.ClientSize.Width / rowquantity * 0.98) - 28) * (aspectratiovariablew / 100)
                        ha = ((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity * 0.98) - 53) * (aspectratiovariableh / 100)
                    ElseIf WindowState = FormWindowState.Maximized Then
                        wa = ((MdiChildren(r).MdiParent.ClientSize.Width / rowquantity * 0.98)) * (aspectratiovariablew / 100)
                        ha = ((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity * 0.98) - 25) * (aspectratiovariableh / 100)
                    End If
                Else
                    If WindowState = FormWindowState.Normal Then
                        wa = ((MdiChildren(r).MdiParent.ClientSize.Width / rowquantity * 0.98) - 28) * (aspectratiovariablew / 100)
                        ha = ((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity * 0.98) - 28) * (aspectratiovariableh / 100)
                    ElseIf WindowState = FormWindowState.Maximized Then
                        wa = ((MdiChildren(r).MdiParent.ClientSize.Width / rowquantity * 0.98)) * (aspectratiovariablew / 100)
                        ha = ((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity * 0.98)) * (aspectratiovariableh / 100)
                    End If
                End If
                Dim ff As Form
                ' Every child receives the same wa and ha, unlike the random mode, where each
                ' child keeps its own ratio.
                For Each ff In MdiChildren
                    With CType(ff, frmblank)
                        .Width = wa
                        .Height = ha
                        .PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                    End With
                Next
                ' The menu state changes only after the sizes are applied, so a failed prompt
                ' leaves the previous mode checked.
                resortwindows()
                ZoomAspectRatioToolStripMenuItem.Checked = False
                FullAspectRatioToolStripMenuItem.Checked = False
                SetAspectRatioToolStripMenuItem.Checked = True
                preserveAspectRatioToolStripMenuItem1.Checked = False
                RandomAspectRatioToolStripMenuItem.Checked = False
                fullaspectratiovar = 0
            Else
                If wa <> 0 AndAlso ha <> 0 Then
                    If wa <> 0 OrElse ha <> 0 Then
                        MsgBox("Please only enter valid numerical values.", MsgBoxStyle.Exclamation, " ")
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Reapplies the stored percentages without prompting, and only while Set is checked. Its
    ''' formulas match setaspectratio, so a change to one must be made in the other to keep both
    ''' modes sizing alike.
    ''' </summary>
    Private Sub setaspectratiorefresh()
        Try
            If SetAspectRatioToolStripMenuItem.Checked = True Then
                Dim rowquantity As Integer = Math.Floor(mdicount / Math.Floor(mdicount ^ (1 / 2)))
                Dim columnquantity As Integer = Math.Floor(mdicount / rowquantity)
                Dim r As Integer = 0
                If mdicount Mod columnquantity > 0 Then
                    rowquantity += Math.Ceiling((mdicount Mod rowquantity) / columnquantity)
                ElseIf mdicount Mod rowquantity = 0 OrElse count Mod columnquantity = 0 Then
                    rowquantity = Math.Floor(mdicount / Math.Floor(mdicount ^ (1 / 2)))
                    columnquantity = Math.Floor(mdicount / rowquantity)
                End If

                Dim wa As Double
                Dim ha As Double
                If ToolStrip2.Visible = True Then
                    If WindowState = FormWindowState.Normal Then
                        wa = ((MdiChildren(r).MdiParent.ClientSize.Width / rowquantity * 0.98) - 28) * (aspectratiovariablew / 100)
                        ha = ((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity * 0.98) - 53) * (aspectratiovariableh / 100)
                    ElseIf WindowState = FormWindowState.Maximized Then
                        wa = ((MdiChildren(r).MdiParent.ClientSize.Width / rowquantity * 0.98)) * (aspectratiovariablew / 100)
                        ha = ((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity * 0.98) - 25) * (aspectratiovariableh / 100)
                    End If
                Else
                    If WindowState = FormWindowState.Normal Then
                        wa = ((MdiChildren(r).MdiParent.ClientSize.Width / rowquantity * 0.98) - 28) * (aspectratiovariablew / 100)
                        ha = ((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity * 0.98) - 28) * (aspectratiovariableh / 100)
                    ElseIf WindowState = FormWindowState.Maximized Then
                        wa = ((MdiChildren(r).MdiParent.ClientSize.Width / rowquantity * 0.98)) * (aspectratiovariablew / 100)
                        ha = ((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity * 0.98)) * (aspectratiovariableh / 100)
                    End If
                End If
                Dim ff As Form
                For Each ff In MdiChildren
                    With CType(ff, frmblank)
                        .Width = wa
                        .Height = ha
                        .PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                    End With
                Next
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Only while Random is checked, resizes each child from its own arw and arh. An exception ends
    ''' the loop, so the children after it keep their old sizes.
    ''' </summary>
    Private Sub randomaspectratiorefresh()
        Try
            If RandomAspectRatioToolStripMenuItem.Checked = True Then
                Dim rowquantity As Integer = Math.Floor(mdicount / Math.Floor(mdicount ^ (1 / 2)))
                Dim columnquantity As Integer = Math.Floor(mdicount / rowquantity)
                Dim r As Integer = 0
                If mdicount Mod columnquantity > 0 Then
                    rowquantity += Math.Ceiling((mdicount Mod rowquantity) / columnquantity)
                ElseIf mdicount Mod rowquantity = 0 OrElse count Mod columnquantity = 0 Then
                    rowquantity = Math.Floor(mdicount / Math.Floor(mdicount ^ (1 / 2)))
                    columnquantity = Math.Floor(mdicount / rowquantity)
                End If

                Dim wa As Double
                Dim ha As Double
                Dim ff As Form
                For Each ff In MdiChildren
                    With CType(ff, frmblank)
                        ' All four branches use the same formula, so neither ToolStrip2 nor the
                        ' window state changes the result here.
                        If ToolStrip2.Visible = True Then
                            If WindowState = FormWindowState.Normal Then
                                ' Width applies the child's arw / arh ratio to a cell's height,
                                ' and height applies the inverse ratio to a cell's width. With arw
                                ' 400, arh 300, a 1200 x 800 client and 3 across by 2 down, wa =
                                ' 4/3 * (800 / 2 * 0.99 - 28), about 491, and ha = 3/4 * (1200 /
                                ' 3 * 0.99 - 28), 276. An arw or arh of 0 makes the ratio
                                ' unusable, so the assignment throws and the Catch leaves the
                                ' remaining children as they were.
                                wa = (.arw / .arh) * ((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity * 0.99) - 28)
                                ha = (.arh / .arw) * ((MdiChildren(r).MdiParent.ClientSize.Width / rowquantity * 0.99) - 28)
                            ElseIf WindowState = FormWindowState.Maximized Then
                                wa = (.arw / .arh) * ((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity * 0.99) - 28)
                                ha = (.arh / .arw) * ((MdiChildren(r).MdiParent.ClientSize.Width / rowquantity * 0.99) - 28)
                            End If
                        Else
                            If WindowState = FormWindowState.Normal Then
                                wa = (.arw / .arh) * ((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity * 0.99) - 28)
                                ha = (.arh / .arw) * ((MdiChildren(r).MdiParent.ClientSize.Width / rowquantity * 0.99) - 28)
                            ElseIf WindowState = FormWindowState.Maximized Then
                                wa = (.arw / .arh) * ((MdiChildren(r).MdiParent.ClientSize.Height / columnquantity * 0.99) - 28)
                                ha = (.arh / .arw) * ((MdiChildren(r).MdiParent.ClientSize.Width / rowquantity * 0.99) - 28)
                            End If
                        End If
                        ' wa and ha are Doubles, and VB rounds them to whole pixels when they are
                        ' assigned to Width and Height.
                        .Width = wa
                        .Height = ha
                        .PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                    End With
                Next
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' TileWindows2 runs before zoomaspectratio, so the zoom pass and its resort start from the
    ''' tiled layout.
    ''' </summary>
    Private Sub ZoomAspectRatioToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles _
        ZoomAspectRatioToolStripMenuItem.Click
        TileWindows2()
        zoomaspectratio()
    End Sub
    Private Sub Timer4_Tick(sender As System.Object, e As System.EventArgs) Handles Timer4.Tick
        ' secondcount changes only by counting ticks, so it tracks seconds only as far as Timer4's
        ' interval is one second.
        secondcount += 1
    End Sub
    ''' <summary>
    ''' Wired to preserveAspectRatioToolStripMenuItem1 despite its name, so it starts the preserve
    ''' mode.
    ''' </summary>
    Private Sub FullAspectRatioToolStripMenuItem1_Click_1(sender As System.Object, e As System.EventArgs) Handles _
        preserveAspectRatioToolStripMenuItem1.Click
        preserveaspectratio()
    End Sub
    Private Sub SetAspectRatioToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles _
        SetAspectRatioToolStripMenuItem.Click
        setaspectratio()
    End Sub
    Private Sub RandomToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles _
        RandomToolStripMenuItem.Click
        ' Adds a random item, as opposed to the fixed first and last positions below.
        addrandomitem()
    End Sub
    Private Sub FirstToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles _
        FirstToolStripMenuItem.Click
        ' Index 0 selects the first entry.
        addselecteditem(0)
    End Sub
    Private Sub LastToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles _
        LastToolStripMenuItem.Click
        ' With an empty pictureFileList the index passed is -1.
        addselecteditem(pictureFileList.Count - 1)
    End Sub
    ''' <summary>
    ''' Has no Handles clause; the handler wired to JumpToSelectionToolStripMenuItem is the next
    ''' one, which does the same thing.
    ''' </summary>
    Private Sub JumpToSelectionToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ToolStripMenuItem11a.PerformClick()
    End Sub
    Private Sub JumpToSelectionToolStripMenuItem_Click_1(sender As System.Object, e As System.EventArgs) Handles _
        JumpToSelectionToolStripMenuItem.Click
        ' PerformClick raises ToolStripMenuItem11a's Click, so that item's handler does the jump.
        ToolStripMenuItem11a.PerformClick()
    End Sub
    Private Sub WebsiteOrStreamToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles _
        WebsiteOrStreamToolStripMenuItem.Click
        websitecontent()
    End Sub
    Private Sub FileExplorerToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles _
        FileExplorerToolStripMenuItem.Click
        fileexplorer()
    End Sub
    Private Sub PdfContentToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles _
        PdfContentToolStripMenuItem.Click
        pdfcontent()
    End Sub
    Private Sub AscendingSortOrderToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles _
        AscendingSortOrderToolStripMenuItem.Click
        ' 0 stands for ascending and 1 for descending. The value is stored before resortwindows is
        ' called.
        sortwindowsvar = 0
        AscendingSortOrderToolStripMenuItem.Checked = True
        DescendingSortOrderToolStripMenuItem.Checked = False
        resortwindows()
    End Sub
    Private Sub DescendingSortOrderToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles _
        DescendingSortOrderToolStripMenuItem.Click
        ' Stores 1 and flips both checks before the resort, keeping the two sort items mutually
        ' exclusive.
        sortwindowsvar = 1
        AscendingSortOrderToolStripMenuItem.Checked = False
        DescendingSortOrderToolStripMenuItem.Checked = True
        resortwindows()
    End Sub
    Private Sub SquareCornersToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles _
        SquareCornersToolStripMenuItem.Click
        ' The three corner items act as one exclusive choice. These handlers only change the
        ' checks and resize nothing.
        RoundedCornersToolStripMenuItem.Checked = False
        SquareCornersToolStripMenuItem.Checked = True
        CircularCornersToolStripMenuItem.Checked = False
    End Sub
    Private Sub RoundedCornersToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles _
        RoundedCornersToolStripMenuItem.Click
        RoundedCornersToolStripMenuItem.Checked = True
        SquareCornersToolStripMenuItem.Checked = False
        CircularCornersToolStripMenuItem.Checked = False
    End Sub
    Private Sub CircularCornersToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles _
        CircularCornersToolStripMenuItem.Click
        RoundedCornersToolStripMenuItem.Checked = False
        SquareCornersToolStripMenuItem.Checked = False
        CircularCornersToolStripMenuItem.Checked = True
    End Sub
    Private Sub GIFToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles _
        GIFToolStripMenuItem.Click
        ' Choosing GIF disables Button6, resets ToolStripComboBox3 to its first entry and enables
        ' Button3.
        GIFToolStripMenuItem.Checked = True
        AVIToolStripMenuItem.Checked = False
        Button6.Enabled = False
        ToolStripComboBox3.SelectedIndex = 0
        Button3.Enabled = True
    End Sub
    Private Sub AVIToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles _
        AVIToolStripMenuItem.Click
        ' Choosing AVI enables Button6 again but leaves the combo box and Button3 as GIF left
        ' them.
        GIFToolStripMenuItem.Checked = False
        AVIToolStripMenuItem.Checked = True
        Button6.Enabled = True
    End Sub
    Private Sub RandomAspectRatioToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles _
        RandomAspectRatioToolStripMenuItem.Click
        randomaspectratio()
    End Sub
    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        about()
    End Sub
    ''' <summary>
    ''' Handles mouse-up on both MenuStrip2 and the form itself, so releasing the button over either
    ''' does nothing.
    ''' </summary>
    Public Sub MoveForm0_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) _
        Handles MenuStrip2.MouseUp, MyBase.MouseUp
        'Do nothing
    End Sub
    Public Sub MoveForm0_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles _
        MenuStrip2.MouseMove, MyBase.MouseMove
        ' var1 is 0 when the pointer's location differs from MousePositionPoint and 1 when it
        ' matches. e.Location is relative to whichever control raised the event, the menu strip or
        ' the form.
        If MousePositionPoint.X <> e.Location.X OrElse MousePositionPoint.Y <> e.Location.Y Then
            var1 = 0
        ElseIf MousePositionPoint.X = e.Location.X AndAlso MousePositionPoint.Y = e.Location.Y Then
            var1 = 1
        Else
            var1 = 0
        End If
        ' MoveForm runs only when no resize direction is active and the pointer has moved, so a
        ' resize drag never also moves the form.
        If resizeDir = ResizeDirection.None AndAlso var1 = 0 Then MoveForm()
    End Sub
End Class
