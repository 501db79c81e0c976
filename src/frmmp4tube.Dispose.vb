' Holds form-wide shared state and the form's disposal, which releases designer components before
' the base form.
Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Shared srw As String = ""
    Shared srh As String = ""
    Shared sry As String = ""
    Shared srx As String = ""
    Shared ScreenRecorder As New CSScreenRecorder.ScreenRecorder("", "")
    ''' <summary>
    ''' Shared, so one list is seen by every instance of the form and outlives any single one.
    ''' </summary>
    Public Shared CoverBitMaps As List(Of Bitmap) = New List(Of Bitmap)()

    Public Shared webbrowservar As Integer = 0
    Public Shared done As Boolean = False

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
