' Menu handlers on the main MDI form that open a new frmblank child window showing an existing
' PDF, a newly generated blank PDF, a chosen folder or a web address. Each handler first checks
' the registration fields pt1029384756, rd0, key0, registered and securityvar. If that check
' fails, it calls reregisterprompt and disables two menu items, except that web addresses stay
' open to use while fewer than six child windows exist. A new child gets the counters,
' registration fields and picture file lists, either from this form or copied from the active
' child. It also gets tempurl and permurl set to its target, loading set to 7 and a background
' chosen by cv, and is then shown. After a successful open, ToolStripMenuItem5a is clicked in
' code; after a cancelled dialog, every child's lastvar is reset to 0.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports Gnostice.Documents
Imports Gnostice.Documents.FileFormats.PDF
Imports Gnostice.PDFOne
Imports Gnostice.Documents.Text
Imports Gnostice.Documents.Graphics
Imports Gnostice.Documents.TaggedContents
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Threading.Thread
Imports System.Drawing.Imaging
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Imports System.Data.OleDb
Imports Gnostice.Documents.Drawing
Imports System.Net.Mail
Imports System.Math
Imports Microsoft.Web.WebView2.WinForms
Imports Microsoft.Web.WebView2.Core
Imports System.Security.Permissions
Imports UtfUnknown
Imports Application = System.Windows.Forms.Application
Imports CSScreenRecorder
Imports System.Windows.Controls.ContextMenu
Imports Microsoft.WindowsAPICodePack.Shell
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Reflection.Assembly
Imports System.Runtime.ConstrainedExecution
Imports System.Windows.Forms.LinkLabel
Imports System.Windows.Forms.AxHost
Imports System.Windows.Input.Mouse

Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks whether to open an existing PDF or build a blank one, then opens it in a new MDI child;
    ''' any exception that escapes the inner handlers ends here silently in the outer Catch.
    ''' </summary>
    Public Sub pdfcontent()
        Try

            ' All five conditions must hold: pt1029384756 equal to "PRO", rd0 and key0 non-empty,
            ' and registered and securityvar both 1; anything else falls to the re-registration
            ' branch at the bottom.
            If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then


                '----OPEN PDF---- 
                Dim result As MsgBoxResult = MsgBox("Load an existing PDF document?", MsgBoxStyle.YesNoCancel, " ")
                ' Yes opens a file from disk, No moves on to the blank-document question, and
                ' Cancel leaves without changing anything.
                Select Case result
                    Case MsgBoxResult.Yes
                        OpenFileDialog3.Title = "Open"
                        OpenFileDialog3.FileName = ""
                        ' FileName is cleared so no earlier choice is preselected, and the dialog
                        ' starts in the same pictureFolder that the child later receives.
                        OpenFileDialog3.InitialDirectory = pictureFolder
                        OpenFileDialog3.Filter = "PDF Document files (*.pdf)|*.pdf"

                        Try
                            If OpenFileDialog3.ShowDialog() = DialogResult.OK Then

                                ' The child's picture lists come from this form when its own
                                ' pictureFileList has entries; when it is empty they are borrowed
                                ' from the active child in the Else branch.
                                If pictureFileList.Count <> 0 Then
                                    ' Every open child is set back to Normal before the new one is
                                    ' added; each MDI child is cast to frmblank, so a child of any
                                    ' other type throws here and the surrounding Catch swallows
                                    ' it.
                                    For Each frm1 As frmblank In Me.MdiChildren
                                        frm1.WindowState = FormWindowState.Normal
                                    Next
                                    ' Create a new instance of Form2.
                                    Dim objx As New frmblank(7)
                                    ' Both counters rise by one per opened window, and count is
                                    ' passed to the child, so with count at 3 the new child gets
                                    ' windowcount 4.
                                    mdicount += 1
                                    count += 1
                                    ' Set the Parent Form of the Child window.
                                    objx.MdiParent = Me
                                    objx.rd0 = rd0
                                    objx.pt1029384756 = pt1029384756
                                    objx.windowcount = count
                                    ' pictureFolder is set through the frmblank type name rather
                                    ' than on objx, unlike the other fields here.
                                    frmblank.pictureFolder = pictureFolder
                                    ' This branch hands the child this form's own pictureFileList,
                                    ' whereas the Else branch gives it ToList copies taken from
                                    ' another child.
                                    objx.pictureFileList = pictureFileList
                                    ' Display the new form.
                                    objx.tempurl = OpenFileDialog3.FileName.ToString
                                    objx.permurl = OpenFileDialog3.FileName.ToString
                                    objx.loading = 7
                                    ' cv equal to 1 selects ColorBackground; any other value,
                                    ' including 0, gives BlackBackground.
                                    If cv = 1 Then
                                        objx.ColorBackground()
                                    Else
                                        objx.BlackBackground()
                                    End If
                                    ' Show comes last so every field above is already assigned
                                    ' when the form is displayed.
                                    objx.Show()

                                Else
                                    For Each frm1 As frmblank In Me.MdiChildren
                                        frm1.WindowState = FormWindowState.Normal
                                    Next
                                    ' Create a new instance of Form2.
                                    Dim objx As New frmblank(7)
                                    mdicount += 1
                                    count += 1
                                    ' Set the Parent Form of the Child window.
                                    objx.MdiParent = Me
                                    objx.rd0 = rd0
                                    objx.pt1029384756 = pt1029384756
                                    objx.windowcount = count
                                    ' Picks the source child for the lists: a child is skipped
                                    ' unless its lastvar is 1 or its Panel1 has focus, so a child
                                    ' with lastvar 0 and an unfocused panel is passed over.
                                    For Each frm2 As frmblank In Me.MdiChildren
                                        If Me.MdiChildren.Count > 0 Then
                                            If frm2.lastvar <> 1 AndAlso Not frm2.Panel1.Focused Then
                                                Continue For
                                            End If
                                            ' A qualifying child whose loading is 5 is not used as
                                            ' a source; if several children qualify the last one
                                            ' in MdiChildren order wins, and if none do objx keeps
                                            ' whatever lists it had.
                                            If frm2.loading <> 5 Then
                                                objx.pictureFileList = frm2.pictureFileList.ToList
                                                objx.pictureFileList2 = frm2.pictureFileList2.ToList
                                            End If
                                        End If
                                    Next

                                    ' Display the new form.
                                    objx.tempurl = OpenFileDialog3.FileName.ToString
                                    objx.permurl = OpenFileDialog3.FileName.ToString
                                    objx.loading = 7
                                    If cv = 1 Then
                                        objx.ColorBackground()
                                    Else
                                        objx.BlackBackground()
                                    End If
                                    objx.Show()
                                End If
                            Else
                                ' On a cancelled dialog the lastvar marker is cleared on every
                                ' child, so no child counts as the source on the next pass through
                                ' the selection loop.
                                Try
                                    For Each frmx As frmblank In Me.MdiChildren
                                        frmx.lastvar = 0
                                    Next
                                Catch ex As Exception

                                End Try
                            End If
                            ' Clicked only when no exception occurred; the same item is clicked
                            ' again after this Try, so on a normal pass it fires twice and after
                            ' an error once.
                            ToolStripMenuItem5a.PerformClick()
                        Catch ex As Exception

                        End Try
                        ToolStripMenuItem5a.PerformClick()
                        Exit Sub
                    ' Declining the existing-file prompt leads to a second Yes/No question about
                    ' creating a blank document.
                    Case MsgBoxResult.No
                        '----NEW PDF----
                        Dim result2 As MsgBoxResult = MsgBox("Create a blank PDF document?", MsgBoxStyle.YesNo, " ")
                        Select Case result2
                            Case MsgBoxResult.Yes
                                ' The default text is "1"; pressing Cancel returns an empty
                                ' string.
                                Dim strinput As String = InputBox("Please enter the number of blank pages to create:", " ", "1")
                                Try

                                    ' CInt runs first, so empty or non-numeric text such as "abc"
                                    ' throws and the Catch at the end shows the numeric-input
                                    ' message, while "0" or "-2" simply skips the block with no
                                    ' message.
                                    If CInt(strinput) <> 0 And CInt(strinput) > 0 AndAlso strinput <> Nothing Then
                                        ' The child is built before the PDF exists; if
                                        ' PDFinsertblank returns Nothing the form is never shown.
                                        Dim objx As New frmblank(7)
                                        ' The original input text, not the converted integer, is
                                        ' passed to PDFinsertblank, which returns the path of the
                                        ' generated file.
                                        Dim newpath As String = frmblank.PDFinsertblank(strinput)
                                        If Not newpath = Nothing Then
                                            ' webviewinstalled decides which viewer receives the
                                            ' new path: the WebView2 control wb2c when True,
                                            ' webbrowser1control otherwise.
                                            If webviewinstalled = True Then
                                                Try
                                                    ' Same list choice as in the open-file case: this
                                                    ' form's list when non-empty, otherwise copies from
                                                    ' the focused or lastvar-marked child.
                                                    If pictureFileList.Count <> 0 Then
                                                        For Each frm1 As frmblank In Me.MdiChildren
                                                            frm1.WindowState = FormWindowState.Normal
                                                        Next
                                                        mdicount += 1
                                                        count += 1
                                                        ' Set the Parent Form of the Child window.
                                                        objx.MdiParent = Me
                                                        objx.rd0 = rd0
                                                        objx.pt1029384756 = pt1029384756
                                                        objx.windowcount = count
                                                        frmblank.pictureFolder = pictureFolder
                                                        objx.pictureFileList = pictureFileList
                                                        ' Display the new form.
                                                        objx.tempurl = newpath
                                                        objx.permurl = newpath
                                                        objx.loading = 7
                                                        If cv = 1 Then
                                                            objx.ColorBackground()
                                                        Else
                                                            objx.BlackBackground()
                                                        End If
                                                        objx.Show()
                                                        ' Navigation is explicit here because the path
                                                        ' points to a freshly generated file, and it runs
                                                        ' after Show so the child is already displayed.
                                                        objx.wb2c.CoreWebView2.Navigate(newpath)

                                                    Else
                                                        For Each frm1 As frmblank In Me.MdiChildren
                                                            frm1.WindowState = FormWindowState.Normal
                                                        Next
                                                        mdicount += 1
                                                        count += 1
                                                        ' Set the Parent Form of the Child window.
                                                        objx.MdiParent = Me
                                                        objx.rd0 = rd0
                                                        objx.pt1029384756 = pt1029384756
                                                        objx.windowcount = count
                                                        For Each frm2 As frmblank In Me.MdiChildren
                                                            If Me.MdiChildren.Count > 0 Then
                                                                If frm2.lastvar <> 1 AndAlso Not frm2.Panel1.Focused Then
                                                                    Continue For
                                                                End If
                                                                If frm2.loading <> 5 Then
                                                                    objx.pictureFileList = frm2.pictureFileList.ToList
                                                                    objx.pictureFileList2 = frm2.pictureFileList2.ToList
                                                                End If
                                                            End If
                                                        Next
                                                        ' Display the new form.
                                                        objx.tempurl = newpath
                                                        objx.permurl = newpath
                                                        objx.loading = 7
                                                        If cv = 1 Then
                                                            objx.ColorBackground()
                                                        Else
                                                            objx.BlackBackground()
                                                        End If
                                                        objx.Show()
                                                        objx.wb2c.CoreWebView2.Navigate(newpath)
                                                    End If
                                                    ' As in the open-file case, the menu item is clicked
                                                    ' inside the Try on success and again after it,
                                                    ' whether or not an error occurred.
                                                    ToolStripMenuItem5a.PerformClick()
                                                Catch ex As Exception

                                                End Try
                                                ToolStripMenuItem5a.PerformClick()
                                            Else
                                                ' Mirrors the WebView2 branch step for step,
                                                ' differing only in navigating webbrowser1control
                                                ' instead of wb2c.CoreWebView2.
                                                Try
                                                    If pictureFileList.Count <> 0 Then
                                                        For Each frm1 As frmblank In Me.MdiChildren
                                                            frm1.WindowState = FormWindowState.Normal
                                                        Next
                                                        mdicount += 1
                                                        count += 1
                                                        ' Set the Parent Form of the Child window.
                                                        objx.MdiParent = Me
                                                        objx.rd0 = rd0
                                                        objx.pt1029384756 = pt1029384756
                                                        objx.windowcount = count
                                                        frmblank.pictureFolder = pictureFolder
                                                        objx.pictureFileList = pictureFileList
                                                        ' Display the new form.
                                                        objx.tempurl = newpath
                                                        objx.permurl = newpath
                                                        objx.loading = 7
                                                        If cv = 1 Then
                                                            objx.ColorBackground()
                                                        Else
                                                            objx.BlackBackground()
                                                        End If
                                                        objx.Show()
                                                        ' Navigation again follows Show, now through the
                                                        ' older browser control.
                                                        objx.webbrowser1control.Navigate(newpath)

                                                    Else
                                                        For Each frm1 As frmblank In Me.MdiChildren
                                                            frm1.WindowState = FormWindowState.Normal
                                                        Next
                                                        mdicount += 1
                                                        count += 1
                                                        ' Set the Parent Form of the Child window.
                                                        objx.MdiParent = Me
                                                        objx.rd0 = rd0
                                                        objx.pt1029384756 = pt1029384756
                                                        objx.windowcount = count
                                                        For Each frm2 As frmblank In Me.MdiChildren
                                                            If Me.MdiChildren.Count > 0 Then
                                                                If frm2.lastvar <> 1 AndAlso Not frm2.Panel1.Focused Then
                                                                    Continue For
                                                                End If
                                                                If frm2.loading <> 5 Then
                                                                    objx.pictureFileList = frm2.pictureFileList.ToList
                                                                    objx.pictureFileList2 = frm2.pictureFileList2.ToList
                                                                End If
                                                            End If
                                                        Next
                                                        ' Display the new form.
                                                        objx.tempurl = newpath
                                                        objx.permurl = newpath
                                                        objx.loading = 7
                                                        If cv = 1 Then
                                                            objx.ColorBackground()
                                                        Else
                                                            objx.BlackBackground()
                                                        End If
                                                        objx.Show()
                                                        objx.webbrowser1control.Navigate(newpath)
                                                    End If
                                                    ToolStripMenuItem5a.PerformClick()
                                                Catch ex As Exception

                                                End Try
                                                ToolStripMenuItem5a.PerformClick()
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception
                                    ' Any exception not handled by the inner Try blocks lands
                                    ' here, including a failed CInt conversion or a failure inside
                                    ' PDFinsertblank or the frmblank constructor, and all of them
                                    ' get the same numeric-input message.
                                    MsgBox("Please enter only valid numerical values.", MsgBoxStyle.Exclamation, " ")
                                End Try
                            ' Declining both prompts exits without opening anything.
                            Case MsgBoxResult.No
                                Exit Sub

                        End Select

                    Case MsgBoxResult.Cancel
                        Exit Sub
                End Select

            Else

                ' Unregistered path: reregisterprompt is shown and both the add-new and
                ' folder-explorer menu items are disabled, with msgvar set to 1.
                reregisterprompt()
                AddNewAToolStripMenuItem.Enabled = False
                msgvar = 1
                openfolderexplorerToolStripMenuItem3.Enabled = False
                msgvar = 1

            End If


        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Lets the user choose a folder and opens it in a new frmblank child, using the same child
    ''' setup as the open-file case of pdfcontent.
    ''' </summary>
    Public Sub fileexplorer()
        Try

            If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then
                ' The browser starts in pictureFolder, and the selected folder path becomes both
                ' tempurl and permurl of the child.
                FolderBrowserDialog5.SelectedPath = pictureFolder
                If FolderBrowserDialog5.ShowDialog() = DialogResult.OK Then


                    ' A non-empty pictureFileList on this form is passed straight to the child;
                    ' otherwise the lists are copied from the focused or lastvar-marked child.
                    If pictureFileList.Count <> 0 Then
                        For Each frm1 As frmblank In Me.MdiChildren
                            frm1.WindowState = FormWindowState.Normal
                        Next
                        ' Create a new instance of Form2.
                        Dim objx As New frmblank(7)
                        mdicount += 1
                        count += 1
                        ' Set the Parent Form of the Child window.
                        objx.MdiParent = Me
                        objx.rd0 = rd0
                        objx.pt1029384756 = pt1029384756
                        objx.windowcount = count
                        frmblank.pictureFolder = pictureFolder
                        objx.pictureFileList = pictureFileList
                        ' Display the new form.
                        objx.tempurl = FolderBrowserDialog5.SelectedPath.ToString
                        objx.permurl = FolderBrowserDialog5.SelectedPath.ToString
                        objx.loading = 7
                        If cv = 1 Then
                            objx.ColorBackground()
                        Else
                            objx.BlackBackground()
                        End If
                        objx.Show()
                    Else
                        For Each frm1 As frmblank In Me.MdiChildren
                            frm1.WindowState = FormWindowState.Normal
                        Next
                        ' Create a new instance of Form2.
                        Dim objx As New frmblank(7)
                        mdicount += 1
                        count += 1
                        ' Set the Parent Form of the Child window.
                        objx.MdiParent = Me
                        objx.rd0 = rd0
                        objx.pt1029384756 = pt1029384756
                        objx.windowcount = count
                        ' Same selection rule as in pdfcontent: skip a child unless lastvar is 1
                        ' or Panel1 is focused, ignore a child whose loading is 5, and let the
                        ' last match win.
                        For Each frm2 As frmblank In Me.MdiChildren
                            If Me.MdiChildren.Count > 0 Then
                                If frm2.lastvar <> 1 AndAlso Not frm2.Panel1.Focused Then
                                    Continue For
                                End If
                                If frm2.loading <> 5 Then
                                    objx.pictureFileList = frm2.pictureFileList.ToList
                                    objx.pictureFileList2 = frm2.pictureFileList2.ToList
                                End If
                            End If
                        Next
                        ' Display the new form.
                        objx.tempurl = FolderBrowserDialog5.SelectedPath.ToString
                        objx.permurl = FolderBrowserDialog5.SelectedPath.ToString
                        objx.loading = 7
                        If cv = 1 Then
                            objx.ColorBackground()
                        Else
                            objx.BlackBackground()
                        End If
                        objx.Show()

                    End If
                    ' Unlike pdfcontent, the menu item is clicked only after a folder was actually
                    ' chosen, not after a cancel.
                    ToolStripMenuItem5a.PerformClick()

                Else
                    ' Cancel clears lastvar on every child; a failure while doing so is ignored.
                    Try
                        For Each frmx As frmblank In Me.MdiChildren
                            frmx.lastvar = 0
                        Next
                    Catch ex As Exception

                    End Try
                End If

            Else

                ' Same re-registration handling as in pdfcontent, reached when any registration
                ' condition fails.
                reregisterprompt()
                AddNewAToolStripMenuItem.Enabled = False
                msgvar = 1
                openfolderexplorerToolStripMenuItem3.Enabled = False
                msgvar = 1

            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Asks for a web address, rejects local paths, and passes acceptable text to opennewlink;
    ''' unregistered users are also served while fewer than six children are open, but without PDF
    ''' or m3u8 links.
    ''' </summary>
    Public Sub websitecontent()
        Try

            If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then
                ' The prompt is prefilled with a search-engine address; an empty input is reset
                ' handling, not an error.
                Dim strinput As String = InputBox("Please enter a URL web address to open:", " ", "https://www.google.com/")

                'prevents users from entering locally accessed paths
                If strinput.IndexOf(":") = 1 OrElse strinput.Contains("file:///") Then
                    MsgBox("Please enter only valid URL addresses.", MsgBoxStyle.Exclamation, " ")
                    Exit Sub
                End If


                ' Empty input, as from pressing Cancel, skips the address test and reaches the
                ' lastvar reset below.
                If strinput = Nothing Then

                ElseIf strinput.Contains(".") AndAlso Not strinput.Contains("\") OrElse strinput.Contains(".") AndAlso strinput.Contains("/") Then
                    ' AndAlso binds tighter than OrElse, so text passes if it has a dot and no
                    ' backslash, as "example.com", or a dot and a forward slash, as "a\b.c/d";
                    ' children are set back to Normal before opennewlink opens the address.
                    For Each frm1 As frmblank In Me.MdiChildren
                        frm1.WindowState = FormWindowState.Normal
                    Next
                    opennewlink(strinput)
                    Exit Sub
                End If
                ' An empty input clears lastvar on every child and exits; the Catch also exits, so
                ' an error here shows no message.
                If strinput = Nothing Then
                    Try
                        For Each frmx As frmblank In Me.MdiChildren
                            frmx.lastvar = 0
                        Next
                        Exit Sub
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Else
                    ' Non-empty text without a dot, such as "hello", or with a dot but only
                    ' backslashes, gets the invalid-address message.
                    MsgBox("Please enter only valid URL addresses.", MsgBoxStyle.Exclamation, " ")
                End If
            ElseIf Me.MdiChildren.Count < 6 Then
                ' Reached only when registration fails but fewer than six MDI children are open;
                ' the same prompt and local-path check apply, followed by extra restrictions.
                Dim strinput As String = InputBox("Please enter a URL web address to open:", " ", "https://www.google.com/")

                'prevents users from entering locally accessed paths
                If strinput.IndexOf(":") = 1 OrElse strinput.Contains("file:///") Then
                    MsgBox("Please enter only valid URL addresses.", MsgBoxStyle.Exclamation, " ")
                    Exit Sub
                End If

                ' A ".pdf" anywhere in the text, not only at the end, sends the user to the
                ' re-registration prompt instead of opening the link.
                If strinput.LastIndexOf(".pdf") <> -1 Then
                    reregisterprompt()
                    AddNewAToolStripMenuItem.Enabled = False
                    msgvar = 1
                    openfolderexplorerToolStripMenuItem3.Enabled = False
                    msgvar = 1
                    Exit Sub
                End If

                'prevents users from using a m3u8 file
                If strinput.LastIndexOf(".m3u8") <> -1 Then
                    ' A ".m3u8" anywhere in the text is refused in the same way as a PDF link.
                    reregisterprompt()
                    AddNewAToolStripMenuItem.Enabled = False
                    msgvar = 1
                    openfolderexplorerToolStripMenuItem3.Enabled = False
                    msgvar = 1
                    Exit Sub
                End If
                ' From here the unregistered path matches the registered one: dot-and-slash test,
                ' then opennewlink, empty input resets lastvar, anything else gets the warning.
                If strinput = Nothing Then

                ElseIf strinput.Contains(".") AndAlso Not strinput.Contains("\") OrElse strinput.Contains(".") AndAlso strinput.Contains("/") Then
                    For Each frm1 As frmblank In Me.MdiChildren
                        frm1.WindowState = FormWindowState.Normal
                    Next
                    opennewlink(strinput)
                    Exit Sub
                End If
                If strinput = Nothing Then
                    Try
                        For Each frmx As frmblank In Me.MdiChildren
                            frmx.lastvar = 0
                        Next
                        Exit Sub
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Else
                    MsgBox("Please enter only valid URL addresses.", MsgBoxStyle.Exclamation, " ")
                End If
            Else
                ' Reached when registration fails and six or more child windows are open, so no
                ' address prompt is shown at all.
                reregisterprompt()
                AddNewAToolStripMenuItem.Enabled = False
                msgvar = 1
                openfolderexplorerToolStripMenuItem3.Enabled = False
                msgvar = 1

            End If


        Catch ex As Exception

        End Try
    End Sub


End Class
