''' <summary>
''' Modal registration dialog. frmmp4tube keeps one instance, fills in programname, ver, pf and
''' fv before each ShowDialog, and reads username, keytouse, securityvar and generatedkey back in
''' retrieveuserregistration.
''' </summary>
Public Class frmregistration
#Region "Declaration"

    Public programname As String
    Public ver As String
    ''' <summary>
    ''' Start folder written in front of the name and key, and fv picks its marker: "&lt;" for 1
    ''' (subfolders included), "&gt;" otherwise.
    ''' </summary>
    Public pf As String
    Public fv As Integer
    Public username As String
    Public keytouse As String
    Public serialtemp As Integer
    ''' <summary>
    ''' 1 once a name and key have been stored. Closing the dialog any other way leaves the value
    ''' the caller gave it.
    ''' </summary>
    Public securityvar As Integer
    Public enteredname As String
    Public generatedkey As String

#End Region
#Region "Form Events"
    Private Sub frmregistration_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = programname & " v" & ver & " Registration"
    End Sub
#End Region

    ''' <summary>
    ''' No key is computed in this program. generatedkey gets a fresh value that holds "*", and a
    ''' key read back from the start folder file is the text after its last "*", so it never
    ''' contains one. A stored key, empty or not, therefore never equals generatedkey.
    ''' </summary>
    Public Sub generatekeylock()
        generatedkey = "*" & Guid.NewGuid().ToString("N") & "*"
    End Sub

    ''' <summary>
    ''' Stores the entered name and key in the start folder file in the layout
    ''' "1:&lt;folder&gt;&lt;marker&gt;*&lt;name&gt;*&lt;key&gt;" that retrieveuserregistration reads, then
    ''' closes with securityvar = 1.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        enteredname = TextBox1.Text
        keytouse = TextBox2.Text
        username = enteredname
        Try
            Dim path As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\" & programname.Replace(" ", "_") & "_startfolder.txt"
            ' The file is overwritten, not appended, because only its first line is read.
            Dim TxtWriter = My.Computer.FileSystem.OpenTextFileWriter(path, False)
            If fv = 1 Then
                TxtWriter.Write("1:" & pf & "<" & "*" & enteredname & "*" & keytouse)
            Else
                TxtWriter.Write("1:" & pf & ">" & "*" & enteredname & "*" & keytouse)
            End If
            TxtWriter.Close()
        Catch
        End Try
        securityvar = 1
        Me.Close()
    End Sub

End Class
