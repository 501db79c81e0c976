Imports AxWMPLib
Imports Gnostice.Controls.WinForms
Imports Microsoft.Web.WebView2.WinForms
Imports System.Drawing

''' <summary>
''' Setting the protected DoubleBuffered property in a subclass turns on WinForms double buffering,
''' which the stock grid does not expose.
''' </summary>
Public Class CustomDataGridView
    Inherits DataGridView

    Public Sub New()
        DoubleBuffered = True
    End Sub
End Class

Public Class CustomPanel
    Inherits Panel

    Public Sub New()
        DoubleBuffered = True
        ' AutoSize lets the panel grow to fit its child controls.
        AutoSize = True
    End Sub
End Class

Public Class CustomWebBrowser
    Inherits WebBrowser

    Public Sub New()
        DoubleBuffered = True
    End Sub
End Class

Public Class CustomTabControl
    Inherits TabControl

    ''' <summary>
    ''' Created and replaced only in OnResize, at the control's full size. Until the first resize it
    ''' is Nothing, so OnPaint fails and its Catch ends the paint.
    ''' </summary>
    Private buffer As Bitmap

    ' Default Constructor
    Public Sub New()
        ' UserPaint makes WinForms call OnPaint, which turns it off while the base paints and back
        ' on afterwards.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer Or ControlStyles.UserPaint, True)
    End Sub

    Protected Overrides Sub OnPaint(pevent As PaintEventArgs)

        Try
            ' Disable the WM_PAINT message
            Me.SetStyle(ControlStyles.UserPaint, False)
            ' Let the default activity to happen
            MyBase.OnPaint(pevent)

            ' The rectangle which needs to be refreshed.
            Dim r As Rectangle = pevent.ClipRectangle
            ' Clear this area
            Using g As Graphics = Graphics.FromImage(Me.buffer)
                g.Clear(SystemColors.Control)
            End Using

            ' An empty clip area skips the copy. Otherwise the target rectangle spans the full
            ' width but only the clip area's height.
            If r.Width > 0 AndAlso r.Height > 0 Then
                ' print image from the DC of the tabcontroll
                Me.DrawToBitmap(Me.buffer, New Rectangle(0, 0, Me.Width, r.Height))
            End If

            ' make the buffered rectangle visible.
            pevent.Graphics.DrawImageUnscaled(Me.buffer, 0, 0)


            ' set font
            Me.Font = New Font("Segoe UI", 8, FontStyle.Regular)
            ' Reset the style
            Me.SetStyle(ControlStyles.UserPaint, True)

        Catch


        End Try


    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        Try
            MyBase.OnResize(e)
            ' The new bitmap is assigned before the old one is disposed, so buffer never refers to
            ' a disposed bitmap.
            Dim oldBuffer As Bitmap = Me.buffer
            Me.buffer = New Bitmap(Me.Width, Me.Height)
            If oldBuffer IsNot Nothing Then oldBuffer.Dispose()
        Catch


        End Try
    End Sub

End Class

Public Class CustomTabPage
    Inherits TabPage

    Public Sub New()
        Try
            ' Enable double-buffering
            Me.SetStyle(ControlStyles.DoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            Me.Font = New Font("Segoe UI", 8, FontStyle.Regular)
        Catch


        End Try

    End Sub

End Class
