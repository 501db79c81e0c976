Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' frmmp4tube is the main form; closing it ends the program.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Branotix.frmmp4tube
        End Sub
    End Class
End Namespace
