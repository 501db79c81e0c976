''' <summary>
''' Borderless splash shown modally after the About message. It shows the program's name and
''' version and closes on any click or key.
''' </summary>
Public Class frmsplash
#Region "Declaration"

    Private Const programname As String = "Branotix"
    Private Const ver As String = "3.7.2.6"

#End Region
#Region "Form Events"
    Private Sub frmsplash_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = programname
        Label2.Text = "v" & ver
    End Sub
#End Region

    ''' <summary>
    ''' The labels cover most of the form, so their clicks close it as well.
    ''' </summary>
    Private Sub frmsplash_Click(sender As Object, e As EventArgs) Handles Me.Click, Label1.Click, Label2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' KeyPreview is on, so a key closes the form whichever control has focus.
    ''' </summary>
    Private Sub frmsplash_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Me.Close()
    End Sub

    Private Sub frmsplash_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' DrawRectangle reaches one pixel past its width and height, so the border rectangle is
        ' one pixel smaller than the form.
        e.Graphics.DrawRectangle(Pens.Black, (New Rectangle(0, 0, (Me.Width - 1), (Me.Height - 1))))
    End Sub

End Class
