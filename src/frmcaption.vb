''' <summary>
''' Picker for a text stamp in the PDF editor. The window is moved over the document so that its
''' top-left corner sits where the text should go; Insert hands the text, its settings and that
''' corner to frmblank, whose Timer1 draws it onto the page.
''' </summary>
Public Class frmcaption
#Region "Declaration"

    ''' <summary>
    ''' Screen position of the last text stamp, set by frmblank from previousxvaltxt and
    ''' previousyvaltxt. Both 0 means none yet.
    ''' </summary>
    Public prevxvaltxt As Integer
    Public prevyvaltxt As Integer

#End Region
#Region "Form Events"
    Private Sub frmcaption_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The window opens where the last stamp was placed, or centred on the screen the first
        ' time.
        If prevxvaltxt <> 0 OrElse prevyvaltxt <> 0 Then
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = New Point(prevxvaltxt, prevyvaltxt)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' The chosen font and colour are shown on TextBox1, which is where Insert reads them from.
    ''' </summary>
    Private Sub btnFont_Click(sender As Object, e As EventArgs) Handles btnFont.Click
        FontDialog1.Font = TextBox1.Font
        FontDialog1.Color = TextBox1.ForeColor
        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBox1.Font = FontDialog1.Font
            TextBox1.ForeColor = FontDialog1.Color
        End If
    End Sub

    ''' <summary>
    ''' pdfpoint is set last: frmblank's Timer1 inserts as soon as it is not (0,0), and then clears
    ''' it and customtext. The page number is 1-based and radiocheck 0, 1 and 2 stand for a
    ''' quarter, half and full page width.
    ''' </summary>
    Private Sub btnInsert_Click(sender As Object, e As EventArgs) Handles btnInsert.Click
        frmblank.customtext = TextBox1.Text
        frmblank.font00 = TextBox1.Font
        frmblank.color00 = TextBox1.ForeColor
        frmblank.pagenum00 = CInt(NumericUpDown1.Value)
        frmblank.margins00 = CDbl(NumericUpDown2.Value)
        If RadioButton1.Checked Then
            frmblank.radiocheck = 0
        ElseIf RadioButton2.Checked Then
            frmblank.radiocheck = 1
        Else
            frmblank.radiocheck = 2
        End If
        frmblank.previousxvaltxt = Me.Location.X
        frmblank.previousyvaltxt = Me.Location.Y
        frmblank.pdfpoint = Me.Location
        Me.Close()
    End Sub

End Class
