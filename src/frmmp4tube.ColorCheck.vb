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
            gradientbackground(MenuStrip2, True)
            gradientbackground(ToolStrip2)
            For Each f As frmblank In Me.MdiChildren
                If f.loading <> 5 Then
                    gradientbackground(f.Label1)
                    gradientbackground(f.bookmarks)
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

    ''' <summary>
    ''' Draws the gradient on target when it has none and a size; ordercolors first puts the
    ''' colours in order with cyclecolors.
    ''' </summary>
    Private Sub gradientbackground(target As Control, Optional ordercolors As Boolean = False)
        If target.BackgroundImage Is Nothing AndAlso target.Width > 0 AndAlso target.Height > 0 Then
            If ordercolors Then cyclecolors()
            target.BackgroundImage = Gradient2D(target.ClientRectangle)
        End If
    End Sub
End Class
