''' <summary>
''' Modal list of the videos in templist. The choice goes back through the Shared
''' frmblank.selectionnumber, 1-based, and 0 when nothing is chosen.
''' </summary>
Public Class frmdiscselector
#Region "Declaration"

    Public templist As New List(Of String)

#End Region
#Region "Form Events"
    Private Sub frmdiscselector_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Cleared first, so closing the dialog in any other way than OK reads as cancelled.
        frmblank.selectionnumber = 0
        For Each item As String In templist
            ListBox1.Items.Add(item)
        Next
        If ListBox1.Items.Count > 0 Then
            ListBox1.SelectedIndex = 0
        End If
    End Sub
#End Region

    ''' <summary>
    ''' The list shows templist in its own order, so SelectedIndex + 1 is the 1-based entry.
    ''' With nothing selected, SelectedIndex is -1 and the result is 0.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click, ListBox1.DoubleClick
        frmblank.selectionnumber = ListBox1.SelectedIndex + 1
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        frmblank.selectionnumber = 0
        Me.Close()
    End Sub

End Class
