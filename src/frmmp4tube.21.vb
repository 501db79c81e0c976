Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The colour mode last laid on the tiles' backgrounds, -1 before the first tick.
    ''' </summary>
    Dim appliedcolormode As Integer = -1

    ''' <summary>
    ''' Runs on every Timer1 tick. In colour mode (2) the menu strips and the tiles' title labels
    ''' and bookmark bars get the randomcolorvar gradient wherever the mode items or frmcolors
    ''' cleared it. When colormode changes, each tile's background is laid again, by its cv.
    ''' </summary>
    Public Sub colorcheck()
        If colormode = 2 Then
            If MenuStrip2.BackgroundImage Is Nothing AndAlso MenuStrip2.Width > 0 AndAlso MenuStrip2.Height > 0 Then
                cyclecolors()
                MenuStrip2.BackgroundImage = Gradient2D(MenuStrip2.ClientRectangle)
            End If
            If ToolStrip2.BackgroundImage Is Nothing AndAlso ToolStrip2.Width > 0 AndAlso ToolStrip2.Height > 0 Then
                ToolStrip2.BackgroundImage = Gradient2D(ToolStrip2.ClientRectangle)
            End If
            For Each f As frmblank In Me.MdiChildren
                If f.loading <> 5 Then
                    If f.Label1.BackgroundImage Is Nothing AndAlso f.Label1.Width > 0 AndAlso f.Label1.Height > 0 Then
                        f.Label1.BackgroundImage = Gradient2D(f.Label1.ClientRectangle)
                    End If
                    If f.bookmarks.BackgroundImage Is Nothing AndAlso f.bookmarks.Width > 0 AndAlso f.bookmarks.Height > 0 Then
                        f.bookmarks.BackgroundImage = Gradient2D(f.bookmarks.ClientRectangle)
                    End If
                End If
            Next
        End If
        If appliedcolormode <> colormode Then
            appliedcolormode = colormode
            For Each f As frmblank In Me.MdiChildren
                If f.cv = 1 Then
                    f.ColorBackground()
                Else
                    f.BlackBackground()
                End If
            Next
        End If
    End Sub
End Class
