Imports Branotix

''' <summary>
''' The dialogs that hand their choice back through frmblank's Shared fields.
''' </summary>
Public Class DialogTests

    <Fact>
    Public Sub TheDiscChooserGivesTheOneBasedChoiceOrZero()
        ' The chooser reports the choice one-based in a Shared field, so picking index 1 of three
        ' entries must come back as 2.
        Using chooser As New frmdiscselector
            chooser.templist = New List(Of String) From {"a.mp4", "b.mp4", "c.mp4"}
            chooser.Show()
            chooser.ListBox1.SelectedIndex = 1
            chooser.btnOK.PerformClick()
            Assert.Equal(2, frmblank.selectionnumber)
        End Using
        ' This chooser is cancelled without a list, and the expected 0 shows that cancelling
        ' overwrites the 2 left by the block above.
        Using chooser As New frmdiscselector
            chooser.Show()
            chooser.btnCancel.PerformClick()
            Assert.Equal(0, frmblank.selectionnumber)
        End Using
    End Sub

    <Fact>
    Public Sub ThePdfPickersHandBackTextImageAndPoint()
        ' The field is cleared first so that a value left by another test cannot match the
        ' picker's location.
        frmblank.pdfpoint = Point.Empty
        Using picker As New frmcaption
            picker.Show()
            picker.TextBox1.Text = "stamp"
            picker.NumericUpDown1.Value = 2
            ' The second radio button should give radiocheck 1, and the third gives 2 below.
            picker.RadioButton2.Checked = True
            picker.btnInsert.PerformClick()
            Assert.Equal("stamp", frmblank.customtext)
            Assert.Equal(2, frmblank.pagenum00)
            Assert.Equal(1, frmblank.radiocheck)
            Assert.Equal(picker.Location, frmblank.pdfpoint)
            Assert.Equal(picker.Location.X, frmblank.previousxvaltxt)
        End Using
        ' This picker writes the same Shared fields, so the checks below confirm its values
        ' replaced those of the picker above.
        Using picker As New frmcaption2
            picker.Show()
            picker.TextBox1.Text = "/tmp/logo.png"
            picker.RadioButton3.Checked = True
            picker.btnInsert.PerformClick()
            Assert.Equal("/tmp/logo.png", frmblank.customtext)
            Assert.Equal(2, frmblank.radiocheck)
            Assert.Equal(picker.Location.Y, frmblank.previousyvalpic)
        End Using
    End Sub
End Class
