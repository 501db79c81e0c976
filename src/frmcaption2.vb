''' <summary>
''' Picker for an image stamp in the PDF editor. The window is moved over the document so that
''' its top-left corner sits where the image should go; Insert hands the image path, its settings
''' and that corner to frmblank, whose Timer1 draws it onto the page.
''' </summary>
Public Class frmcaption2
#Region "Declaration"

    ''' <summary>
    ''' Screen position of the last image stamp, set by frmblank from previousxvalpic and
    ''' previousyvalpic. Both 0 means none yet.
    ''' </summary>
    Public prevxvalpic As Integer
    Public prevyvalpic As Integer

#End Region
#Region "Form Events"
    Private Sub frmcaption2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The window opens where the last image was placed, or centred on the screen the first
        ' time.
        If prevxvalpic <> 0 OrElse prevyvalpic <> 0 Then
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = New Point(prevxvalpic, prevyvalpic)
        End If
    End Sub
#End Region

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBox1.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' customtext carries the image path; frmblank's Timer1 takes text holding ":\" for a file
    ''' path. pdfpoint is set last, because Timer1 inserts as soon as it is not (0,0).
    ''' </summary>
    Private Sub btnInsert_Click(sender As Object, e As EventArgs) Handles btnInsert.Click
        frmblank.customtext = TextBox1.Text
        frmblank.pagenum00 = CInt(NumericUpDown1.Value)
        frmblank.margins00 = CDbl(NumericUpDown2.Value)
        If RadioButton1.Checked Then
            frmblank.radiocheck = 0
        ElseIf RadioButton2.Checked Then
            frmblank.radiocheck = 1
        Else
            frmblank.radiocheck = 2
        End If
        frmblank.previousxvalpic = Me.Location.X
        frmblank.previousyvalpic = Me.Location.Y
        frmblank.pdfpoint = Me.Location
        Me.Close()
    End Sub

End Class
