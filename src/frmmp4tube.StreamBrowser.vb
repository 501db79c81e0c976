Imports Microsoft.Web.WebView2.Core
Imports WMPLib
Imports Microsoft.Web.WebView2.WinForms
Imports System.IO
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports Microsoft.WindowsAPICodePack.Shell
Imports Branotix.PVS.MediaPlayer
Imports System.Drawing.Printing

Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Either hands the request to a hidden browser in a focused child or opens a new browser child
    ''' window. The first split is on webviewinstalled, which sets the default URL: YouTube in the
    ''' prompt and for the fixed home page when true, Google when false. A No answer gives Google in
    ''' both cases. The second split is on the pt1029384756/rd0/key0/registered/securityvar test.
    ''' When it passes, the number of children is not limited and the user picks a start page.
    ''' Otherwise at most five children may be open and the start page is fixed. Any exception is
    ''' swallowed by the outer empty Catch, so the method just returns.
    ''' </summary>
    Public Sub openbrowser()
        Try
            If webviewinstalled = True Then
                ' All five conditions must hold to take this branch. It skips the child-count
                ' limit used in the Else branch and asks the user for a start URL before creating
                ' a window.
                If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then
                    Try
                        ' Scans the existing children for a browser window whose browser is
                        ' hidden. Reusing such a child through shiftbrowser ends the method, so no
                        ' new window is made. A child that cannot be cast to frmblank, or whose
                        ' CoreWebView2 has not been created yet, throws here. The empty Catch then
                        ' ends the scan and execution falls through to window creation.
                        Dim ChildArray() As Form = Me.MdiChildren
                        Dim ChildForm As frmblank
                        For Each ChildForm In ChildArray
                            ' WebView2 children are tested through wb2c and its
                            ' CoreWebView2.Source, the others through webbrowser1control and its
                            ' Url.
                            If ChildForm.webviewinstalled = True Then
                                If Me.MdiChildren.Count > 0 Then
                                    ' A match needs Panel1 focused, loading equal to 7, the
                                    ' browser control hidden and Tabcontrol1 hidden. The tab
                                    ' control is shown again and tempvar is set to 1 before
                                    ' shiftbrowser runs, so shiftbrowser sees that flag.
                                    If ChildForm.Panel1.Focused AndAlso Not ChildForm.wb2c.CoreWebView2.Source.ToString.Contains("file:///") AndAlso ChildForm.loading = 7 AndAlso ChildForm.wb2c.Visible = False AndAlso ChildForm.Tabcontrol1.Visible = False Then
                                        ChildForm.Tabcontrol1.Visible = True
                                        ChildForm.tempvar = 1
                                        ChildForm.shiftbrowser()
                                        Exit Sub
                                    End If
                                End If
                                If Me.MdiChildren.Count > 0 Then
                                    If ChildForm.Panel1.Focused AndAlso ChildForm.wb2c.CoreWebView2.Source.ToString.Contains("file:///") AndAlso ChildForm.loading = 7 AndAlso ChildForm.wb2c.Visible = False AndAlso ChildForm.Tabcontrol1.Visible = False Then
                                        ChildForm.Tabcontrol1.Visible = True
                                        ChildForm.tempvar = 1
                                        ChildForm.shiftbrowser()
                                        Exit Sub
                                    End If
                                End If
                            Else
                                If Me.MdiChildren.Count > 0 Then
                                    ' Same pair of tests for a child without WebView2, reading the
                                    ' address from webbrowser1control.Url and checking that
                                    ' control's visibility.
                                    If ChildForm.Panel1.Focused AndAlso Not ChildForm.webbrowser1control.Url.ToString.Contains("file:///") AndAlso ChildForm.loading = 7 AndAlso ChildForm.webbrowser1control.Visible = False AndAlso ChildForm.Tabcontrol1.Visible = False Then
                                        ChildForm.Tabcontrol1.Visible = True
                                        ChildForm.tempvar = 1
                                        ChildForm.shiftbrowser()
                                        Exit Sub
                                    End If
                                End If
                                If Me.MdiChildren.Count > 0 Then
                                    If ChildForm.Panel1.Focused AndAlso ChildForm.webbrowser1control.Url.ToString.Contains("file:///") AndAlso ChildForm.loading = 7 AndAlso ChildForm.webbrowser1control.Visible = False AndAlso ChildForm.Tabcontrol1.Visible = False Then
                                        ChildForm.Tabcontrol1.Visible = True
                                        ChildForm.tempvar = 1
                                        ChildForm.shiftbrowser()
                                        Exit Sub
                                    End If
                                End If
                            End If
                        Next
                    Catch
                    End Try
                    ' When pictureFileList has entries, the new window gets pictureFolder and a
                    ' copy of the list. In the Else branch the window is created without either.
                    If pictureFileList.Count <> 0 Then
                        ' Cancel leaves the method without opening anything or clicking the menu
                        ' item. Yes asks for a URL prefilled with the YouTube address. No uses the
                        ' Google address directly.
                        Dim response As Integer = MsgBox("Would you like to set a temporary Home page?", MsgBoxStyle.YesNoCancel, " ")

                        Dim incomingtext As String = ""
                        If response = vbYes Then
                            ' InputBox returns an empty string when its own dialog is cancelled.
                            ' Window creation below is then skipped, but the menu click at the end
                            ' of this branch still runs.
                            incomingtext = InputBox("Please enter a valid web/local URL address.This URL will also be used as the Home page.", " ", "https://www.youtube.com/")

                        ElseIf response = vbNo Then
                            incomingtext = "https://www.google.com/"
                        Else
                            incomingtext = ""
                            Exit Sub
                        End If
                        Try
                            ' Every existing child is set back to the normal window state before
                            ' the new one opens, so the new child is not hidden behind a maximized
                            ' sibling. A failure during this loop is ignored.
                            Dim ChildArray() As Form = Me.MdiChildren
                            Dim ChildForm As frmblank
                            For Each ChildForm In ChildArray
                                ChildForm.WindowState = FormWindowState.Normal
                            Next
                        Catch
                        End Try

                        If incomingtext <> "" Then
                            ' A URL of exactly about:blank opens no window, the same as an empty
                            ' answer.
                            If incomingtext <> "about:blank" Then
                                If incomingtext = "http://www.youtube.com/" OrElse incomingtext = "http://www.youtube.com" OrElse incomingtext = "https://www.youtube.com/" OrElse incomingtext = "https://www.youtube.com" OrElse incomingtext = "www.youtube.com/" OrElse incomingtext = "www.youtube.com" Then
                                    incomingtext = "youtube.com"
                                End If
                                ' The child is fully prepared before Show: MDI parent, loading set
                                ' to 7, the shared fields, the list data and the same URL in
                                ' tempurl and permurl.
                                Dim searchdlg As New frmblank(7)
                                ' count is incremented before it is copied to windowcount, so with
                                ' count at 3 the new window gets windowcount 4. mdicount rises
                                ' alongside it.
                                mdicount += 1
                                count += 1
                                searchdlg.MdiParent = Me
                                searchdlg.rd0 = rd0
                                searchdlg.loading = 7
                                searchdlg.pt1029384756 = pt1029384756
                                searchdlg.pictureFolder = pictureFolder
                                ' ToList gives the child its own List, so the Sort below reorders
                                ' only the child's copy and leaves this form's pictureFileList in
                                ' its original order.
                                searchdlg.pictureFileList = pictureFileList.ToList
                                searchdlg.windowcount = count
                                searchdlg.tempurl = incomingtext.ToString
                                searchdlg.permurl = incomingtext.ToString
                                ' A cv value of 1 selects the coloured background; any other
                                ' value, including 0, gives the black one.
                                If cv = 1 Then
                                    searchdlg.ColorBackground()
                                Else
                                    searchdlg.BlackBackground()
                                End If
                                ' Sorting happens before Show, so the child already holds an
                                ' ordered list when it first appears.
                                searchdlg.pictureFileList.Sort()
                                searchdlg.Show()
                            End If
                        End If
                    Else
                        ' Empty-list version of the prompt above, with the same Yes, No and Cancel
                        ' handling and the same YouTube prefill.
                        Dim response As Integer = MsgBox("Would you like to set a temporary Home page?", MsgBoxStyle.YesNoCancel, " ")

                        Dim incomingtext As String = ""
                        If response = vbYes Then
                            incomingtext = InputBox("Please enter a valid web/local URL address.This URL will also be used as the Home page.", " ", "https://www.youtube.com/")

                        ElseIf response = vbNo Then
                            incomingtext = "https://www.google.com/"
                        Else
                            incomingtext = ""
                            Exit Sub
                        End If
                        ' Existing children are restored to the normal state here as well, with
                        ' failures ignored.
                        Try
                            Dim ChildArray() As Form = Me.MdiChildren
                            Dim ChildForm As frmblank
                            For Each ChildForm In ChildArray
                                ChildForm.WindowState = FormWindowState.Normal
                            Next
                        Catch
                        End Try

                        If incomingtext <> "" Then
                            If incomingtext <> "about:blank" Then
                                If incomingtext = "http://www.youtube.com/" OrElse incomingtext = "http://www.youtube.com" OrElse incomingtext = "https://www.youtube.com/" OrElse incomingtext = "https://www.youtube.com" OrElse incomingtext = "www.youtube.com/" OrElse incomingtext = "www.youtube.com" Then
                                    incomingtext = "youtube.com"
                                End If
                                ' pictureFolder and pictureFileList are not assigned in this
                                ' branch; the child keeps whatever values it starts with.
                                Dim searchdlg As New frmblank(7)
                                mdicount += 1
                                count += 1
                                searchdlg.MdiParent = Me
                                searchdlg.rd0 = rd0
                                searchdlg.loading = 7
                                searchdlg.pt1029384756 = pt1029384756
                                searchdlg.windowcount = count
                                searchdlg.tempurl = incomingtext.ToString
                                searchdlg.permurl = incomingtext.ToString
                                If cv = 1 Then
                                    searchdlg.ColorBackground()
                                Else
                                    searchdlg.BlackBackground()
                                End If
                                ' Because no list was assigned, this sorts the list the child
                                ' already holds rather than a copy of this form's list.
                                searchdlg.pictureFileList.Sort()
                                searchdlg.Show()
                            End If
                        End If
                    End If
                    ' Runs whenever the method gets this far: after a window is created, and also
                    ' when an empty or about:blank URL skipped creation.
                    ToolStripMenuItem5a.PerformClick()
                Else


                    ' Without the five-part test, fewer than six children must be open. With 5
                    ' children a sixth can open; with 6 the Else branch runs instead.
                    If Me.MdiChildren.Count < 6 Then
                        Try
                            Dim ChildArray() As Form = Me.MdiChildren
                            Dim ChildForm As frmblank
                            For Each ChildForm In ChildArray
                                ' Reuse is looser here. Tabcontrol1 is neither tested nor shown
                                ' and the source is never read, so any focused child with loading
                                ' equal to 7 and a hidden browser control is taken over.
                                If ChildForm.webviewinstalled = True Then
                                    If Me.MdiChildren.Count > 0 Then
                                        If ChildForm.Panel1.Focused AndAlso ChildForm.loading = 7 AndAlso ChildForm.wb2c.Visible = False Then
                                            ChildForm.tempvar = 1
                                            ChildForm.shiftbrowser()
                                            Exit Sub
                                        End If
                                    End If
                                Else
                                    If Me.MdiChildren.Count > 0 Then
                                        If ChildForm.Panel1.Focused AndAlso ChildForm.loading = 7 AndAlso ChildForm.webbrowser1control.Visible = False Then
                                            ChildForm.tempvar = 1
                                            ChildForm.shiftbrowser()
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            Next
                        Catch
                        End Try
                        ' No prompt is shown in this branch; the start page is fixed and the only
                        ' difference between the two sub-branches is whether list data is passed.
                        If pictureFileList.Count <> 0 Then

                            Try
                                Dim ChildArray() As Form = Me.MdiChildren
                                Dim ChildForm As frmblank
                                For Each ChildForm In ChildArray
                                    ChildForm.WindowState = FormWindowState.Normal
                                Next
                            Catch
                            End Try
                            ' The start page is the full YouTube address and is not normalized in
                            ' this sub-branch, unlike the empty-list sub-branch below.
                            Dim incomingtext As String = ""
                            incomingtext = "https://www.youtube.com/"


                            ' The string was just assigned a non-empty literal, so this guard
                            ' always passes here.
                            If incomingtext <> "" Then
                                Dim searchdlg As New frmblank(7)
                                mdicount += 1
                                count += 1
                                searchdlg.MdiParent = Me
                                searchdlg.rd0 = rd0
                                searchdlg.loading = 7
                                searchdlg.pt1029384756 = pt1029384756
                                searchdlg.pictureFolder = pictureFolder
                                ' The child receives its own copy of the list, which the Sort
                                ' below orders without touching this form's list.
                                searchdlg.pictureFileList = pictureFileList.ToList
                                searchdlg.windowcount = count
                                searchdlg.tempurl = incomingtext.ToString
                                searchdlg.permurl = incomingtext.ToString
                                If cv = 1 Then
                                    searchdlg.ColorBackground()
                                Else
                                    searchdlg.BlackBackground()
                                End If
                                searchdlg.pictureFileList.Sort()
                                searchdlg.Show()
                            End If
                        Else
                            ' Children are restored to normal before the new one opens; any
                            ' exception is ignored.
                            Try
                                Dim ChildArray() As Form = Me.MdiChildren
                                Dim ChildForm As frmblank
                                For Each ChildForm In ChildArray
                                    ChildForm.WindowState = FormWindowState.Normal
                                Next
                            Catch
                            End Try

                            Dim incomingtext As String = ""
                            incomingtext = "https://www.youtube.com/"


                            If incomingtext <> "" Then
                                ' Normalization turns the fixed address into youtube.com. The two
                                ' sub-branches therefore hand the child different strings for the
                                ' same site.
                                If incomingtext = "http://www.youtube.com/" OrElse incomingtext = "http://www.youtube.com" OrElse incomingtext = "https://www.youtube.com/" OrElse incomingtext = "https://www.youtube.com" OrElse incomingtext = "www.youtube.com/" OrElse incomingtext = "www.youtube.com" Then
                                    incomingtext = "youtube.com"
                                End If
                                Dim searchdlg As New frmblank(7)
                                mdicount += 1
                                count += 1
                                searchdlg.MdiParent = Me
                                searchdlg.rd0 = rd0
                                searchdlg.loading = 7
                                searchdlg.pt1029384756 = pt1029384756
                                searchdlg.windowcount = count
                                searchdlg.tempurl = incomingtext.ToString
                                searchdlg.permurl = incomingtext.ToString
                                If cv = 1 Then
                                    searchdlg.ColorBackground()
                                Else
                                    searchdlg.BlackBackground()
                                End If
                                searchdlg.pictureFileList.Sort()
                                searchdlg.Show()
                            End If


                        End If

                        ' Clicked after a window is created or reused nowhere; a reuse exits
                        ' earlier and never reaches it.
                        ToolStripMenuItem5a.PerformClick()
                    Else
                        ' At six or more children no window opens. reregisterprompt is called,
                        ' AddNewAToolStripMenuItem and openfolderexplorerToolStripMenuItem3 are
                        ' disabled, and msgvar is set to 1.
                        reregisterprompt()
                        AddNewAToolStripMenuItem.Enabled = False
                        msgvar = 1
                        openfolderexplorerToolStripMenuItem3.Enabled = False
                        msgvar = 1

                    End If


                End If
            Else
                ' Without WebView2 the same structure repeats. URLs default to Google and no
                ' YouTube normalization is applied in this branch.
                If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then
                    Try
                        ' The scan still branches on each child's own webviewinstalled field,
                        ' since a child may report differently from this form.
                        Dim ChildArray() As Form = Me.MdiChildren
                        Dim ChildForm As frmblank
                        For Each ChildForm In ChildArray
                            If ChildForm.webviewinstalled = True Then
                                If Me.MdiChildren.Count > 0 Then
                                    ' Reuse requires the same focus, loading, visibility and
                                    ' tab-control conditions as in the WebView2 branch above, and
                                    ' ends the method on the first match.
                                    If ChildForm.Panel1.Focused AndAlso Not ChildForm.wb2c.CoreWebView2.Source.ToString.Contains("file:///") AndAlso ChildForm.loading = 7 AndAlso ChildForm.wb2c.Visible = False AndAlso ChildForm.Tabcontrol1.Visible = False Then
                                        ChildForm.Tabcontrol1.Visible = True
                                        ChildForm.tempvar = 1
                                        ChildForm.shiftbrowser()
                                        Exit Sub
                                    End If
                                End If
                                If Me.MdiChildren.Count > 0 Then
                                    If ChildForm.Panel1.Focused AndAlso ChildForm.wb2c.CoreWebView2.Source.ToString.Contains("file:///") AndAlso ChildForm.loading = 7 AndAlso ChildForm.wb2c.Visible = False AndAlso ChildForm.Tabcontrol1.Visible = False Then
                                        ChildForm.Tabcontrol1.Visible = True
                                        ChildForm.tempvar = 1
                                        ChildForm.shiftbrowser()
                                        Exit Sub
                                    End If
                                End If
                            Else
                                ' The webbrowser1control path reads Url instead of
                                ' CoreWebView2.Source but otherwise matches the test above.
                                If Me.MdiChildren.Count > 0 Then
                                    If ChildForm.Panel1.Focused AndAlso Not ChildForm.webbrowser1control.Url.ToString.Contains("file:///") AndAlso ChildForm.loading = 7 AndAlso ChildForm.webbrowser1control.Visible = False AndAlso ChildForm.Tabcontrol1.Visible = False Then
                                        ChildForm.Tabcontrol1.Visible = True
                                        ChildForm.tempvar = 1
                                        ChildForm.shiftbrowser()
                                        Exit Sub
                                    End If
                                End If
                                If Me.MdiChildren.Count > 0 Then
                                    If ChildForm.Panel1.Focused AndAlso ChildForm.webbrowser1control.Url.ToString.Contains("file:///") AndAlso ChildForm.loading = 7 AndAlso ChildForm.webbrowser1control.Visible = False AndAlso ChildForm.Tabcontrol1.Visible = False Then
                                        ChildForm.Tabcontrol1.Visible = True
                                        ChildForm.tempvar = 1
                                        ChildForm.shiftbrowser()
                                        Exit Sub
                                    End If
                                End If
                            End If
                        Next
                    Catch
                    End Try


                    ' When list data exists, the window receives pictureFolder and a copied list;
                    ' otherwise neither is set.
                    If pictureFileList.Count <> 0 Then
                        Dim response As Integer = MsgBox("Would you like to set a temporary Home page?", MsgBoxStyle.YesNoCancel, " ")

                        Dim incomingtext As String = ""
                        If response = vbYes Then
                            ' The prompt here is prefilled with the Google address, and a No
                            ' answer also yields Google, so both choices default to the same page.
                            incomingtext = InputBox("Please enter a valid web/local URL address.This URL will also be used as the Home page.", " ", "https://www.google.com/")

                        ElseIf response = vbNo Then
                            incomingtext = "https://www.google.com/"
                        Else
                            incomingtext = ""
                            Exit Sub
                        End If
                        ' All children return to the normal window state before creation, with
                        ' errors ignored.
                        Try
                            Dim ChildArray() As Form = Me.MdiChildren
                            Dim ChildForm As frmblank
                            For Each ChildForm In ChildArray
                                ChildForm.WindowState = FormWindowState.Normal
                            Next
                        Catch
                        End Try

                        If incomingtext <> "" Then
                            If incomingtext <> "about:blank" Then
                                ' The entered URL goes into both tempurl and permurl unchanged,
                                ' with no YouTube rewriting.
                                Dim searchdlg As New frmblank(7)
                                mdicount += 1
                                count += 1
                                searchdlg.MdiParent = Me
                                searchdlg.rd0 = rd0
                                searchdlg.loading = 7
                                searchdlg.pt1029384756 = pt1029384756
                                searchdlg.pictureFolder = pictureFolder
                                searchdlg.pictureFileList = pictureFileList.ToList
                                searchdlg.windowcount = count
                                searchdlg.tempurl = incomingtext.ToString
                                searchdlg.permurl = incomingtext.ToString
                                If cv = 1 Then
                                    searchdlg.ColorBackground()
                                Else
                                    searchdlg.BlackBackground()
                                End If
                                ' Orders the child's copy of the list before it is shown.
                                searchdlg.pictureFileList.Sort()
                                searchdlg.Show()
                            End If
                        End If
                    Else
                        ' Empty-list version of the Google prompt; Cancel again exits without the
                        ' final menu click.
                        Dim response As Integer = MsgBox("Would you like to set a temporary Home page?", MsgBoxStyle.YesNoCancel, " ")

                        Dim incomingtext As String = ""
                        If response = vbYes Then
                            incomingtext = InputBox("Please enter a valid web/local URL address.This URL will also be used as the Home page.", " ", "https://www.google.com/")

                        ElseIf response = vbNo Then
                            incomingtext = "https://www.google.com/"
                        Else
                            incomingtext = ""
                            Exit Sub
                        End If
                        Try
                            Dim ChildArray() As Form = Me.MdiChildren
                            Dim ChildForm As frmblank
                            For Each ChildForm In ChildArray
                                ChildForm.WindowState = FormWindowState.Normal
                            Next
                        Catch
                        End Try

                        If incomingtext <> "" Then
                            If incomingtext <> "about:blank" Then
                                ' Created without pictureFolder or list data, so the Sort works on
                                ' the child's own list.
                                Dim searchdlg As New frmblank(7)
                                mdicount += 1
                                count += 1
                                searchdlg.MdiParent = Me
                                searchdlg.rd0 = rd0
                                searchdlg.loading = 7
                                searchdlg.pt1029384756 = pt1029384756
                                searchdlg.windowcount = count
                                searchdlg.tempurl = incomingtext.ToString
                                searchdlg.permurl = incomingtext.ToString
                                If cv = 1 Then
                                    searchdlg.ColorBackground()
                                Else
                                    searchdlg.BlackBackground()
                                End If
                                searchdlg.pictureFileList.Sort()
                                searchdlg.Show()
                            End If
                        End If
                    End If
                    ' Also runs when an empty or about:blank answer skipped window creation.
                    ToolStripMenuItem5a.PerformClick()
                Else


                    ' The five-child limit applies here too: a new window opens only while fewer
                    ' than six children exist.
                    If Me.MdiChildren.Count < 6 Then
                        Try
                            Dim ChildArray() As Form = Me.MdiChildren
                            Dim ChildForm As frmblank
                            For Each ChildForm In ChildArray
                                If ChildForm.webviewinstalled = True Then
                                    If Me.MdiChildren.Count > 0 Then
                                        ' Same loose reuse rule as the WebView2 branch: a focused
                                        ' child with loading equal to 7 and a hidden browser
                                        ' control is taken over without touching Tabcontrol1.
                                        If ChildForm.Panel1.Focused AndAlso ChildForm.loading = 7 AndAlso ChildForm.wb2c.Visible = False Then
                                            ChildForm.tempvar = 1
                                            ChildForm.shiftbrowser()
                                            Exit Sub
                                        End If
                                    End If
                                Else
                                    If Me.MdiChildren.Count > 0 Then
                                        If ChildForm.Panel1.Focused AndAlso ChildForm.loading = 7 AndAlso ChildForm.webbrowser1control.Visible = False Then
                                            ChildForm.tempvar = 1
                                            ChildForm.shiftbrowser()
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            Next
                        Catch
                        End Try
                        ' No prompt; the start page is fixed at the Google address in both
                        ' sub-branches.
                        If pictureFileList.Count <> 0 Then
                            Try
                                Dim ChildArray() As Form = Me.MdiChildren
                                Dim ChildForm As frmblank
                                For Each ChildForm In ChildArray
                                    ChildForm.WindowState = FormWindowState.Normal
                                Next
                            Catch
                            End Try
                            Dim incomingtext As String = ""
                            ' Both sub-branches pass this address unchanged, so the child gets the
                            ' full https form.
                            incomingtext = "https://www.google.com/"


                            If incomingtext <> "" Then
                                Dim searchdlg As New frmblank(7)
                                mdicount += 1
                                count += 1
                                searchdlg.MdiParent = Me
                                searchdlg.rd0 = rd0
                                searchdlg.loading = 7
                                searchdlg.pt1029384756 = pt1029384756
                                searchdlg.pictureFolder = pictureFolder
                                ' The list copy means sorting below leaves this form's list order
                                ' intact.
                                searchdlg.pictureFileList = pictureFileList.ToList
                                searchdlg.windowcount = count
                                searchdlg.tempurl = incomingtext.ToString
                                searchdlg.permurl = incomingtext.ToString
                                If cv = 1 Then
                                    searchdlg.ColorBackground()
                                Else
                                    searchdlg.BlackBackground()
                                End If
                                searchdlg.pictureFileList.Sort()
                                searchdlg.Show()
                            End If
                        Else
                            Try
                                Dim ChildArray() As Form = Me.MdiChildren
                                Dim ChildForm As frmblank
                                For Each ChildForm In ChildArray
                                    ChildForm.WindowState = FormWindowState.Normal
                                Next
                            Catch
                            End Try

                            Dim incomingtext As String = ""
                            incomingtext = "https://www.google.com/"


                            If incomingtext <> "" Then
                                ' Window built without list data; only the shared fields,
                                ' windowcount and the two URL fields are set.
                                Dim searchdlg As New frmblank(7)
                                mdicount += 1
                                count += 1
                                searchdlg.MdiParent = Me
                                searchdlg.rd0 = rd0
                                searchdlg.loading = 7
                                searchdlg.pt1029384756 = pt1029384756
                                searchdlg.windowcount = count
                                searchdlg.tempurl = incomingtext.ToString
                                searchdlg.permurl = incomingtext.ToString
                                If cv = 1 Then
                                    searchdlg.ColorBackground()
                                Else
                                    searchdlg.BlackBackground()
                                End If
                                searchdlg.pictureFileList.Sort()
                                searchdlg.Show()
                            End If


                        End If
                        ' Clicked after creation when the five-child limit allowed it.
                        ToolStripMenuItem5a.PerformClick()
                    Else
                        ' When six or more children are open, reregisterprompt is shown, the two
                        ' menu items are disabled and msgvar is set to 1 instead of opening a
                        ' window.
                        reregisterprompt()
                        AddNewAToolStripMenuItem.Enabled = False
                        msgvar = 1
                        openfolderexplorerToolStripMenuItem3.Enabled = False
                        msgvar = 1

                    End If


                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Opens a new child carrying value as selection0 instead of a URL. The child is created only
    ''' when pictureFileList has entries. The same five-part test decides whether the five-child
    ''' limit applies. Unlike openbrowser, the restore loop has no Try of its own, so an exception
    ''' there or later ends the whole method through the outer empty Catch, skipping both creation
    ''' and the menu click.
    ''' </summary>
    Public Sub addselecteditem(ByVal value As Integer)
        Try
            If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then
                Dim ChildArray() As Form = Me.MdiChildren
                Dim ChildForm As frmblank
                For Each ChildForm In ChildArray
                    ' Existing children are restored to the normal state first. A child that
                    ' cannot be cast to frmblank ends the method here.
                    ChildForm.WindowState = FormWindowState.Normal
                Next
                ' With an empty list nothing is created, yet the menu click below still runs.
                If pictureFileList.Count <> 0 Then
                    ' frmblank(0) is used and loading is not set. The child gets the selected
                    ' index in selection0 and no tempurl or permurl.
                    Dim searchdlg As New frmblank(0)
                    mdicount += 1
                    ' As in openbrowser, count is raised first, so windowcount equals the new
                    ' count value.
                    count += 1
                    searchdlg.MdiParent = Me
                    searchdlg.rd0 = rd0
                    searchdlg.pt1029384756 = pt1029384756
                    searchdlg.pictureFolder = pictureFolder
                    ' The child gets its own copy of the list; sorting it does not reorder this
                    ' form's list, so value is applied to the child's sorted copy.
                    searchdlg.pictureFileList = pictureFileList.ToList
                    searchdlg.selection0 = value
                    searchdlg.windowcount = count
                    If cv = 1 Then
                        searchdlg.ColorBackground()
                    Else
                        searchdlg.BlackBackground()
                    End If
                    searchdlg.pictureFileList.Sort()
                    searchdlg.Show()
                End If

                ToolStripMenuItem5a.PerformClick()
            Else

                ' Without the five-part test, a new child is allowed only while fewer than six are
                ' open.
                If Me.MdiChildren.Count < 6 Then
                    Dim ChildArray() As Form = Me.MdiChildren
                    Dim ChildForm As frmblank
                    For Each ChildForm In ChildArray
                        ChildForm.WindowState = FormWindowState.Normal
                    Next
                    ' List entries are required here too; otherwise only the menu click runs.
                    If pictureFileList.Count <> 0 Then
                        Dim searchdlg As New frmblank(0)
                        mdicount += 1
                        count += 1
                        searchdlg.MdiParent = Me
                        searchdlg.rd0 = rd0
                        searchdlg.pt1029384756 = pt1029384756
                        searchdlg.pictureFolder = pictureFolder
                        searchdlg.pictureFileList = pictureFileList.ToList
                        ' The same value is handed over as selection0, against the child's own
                        ' sorted copy of the list.
                        searchdlg.selection0 = value
                        searchdlg.windowcount = count
                        If cv = 1 Then
                            searchdlg.ColorBackground()
                        Else
                            searchdlg.BlackBackground()
                        End If
                        searchdlg.pictureFileList.Sort()
                        searchdlg.Show()
                    End If

                    ToolStripMenuItem5a.PerformClick()
                Else
                    ' At six or more children, reregisterprompt runs and the same two menu items
                    ' are disabled with msgvar set to 1.
                    reregisterprompt()
                    AddNewAToolStripMenuItem.Enabled = False
                    msgvar = 1
                    openfolderexplorerToolStripMenuItem3.Enabled = False
                    msgvar = 1

                End If

            End If
        Catch
        End Try

    End Sub

End Class
