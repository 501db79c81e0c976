' Keeps a start folder, a subfolder-inclusion flag and a registration name and key in a one-line
' settings file under the user's application data folder, and uses those values to set the license
' state the form reports. Reading methods parse that line into shared form fields (securityvar,
' rd0, key0, pictureFolder, startuppath, fv, sv). Writing methods rebuild it as
' "flag:folder<*name*key", with ">" in place of "<" when subfolders are excluded.
' retrieveuserregistration loads the file, derives a serial, passes the values to the registration
' form and sets registered and pt1029384756, which about reads later. The rest are menu handlers
' for volume and playlists, and a cover window whose opacity follows the mouse wheel.
Imports System.IO

Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Version string that openregistration passes to the registration form.
    ''' </summary>
    Private Const ver As String = "3.7.2.6"

    ''' <summary>
    ''' Loads the settings when the file exists. Otherwise it creates the file from the in-memory
    ''' values, so later updatestartpath calls have a file to rewrite. Only the first line is read,
    ''' and an empty line leaves every field unchanged. Any I/O or parse error is swallowed by the
    ''' Catch.
    ''' </summary>
    Public Sub specialstartpath()
        Try
            ' Every method here builds the same path. Spaces in programname become underscores, so
            ' "My App" gives "My_App_startfolder.txt" in the application data folder.
            Dim path As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\" & programname.Replace(" ", "_") & "_startfolder.txt"
            If File.Exists(path) Then
                Dim TxtReader = My.Computer.FileSystem.OpenTextFileReader(path) 'create new StreamReader instance to read from a file
                Dim line As String = TxtReader.ReadLine
                If line = "" Then
                Else
                    ' "0:" is checked before "1:". A line holding neither leaves securityvar as it
                    ' was.
                    If line.Contains("0:") AndAlso line <> "" Then
                        securityvar = 0
                    ElseIf line.Contains("1:") AndAlso line <> "" Then
                        securityvar = 1
                    End If
                    If line.Contains("*") AndAlso line <> "" Then
                        ' The name is the text between the first and last asterisk, and the key is
                        ' everything after the last one. For "1:C:\Videos<*Abc*K9", rd0 is "Abc"
                        ' and key0 is "K9". The "**" written by unregister yields two empty
                        ' strings.
                        rd0 = line.Substring(line.IndexOf("*") + 1, line.LastIndexOf("*") - line.IndexOf("*") - 1)
                        key0 = line.Substring(line.LastIndexOf("*") + 1)
                    End If
                    ' "<" marks subfolders included (fv 1) and ">" marks them excluded (fv 0); "<"
                    ' is tested first. The folder starts at index 2, just past a one-character
                    ' flag and its colon. In "1:C:\Videos<*..." the "<" sits at index 11, so
                    ' Substring(2, 9) gives "C:\Videos".
                    If line.Contains("<") AndAlso line <> "" Then
                        sv = "<"
                        fv = 1
                        pictureFolder = line.Substring(2, line.IndexOf("<") - 2)
                        startuppath = pictureFolder
                    ElseIf line.Contains(">") AndAlso line <> "" Then
                        sv = ">"
                        fv = 0
                        pictureFolder = line.Substring(2, line.IndexOf(">") - 2)
                        startuppath = pictureFolder
                    End If
                End If
                TxtReader.Close()
            Else
                Dim thisrd0 As String
                thisrd0 = pictureFolder
                Dim TxtWriter = My.Computer.FileSystem.OpenTextFileWriter(path, False)
                ' Uses the same layout the parser above expects, so a file written here reads back
                ' into the same fields.
                If fv = 1 Then
                    TxtWriter.Write(securityvar & ":" & thisrd0.ToString & "<" & "*" & rd0 & "*" & key0)
                Else
                    TxtWriter.Write(securityvar & ":" & thisrd0.ToString & ">" & "*" & rd0 & "*" & key0)
                End If
                TxtWriter.Close()
            End If
        Catch
        End Try
    End Sub
    Private Sub mixvolumesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mixvolumesToolStripMenuItem.Click
        mixvolumes()
    End Sub
    ''' <summary>
    ''' Rewrites the file from the current fields, but only if it already exists; it never creates
    ''' one.
    ''' </summary>
    Public Sub updatestartpath()
        Try
            Dim path As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\" & programname.Replace(" ", "_") & "_startfolder.txt"
            If File.Exists(path) Then
                Dim thisrd0 As String
                thisrd0 = pictureFolder
                Dim TxtWriter = My.Computer.FileSystem.OpenTextFileWriter(path, False)
                If fv = 1 Then
                    TxtWriter.Write(securityvar & ":" & thisrd0.ToString & "<" & "*" & rd0 & "*" & key0)
                Else
                    TxtWriter.Write(securityvar & ":" & thisrd0.ToString & ">" & "*" & rd0 & "*" & key0)
                End If
                TxtWriter.Close()
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Reads the saved folder only to seed the folder dialog and leaves pictureFolder and
    ''' startuppath unchanged, although securityvar, rd0, key0, sv and fv are refreshed from the
    ''' file. After OK, a Yes/No/Cancel prompt chooses "&lt;" or "&gt;". Cancel writes nothing and
    ''' leaves fv as it was read.
    ''' </summary>
    Public Sub newhomefolder()
        Try
            Dim path As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\" & programname.Replace(" ", "_") & "_startfolder.txt"
            Dim thisrd0 As String
            thisrd0 = pictureFolder
            If File.Exists(path) Then
                Dim TxtReader = My.Computer.FileSystem.OpenTextFileReader(path) 'create new StreamReader instance to read from a file
                Dim line As String = TxtReader.ReadLine
                If line = "" Then
                Else
                    If line.Contains("0:") AndAlso line <> "" Then
                        securityvar = 0
                    ElseIf line.Contains("1:") AndAlso line <> "" Then
                        securityvar = 1
                    End If
                    If line.Contains("*") AndAlso line <> "" Then
                        rd0 = line.Substring(line.IndexOf("*") + 1, line.LastIndexOf("*") - line.IndexOf("*") - 1)
                        key0 = line.Substring(line.LastIndexOf("*") + 1)
                    End If
                    If line.Contains("<") AndAlso line <> "" Then
                        sv = "<"
                        fv = 1
                        thisrd0 = line.Substring(2, line.IndexOf("<") - 2)
                    ElseIf line.Contains(">") AndAlso line <> "" Then
                        sv = ">"
                        fv = 0
                        thisrd0 = line.Substring(2, line.IndexOf(">") - 2)
                    End If
                End If
                TxtReader.Close()
            End If
            ' If the file is missing or its line has no "<" or ">" marker, the dialog starts at
            ' the current pictureFolder.
            FolderBrowserDialog2.SelectedPath = thisrd0
            If FolderBrowserDialog2.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim pictureFolder2 As String
                pictureFolder2 = FolderBrowserDialog2.SelectedPath
                Dim re0 As MsgBoxResult = MsgBox("Include all subdirectories?", MsgBoxStyle.YesNoCancel, "")
                If re0 = MsgBoxResult.Yes Then
                    fv = 1
                    Try
                        ' This write creates the file if it did not exist. The chosen folder is
                        ' stored only in the file, not in any field.
                        Dim TxtWriter = My.Computer.FileSystem.OpenTextFileWriter(path, False)
                        TxtWriter.Write(securityvar & ":" & pictureFolder2.ToString & "<" & "*" & rd0 & "*" & key0)
                        TxtWriter.Close()
                    Catch
                    End Try
                ElseIf re0 = MsgBoxResult.No Then
                    fv = 0
                    Try
                        Dim TxtWriter = My.Computer.FileSystem.OpenTextFileWriter(path, False)
                        TxtWriter.Write(securityvar & ":" & pictureFolder2.ToString & ">" & "*" & rd0 & "*" & key0)
                        TxtWriter.Close()
                    Catch
                    End Try
                End If
            End If
        Catch
        End Try
    End Sub
    Private Sub loadplaylistToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles loadplaylistToolStripMenuItem1.Click
        loadplaylistfile()
    End Sub
    ''' <summary>
    ''' Shows the unregistered prompt when pt1029384756, rd0 or key0 is empty or registered is 0.
    ''' Shows the registered prompt only when all are set and the tier is "PRO". Any other
    ''' combination shows neither prompt. The splash form is shown modally afterward in every case.
    ''' </summary>
    Public Sub about()
        If pt1029384756 = "" OrElse rd0 = "" OrElse key0 = "" OrElse registered = 0 Then
            Dim return1 As MsgBoxResult = MsgBox("Branotix v3.7.2.6 © Jordan Pike" & vbCrLf & "License Status: Unregistered (Freeware)" & vbCrLf & vbCrLf & "Would you like to register this software?", MsgBoxStyle.YesNo, "")
            If return1 = MsgBoxResult.Yes Then
                ' Yes reloads the stored registration and then opens the registration dialog.
                reregister()
            End If
        ElseIf pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 Then
            Dim return1 As MsgBoxResult = MsgBox("Branotix v3.7.2.6 PRO © Jordan Pike" & vbCrLf & "License Status: Registered to " & rd0 & vbCrLf & vbCrLf & "Would you like to visit the website?" & vbCrLf, MsgBoxStyle.YesNo, "")
            If return1 = MsgBoxResult.Yes Then
                System.Diagnostics.Process.Start("https://www.software.example/gifstudio")
            End If
        End If
        Dim frmsplash1 As New frmsplash
        frmsplash1.ShowDialog()
    End Sub
    Private Sub volumeupToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles volumeupToolStripMenuItem1.Click
        ' Each MDI child is treated as frmblank. Only the child whose Panel1 has focus gets the
        ' volume change.
        For Each fbchild As frmblank In Me.MdiChildren
            If fbchild.Panel1.Focused Then
                fbchild.volumeup()
            End If
        Next
    End Sub
    Private Sub volumedownToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles volumedownToolStripMenuItem1.Click
        For Each fbchild As frmblank In Me.MdiChildren
            If fbchild.Panel1.Focused Then
                fbchild.volumedown()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Clears the in-memory license state, including rd0serial so the next calculateserial starts
    ''' from zero. It then rewrites the file with an empty name and key.
    ''' </summary>
    Private Sub unregister()
        registered = 0
        pt1029384756 = ""
        rd0 = ""
        key0 = ""
        rd0serial = 0
        Try
            Dim path As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\" & programname.Replace(" ", "_") & "_startfolder.txt"
            If File.Exists(path) Then
                Dim TxtWriter = My.Computer.FileSystem.OpenTextFileWriter(path, False)
                ' Writes the flag as "1:" and takes the folder from startuppath. If fv is neither
                ' 0 nor 1, the file is opened for overwrite but nothing is written, which leaves
                ' it empty.
                If fv = 1 Then
                    TxtWriter.WriteLine("1:" & startuppath & "<" & "**")
                ElseIf fv = 0 Then
                    TxtWriter.WriteLine("1:" & startuppath & ">" & "**")
                End If
                TxtWriter.Close()
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Runs the license check. It loads the file, or creates it with the Desktop as the default
    ''' folder, then derives rd0serial and lets the registration form generate its key. key0 is then
    ''' compared with registration.generatedkey, and the name's characters choose the rule. No
    ''' underscore and no parentheses gives PRO outright; an underscore alone gives a year-limited
    ''' PRO; parentheses hold an expiry date. Any exception, including non-numeric date digits, ends
    ''' the method with the license fields unchanged.
    ''' </summary>
    Public Sub retrieveuserregistration()
        Try
            Dim path As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\" & programname.Replace(" ", "_") & "_startfolder.txt"
            If File.Exists(path) Then
                Dim TxtReader = My.Computer.FileSystem.OpenTextFileReader(path) 'create new StreamReader instance to read from a file
                Dim line As String = TxtReader.ReadLine
                If line = "" Then
                Else
                    If line.Contains("0:") AndAlso line <> "" Then
                        securityvar = 0
                    ElseIf line.Contains("1:") AndAlso line <> "" Then
                        securityvar = 1
                    End If
                    If line.Contains("*") AndAlso line <> "" Then
                        rd0 = line.Substring(line.IndexOf("*") + 1, line.LastIndexOf("*") - line.IndexOf("*") - 1)
                        key0 = line.Substring(line.LastIndexOf("*") + 1)
                    End If
                    If line.Contains("<") AndAlso line <> "" Then
                        sv = "<"
                        fv = 1
                        pictureFolder = line.Substring(2, line.IndexOf("<") - 2)
                        startuppath = pictureFolder
                    ElseIf line.Contains(">") AndAlso line <> "" Then
                        sv = ">"
                        fv = 0
                        pictureFolder = line.Substring(2, line.IndexOf(">") - 2)
                        startuppath = pictureFolder
                    End If
                End If
                TxtReader.Close()
                ' Must run after rd0 is loaded and before rd0serial is copied into the
                ' registration form below.
                calculateserial()
                registration.generatekeylock()
            Else
                Dim thisrd0 As String
                thisrd0 = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)
                Dim TxtWriter = My.Computer.FileSystem.OpenTextFileWriter(path, False)
                If fv = 1 Then
                    TxtWriter.Write(securityvar & ":" & thisrd0.ToString & "<" & "*" & rd0 & "*" & key0)
                Else
                    TxtWriter.Write(securityvar & ":" & thisrd0.ToString & ">" & "*" & rd0 & "*" & key0)
                End If
                TxtWriter.Close()
            End If
            ' If the registration form already holds a securityvar of 1, that value overrides the
            ' file's.
            If registration.securityvar = 1 Then
                securityvar = 1
            End If
            registration.username = rd0
            registration.keytouse = key0
            registration.serialtemp = rd0serial
            registration.securityvar = securityvar
            registration.pf = FolderBrowserDialog1.SelectedPath
            registration.fv = fv
            If key0 = registration.generatedkey AndAlso rd0 = registration.username AndAlso Not rd0.Contains("_") AndAlso Not rd0.Contains("(") AndAlso Not rd0.Contains(")") AndAlso securityvar = 1 Then
                registered = 1
                pt1029384756 = "PRO"
            ElseIf key0 = registration.generatedkey AndAlso rd0 = registration.username AndAlso rd0.Contains("_") AndAlso Not rd0.Contains("(") AndAlso Not rd0.Contains(")") AndAlso securityvar = 1 Then
                ' A name with an underscore but no parentheses stays valid only up to a fixed
                ' year. After that the user is told, may open the website, and is unregistered.
                If Date.Today.Year > 2021 Then
                    Dim return1 As MsgBoxResult = MsgBox("Your trial period for Branotix PRO has expired! Please renew your license by visiting the website and purchasing a new one on the web. Thank you!", MsgBoxStyle.YesNo, "")
                    If return1 = MsgBoxResult.Yes Then
                        System.Diagnostics.Process.Start("https://www.software.example/gifstudio")
                    End If
                    unregister()
                Else
                    registered = 1
                    pt1029384756 = "PRO"
                End If
            ElseIf key0 = registration.generatedkey AndAlso rd0 = registration.username AndAlso Not rd0.Contains("_") AndAlso rd0.Contains("(") AndAlso rd0.Contains(")") AndAlso securityvar = 1 Then
                ' The Substring takes the text between "(" and ")". It starts just after "(", and
                ' its length is the count of characters after "(" minus the count from ")" on. If
                ' that text has no underscore it is read as a date; if it has one, PRO is granted
                ' without a date check.
                If rd0.Contains("(") AndAlso rd0.Contains(")") AndAlso Not rd0.Substring(rd0.IndexOf("(") + 1, rd0.Substring(rd0.IndexOf("(") + 1).Length - rd0.Substring(rd0.IndexOf(")")).Length).Contains("_") Then
                    ' The date digits follow "(" as MMDDYYYY: two for month, two for day, four for
                    ' year. These three comparisons grant PRO and exit only when month, day and
                    ' year are each not earlier than today's. Otherwise the full date comparison
                    ' below decides.
                    If Date.Today.Month <= CInt(rd0.Substring(rd0.IndexOf("(") + 1, 2)) Then
                        If Date.Today.Day <= CInt(rd0.Substring(rd0.IndexOf("(") + 3, 2)) Then
                            If Date.Today.Year <= CInt(rd0.Substring(rd0.IndexOf("(") + 5, 4)) Then
                                registered = 1
                                pt1029384756 = "PRO"
                                Exit Sub
                            End If
                        End If
                    End If
                    ' Builds "M/D/YYYY" from the same digits and compares whole dates. A date
                    ' already past shows the expiry prompt and calls unregister.
                    If CDate(Date.Today.ToString) <= CDate(CInt(rd0.Substring(rd0.IndexOf("(") + 1, 2)) & "/" & CInt(rd0.Substring(rd0.IndexOf("(") + 3, 2)) & "/" & CInt(rd0.Substring(rd0.IndexOf("(") + 5, 4))) Then
                        registered = 1
                        pt1029384756 = "PRO"
                    Else
                        Dim return1 As MsgBoxResult = MsgBox("Your trial period for Branotix PRO has expired! Please renew your license by visiting the website and purchasing a new one on the web. Thank you!", MsgBoxStyle.YesNo, "")
                        If return1 = MsgBoxResult.Yes Then
                            System.Diagnostics.Process.Start("https://www.software.example/gifstudio")
                        End If
                        unregister()
                    End If
                ElseIf rd0.Contains("(") AndAlso rd0.Contains(")") AndAlso rd0.Substring(rd0.IndexOf("(") + 1, rd0.Substring(rd0.IndexOf("(") + 1).Length - rd0.Substring(rd0.IndexOf(")")).Length).Contains("_") Then
                    registered = 1
                    pt1029384756 = "PRO"
                End If
            ElseIf key0 = registration.generatedkey AndAlso rd0 = registration.username AndAlso rd0.Contains("_") AndAlso rd0.Contains("(") AndAlso rd0.Contains(")") AndAlso securityvar = 1 Then
                ' Same date rule as the branch above, applied to names that also contain an
                ' underscore. Here an underscore inside the parentheses grants PRO without the
                ' date check.
                If rd0.Contains("(") AndAlso rd0.Contains(")") AndAlso Not rd0.Substring(rd0.IndexOf("(") + 1, rd0.Substring(rd0.IndexOf("(") + 1).Length - rd0.Substring(rd0.IndexOf(")")).Length).Contains("_") Then
                    If Date.Today.Month <= CInt(rd0.Substring(rd0.IndexOf("(") + 1, 2)) Then
                        If Date.Today.Day <= CInt(rd0.Substring(rd0.IndexOf("(") + 3, 2)) Then
                            If Date.Today.Year <= CInt(rd0.Substring(rd0.IndexOf("(") + 5, 4)) Then
                                registered = 1
                                pt1029384756 = "PRO"
                                Exit Sub
                            End If
                        End If
                    End If
                    If CDate(Date.Today.ToString) <= CDate(CInt(rd0.Substring(rd0.IndexOf("(") + 1, 2)) & "/" & CInt(rd0.Substring(rd0.IndexOf("(") + 3, 2)) & "/" & CInt(rd0.Substring(rd0.IndexOf("(") + 5, 4))) Then
                        registered = 1
                        pt1029384756 = "PRO"
                    Else
                        Dim return1 As MsgBoxResult = MsgBox("Your trial period for Branotix PRO has expired! Please renew your license by visiting the website and purchasing a new one on the web. Thank you!", MsgBoxStyle.YesNo, "")
                        If return1 = MsgBoxResult.Yes Then
                            System.Diagnostics.Process.Start("https://www.software.example/gifstudio")
                        End If
                        unregister()
                    End If
                ElseIf rd0.Contains("(") AndAlso rd0.Contains(")") AndAlso rd0.Substring(rd0.IndexOf("(") + 1, rd0.Substring(rd0.IndexOf("(") + 1).Length - rd0.Substring(rd0.IndexOf(")")).Length).Contains("_") Then
                    registered = 1
                    pt1029384756 = "PRO"
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Adds to rd0serial without resetting it, so repeated calls accumulate. The counter runs from
    ''' 0 to the name length inclusive. For each counter value, every uppercased character adds
    ''' ((code - 65) * p + p) * p * q. Here p is the position of the counter's digits in rd0, q is
    ''' the position of the counter minus one, and each is -1 when absent. For "AB", which has no
    ''' digits, p and q are -1, so each character adds -(code - 65) - 1. A adds -1 and B adds -2, so
    ''' three passes add -9 in total. An empty name adds nothing.
    ''' </summary>
    Public Sub calculateserial()
        Dim bb As Integer
        bb = rd0.Length
        For aaa As Integer = 0 To bb
            For Each A0 As Char In rd0.ToUpper
                rd0serial += ((Asc(A0) - 65) * rd0.IndexOf(CStr(aaa)) + rd0.IndexOf(CStr(aaa))) * rd0.IndexOf(CStr(aaa)) * rd0.IndexOf(CStr(aaa - 1))
            Next
        Next
    End Sub
    ''' <summary>
    ''' Passes the program name, version, start folder and fv to the registration form. It clears
    ''' the form's name, key and text fields and enables its inputs and Button2. It then shows the
    ''' form modally, so the caller waits until it closes.
    ''' </summary>
    Public Sub openregistration()
        registration.programname = programname
        registration.ver = ver
        registration.pf = startuppath
        registration.fv = fv
        registration.username = Nothing
        registration.keytouse = Nothing
        registration.TextBox1.Enabled = True
        registration.TextBox2.Enabled = True
        registration.TextBox1.Text = Nothing
        registration.TextBox2.Text = Nothing
        registration.Button2.Enabled = True
        registration.enteredname = Nothing
        registration.generatedkey = Nothing
        registration.username = Nothing
        registration.keytouse = Nothing
        registration.generatedkey = Nothing
        registration.enteredname = Nothing
        registration.ShowDialog()
    End Sub
    ''' <summary>
    ''' Runs on any single mouse click on Cover; only the left button closes it.
    ''' </summary>
    Private Shared Sub Cover_DoubleClick(sender As Object, e As MouseEventArgs) Handles Cover.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            closecover()
        End If
    End Sub
    ''' <summary>
    ''' Repositions through MoveForm and moves focus to MenuStrip2 before showing Cover.
    ''' </summary>
    Private Sub covermove()
        MoveForm()
        MenuStrip2.Focus()
        Cover.Visible = True
    End Sub
    Private Shared Sub Cover_MouseWheel(sender As Object, e As MouseEventArgs) Handles Cover.MouseWheel
        Try
            If Cover.Visible = True Then
                ' Wheel up raises opacity by 0.05, and wheel down lowers it by 0.05. At 0.05 or
                ' below, wheel down sets it to 0.01, so the cover never becomes fully transparent:
                ' 0.10 goes to 0.05, then 0.01.
                If e.Delta > 0 Then 'mouse scroll up
                    Cover.Opacity += 0.05
                Else
                    If Cover.Opacity <= 0.05 Then
                        Cover.Opacity = 0.01
                    Else
                        Cover.Opacity -= 0.05
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the stored registration before opening the dialog, so the form receives the current
    ''' securityvar and fv. openregistration then clears the username and key it was given.
    ''' </summary>
    Public Sub reregister()
        retrieveuserregistration()
        openregistration()
    End Sub
End Class
