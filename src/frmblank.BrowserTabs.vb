' Opens, tracks and closes the browser form's tabs. Each tab is a CustomTabPage whose first
' control is a WebView2 when webviewinstalled is True, a CustomWebBrowser when it is False, or,
' for PDF files, a Gnostice DocumentViewer followed by a hidden CustomWebBrowser. After a tab is
' added and selected, setvariables copies the selected tab's controls into the form fields wb2c,
' AxAcroPDF1 and webbrowser1control. removetab compares the closing tab's first control against
' those same fields to pick what to dispose, so setvariables has to run after every change of
' selection. newtabpagelink and newtabpage normalize the address the same way before building the
' tab.
Imports System.Threading.Thread
Imports System.Data.OleDb
Imports System.IO.Directory
Imports System.IO
Imports System.CodeDom.Compiler
Imports Microsoft.Win32
Imports Gnostice.PDFOne
Imports Gnostice.Core.Viewer
Imports System.Net.Mail
Imports WMPLib

Partial Public Class frmblank
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Opens a new tab for the address in source and selects it. The tab is built only when the
    ''' form field linkvar contains "http"; source itself is not tested for that. Any exception,
    ''' such as New Uri rejecting the normalized text, ends the method silently, and because the
    ''' page is added near the end of each branch, no half-built tab is left in Tabcontrol1.
    ''' </summary>
    Private Sub newtabpagelink(ByVal source As String)
        Try

            If webviewinstalled = True Then
                If linkvar.Contains("http") = True Then
                    Dim myTabPage As New CustomTabPage
                    Dim wb2c3 As New Microsoft.Web.WebView2.WinForms.WebView2
                    AddHandler wb2c3.NavigationStarting, AddressOf setsettings
                    AddHandler wb2c3.NavigationCompleted, AddressOf setsettings
                    AddHandler wb2c3.MouseDown, AddressOf webview_MouseDown
                    AddHandler wb2c3.LostFocus, AddressOf focuspanel
                    AddHandler wb2c3.Enter, AddressOf focuspanel
                    AddHandler wb2c3.Leave, AddressOf focuspanel
                    If source.Contains("http://") = False AndAlso source.Contains("https://") = False AndAlso source.IndexOf(":") <> 4 AndAlso source.IndexOf(":") <> 1 Then
                        source = "https://" & source
                    Else
                        If source.Contains("http://") = False AndAlso source.Contains("https://") = False AndAlso (source.IndexOf(":") = 4 OrElse source.IndexOf(":") = 1) Then
                            source = source.Replace("file:///", "")
                            source = source.Replace("https://", "")
                            source = source.Replace("%20", " ")
                        Else
                            If source.Contains("youtube") = True Then
                                If source.Contains("www.") = True Then
                                    source = source.Replace("www.", "")
                                End If
                            End If
                        End If
                    End If
                    If webviewinstalled = True Then
                        ' Every WebView2 tab gets the same user data folder under the roaming
                        ' AppData folder, so all tabs share one browser profile.
                        ' CreationProperties is only read when the control creates its
                        ' CoreWebView2, which setting Source starts, so it is assigned before
                        ' Source.
                        Dim appDataPath1 As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Branotix Web Browser" 'personal folder
                        wb2c3.CreationProperties = New Microsoft.Web.WebView2.WinForms.CoreWebView2CreationProperties() With {.UserDataFolder = appDataPath1}
                    End If
                    wb2c3.Visible = True
                    wb2c3.Dock = DockStyle.Fill
                    wb2c3.Source = New Uri(source)
                    myTabPage.Controls.Add(wb2c3)
                    myTabPage.ContextMenuStrip = ContextMenuStrip3
                    myTabPage.Text = ""

                    AddHandler myTabPage.MouseEnter, AddressOf setvariables
                    AddHandler myTabPage.GotFocus, AddressOf focuspanel

                    ' The new page is always appended, so Count - 1 is its index and it becomes
                    ' the selected tab before setvariables caches its control.
                    Tabcontrol1.TabPages.Add(myTabPage)
                    Tabcontrol1.SelectedTab = Tabcontrol1.TabPages(Tabcontrol1.TabPages.Count - 1)

                    setvariables()
                End If
            Else
                ' Fallback for machines without WebView2: the tab hosts a CustomWebBrowser with
                ' its own context menu replaced by ContextMenuStrip3 and script error dialogs
                ' suppressed.
                If linkvar.Contains("http") = True Then
                    Dim myTabPage As New CustomTabPage
                    Dim webbrowser1control1 As New CustomWebBrowser
                    webbrowser1control1.Dock = DockStyle.Fill
                    webbrowser1control1.ContextMenuStrip = ContextMenuStrip3
                    webbrowser1control1.IsWebBrowserContextMenuEnabled = False
                    webbrowser1control1.ScrollBarsEnabled = True
                    webbrowser1control1.ScriptErrorsSuppressed = True
                    myTabPage.Controls.Add(webbrowser1control1)
                    myTabPage.ContextMenuStrip = ContextMenuStrip3
                    myTabPage.Text = ""

                    AddHandler myTabPage.MouseEnter, AddressOf setvariables
                    AddHandler myTabPage.GotFocus, AddressOf focuspanel

                    Tabcontrol1.TabPages.Add(myTabPage)
                    Tabcontrol1.SelectedTab = Tabcontrol1.TabPages(Tabcontrol1.TabPages.Count - 1)

                    setvariables()


                    ' YouTube watch pages go to loadytplugin instead of being navigated; every
                    ' other address, including other YouTube pages, loads directly. This branch
                    ' applies no address normalization.
                    If source.Contains("youtube") = True Then
                        If source.Contains("watch") = True Then
                            loadytplugin(source)
                        Else
                            webbrowser1control1.Navigate(source)
                        End If

                    Else
                        webbrowser1control1.Navigate(source)
                    End If


                    ' Two handlers are attached to GotFocus; both run on each focus, in the order
                    ' they were added.
                    AddHandler webbrowser1control1.GotFocus, AddressOf wbgotfocus
                    AddHandler webbrowser1control1.GotFocus, AddressOf ytsetvariables

                    AddHandler webbrowser1control1.DocumentCompleted, AddressOf wbgotfocus

                    AddHandler webbrowser1control1.Navigating, AddressOf checkytvid
                    AddHandler webbrowser1control1.LostFocus, AddressOf focuspanel


                    AddHandler webbrowser1control1.StatusTextChanged, AddressOf refreshstatus
                    AddHandler webbrowser1control1.NewWindow, AddressOf WebBrowser1_NewWindow

                    AddHandler webbrowser1control1.Enter, AddressOf focuspanel
                    AddHandler webbrowser1control1.Leave, AddressOf focuspanel

                    webbrowser1control1.Visible = True
                End If
            End If
        Catch


        End Try
    End Sub
    ''' <summary>
    ''' This runs on both NavigationStarting and NavigationCompleted, so it repeats for every
    ''' navigation. It works on the control that raised the event.
    ''' </summary>
    Private Sub setsettings(sender As Object, e As EventArgs)
        ' TryCast gives Nothing for a non-WebView2 sender, and CoreWebView2 is Nothing until the
        ' control has finished initializing; in both cases the exception is swallowed and only the
        ' focus step below runs.
        Try
            Dim wv As Microsoft.Web.WebView2.WinForms.WebView2 = TryCast(sender, Microsoft.Web.WebView2.WinForms.WebView2)
            ' Removing before adding keeps exactly one NewWindowRequested handler on the core,
            ' although this method runs twice per navigation.
            RemoveHandler wv.CoreWebView2.NewWindowRequested, AddressOf CoreWebView2_NewWindowRequested
            AddHandler wv.CoreWebView2.NewWindowRequested, AddressOf CoreWebView2_NewWindowRequested
            var8 = 0
            wv.CoreWebView2.Settings.AreDevToolsEnabled = False
        Catch
        End Try
        ' Separate Try so that a failure in the settings step above still returns focus to Panel1.
        Try
            If Panel1.Focused = False Then
                focuspanel()
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Stops WebView2 from opening its own pop-up window for every request: e.Handled is set to
    ''' True in every branch. The requested address is stored in newwindowuri or newwindowuri0
    ''' depending on the modifier keys held at that moment.
    ''' </summary>
    Private Sub CoreWebView2_NewWindowRequested(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2NewWindowRequestedEventArgs)
        ' Wider key handling applies only when all the listed frmmp4tube fields hold the tested
        ' values; otherwise only the no-modifier case stores an address.
        If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 AndAlso frmmp4tube.securityvar = 1 Then

            ' Ctrl alone stores to newwindowuri; Shift alone or no modifier stores to
            ' newwindowuri0; Ctrl and Shift together store nothing.
            If My.Computer.Keyboard.CtrlKeyDown = True AndAlso My.Computer.Keyboard.ShiftKeyDown = False Then
                e.Handled = True

                newwindowuri = e.Uri.ToString

            ElseIf My.Computer.Keyboard.ShiftKeyDown = True AndAlso My.Computer.Keyboard.CtrlKeyDown = False Then
                e.Handled = True
                newwindowuri0 = e.Uri.ToString
            ElseIf My.Computer.Keyboard.ShiftKeyDown = False AndAlso My.Computer.Keyboard.CtrlKeyDown = False Then
                e.Handled = True
                newwindowuri0 = e.Uri.ToString
            Else
                e.Handled = True
            End If


        Else
            ' Here only a click with neither Ctrl nor Shift records the address; with either key
            ' down the request is swallowed and nothing is stored.
            If My.Computer.Keyboard.CtrlKeyDown = False AndAlso My.Computer.Keyboard.ShiftKeyDown = False Then
                e.Handled = True

                newwindowuri0 = e.Uri.ToString
            Else
                e.Handled = True

            End If

        End If

    End Sub

    Private Sub webview_MouseDown(sender As Object, e As MouseEventArgs)
    End Sub
    ''' <summary>
    ''' Same as newtabpagelink, but the address comes from the form field tempurl and there is no
    ''' linkvar test, so a tab is always attempted. tempurl is rewritten in place, so the normalized
    ''' text remains in the field after the call.
    ''' </summary>
    Private Sub newtabpage()
        Try

            If webviewinstalled = True Then

                Dim myTabPage As New CustomTabPage
                Dim wb2c3 As New Microsoft.Web.WebView2.WinForms.WebView2
                AddHandler wb2c3.NavigationStarting, AddressOf setsettings
                AddHandler wb2c3.NavigationCompleted, AddressOf setsettings
                AddHandler wb2c3.MouseDown, AddressOf webview_MouseDown
                AddHandler wb2c3.LostFocus, AddressOf focuspanel
                AddHandler wb2c3.Enter, AddressOf focuspanel
                AddHandler wb2c3.Leave, AddressOf focuspanel

                If tempurl.Contains("http://") = False AndAlso tempurl.Contains("https://") = False AndAlso tempurl.IndexOf(":") <> 4 AndAlso tempurl.IndexOf(":") <> 1 Then
                    tempurl = "https://" & tempurl
                Else
                    If tempurl.Contains("http://") = False AndAlso tempurl.Contains("https://") = False AndAlso (tempurl.IndexOf(":") = 4 OrElse tempurl.IndexOf(":") = 1) Then
                        tempurl = tempurl.Replace("file:///", "")
                        tempurl = tempurl.Replace("https://", "")
                        tempurl = tempurl.Replace("%20", " ")
                    Else
                        If tempurl.Contains("youtube") = True Then
                            If tempurl.Contains("www.") = True Then
                                tempurl = tempurl.Replace("www.", "")
                            End If
                        End If
                    End If
                End If
                If webviewinstalled = True Then
                    Dim appDataPath1 As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Branotix Web Browser" 'personal folder
                    wb2c3.CreationProperties = New Microsoft.Web.WebView2.WinForms.CoreWebView2CreationProperties() With {.UserDataFolder = appDataPath1}

                End If
                wb2c3.Visible = True
                wb2c3.Dock = DockStyle.Fill
                wb2c3.Source = New Uri(tempurl)
                myTabPage.Controls.Add(wb2c3)
                myTabPage.ContextMenuStrip = ContextMenuStrip3
                myTabPage.Text = ""

                AddHandler myTabPage.MouseEnter, AddressOf setvariables
                AddHandler myTabPage.GotFocus, AddressOf focuspanel

                Tabcontrol1.TabPages.Add(myTabPage)
                Tabcontrol1.SelectedTab = Tabcontrol1.TabPages(Tabcontrol1.TabPages.Count - 1)

                setvariables()
            Else


                Dim myTabPage As New CustomTabPage
                Dim webbrowser1control1 As New CustomWebBrowser
                webbrowser1control1.Dock = DockStyle.Fill
                webbrowser1control1.ContextMenuStrip = ContextMenuStrip3
                webbrowser1control1.IsWebBrowserContextMenuEnabled = False
                webbrowser1control1.ScrollBarsEnabled = True
                webbrowser1control1.ScriptErrorsSuppressed = True
                myTabPage.Controls.Add(webbrowser1control1)
                myTabPage.ContextMenuStrip = ContextMenuStrip3
                myTabPage.Text = ""

                AddHandler myTabPage.MouseEnter, AddressOf setvariables
                AddHandler myTabPage.GotFocus, AddressOf focuspanel


                Tabcontrol1.TabPages.Add(myTabPage)
                Tabcontrol1.SelectedTab = Tabcontrol1.TabPages(Tabcontrol1.TabPages.Count - 1)

                setvariables()

                ' Without WebView2 the address is navigated as given, with no normalization;
                ' YouTube watch pages go to loadytplugin.
                If tempurl.Contains("youtube") = True Then
                    If tempurl.Contains("watch") = True Then
                        loadytplugin(tempurl)
                    Else
                        webbrowser1control1.Navigate(tempurl)
                    End If

                Else
                    webbrowser1control1.Navigate(tempurl)
                End If


                AddHandler webbrowser1control1.GotFocus, AddressOf wbgotfocus
                AddHandler webbrowser1control1.GotFocus, AddressOf ytsetvariables

                AddHandler webbrowser1control1.DocumentCompleted, AddressOf wbgotfocus

                AddHandler webbrowser1control1.Navigating, AddressOf checkytvid
                AddHandler webbrowser1control1.LostFocus, AddressOf focuspanel


                AddHandler webbrowser1control1.StatusTextChanged, AddressOf refreshstatus
                AddHandler webbrowser1control1.NewWindow, AddressOf WebBrowser1_NewWindow

                AddHandler webbrowser1control1.Enter, AddressOf focuspanel
                AddHandler webbrowser1control1.Leave, AddressOf focuspanel

                webbrowser1control1.Visible = True

            End If
        Catch


        End Try


    End Sub

    ''' <summary>
    ''' Opens a PDF tab for the file named in the form field pdffile, whose text also becomes the
    ''' tab's title.
    ''' </summary>
    Private Sub newtabpage2(ByVal source As String)

        Try

            Dim myTabPage As New CustomTabPage
            Dim webbrowser1control1 As New CustomWebBrowser
            ' This hidden browser is added after the viewer, so on PDF tabs Controls(0) is the
            ' DocumentViewer and Controls(1) the CustomWebBrowser; setvariables reads them by
            ' exactly those positions.
            webbrowser1control1.Visible = False
            Dim PDFControl As New Gnostice.Controls.WinForms.DocumentViewer()
            PDFControl.ContextMenuStrip = ContextMenuStrip4
            PDFControl.NavigationPane.Visibility = Visibility.Visible
            PDFControl.Dock = System.Windows.Forms.DockStyle.Fill
            PDFControl.Location = New System.Drawing.Point(0, 0)
            PDFControl.Size = New System.Drawing.Size(Me.Width, Me.Height)
            AddHandler PDFControl.MouseClick, AddressOf tcmc

            AddHandler PDFControl.MouseClick, AddressOf pdfmaximize




            AddHandler PDFControl.MouseMove, AddressOf enableMove
            AddHandler PDFControl.GotFocus, AddressOf focuspanel
            AddHandler PDFControl.Enter, AddressOf setvariables
            AddHandler PDFControl.Leave, AddressOf focuspanel
            AddHandler PDFControl.PreviewKeyDown, AddressOf Panel1_PreviewKeyDown

            myTabPage.Controls.Add(PDFControl)
            myTabPage.Controls.Add(webbrowser1control1)
            myTabPage.ContextMenuStrip = ContextMenuStrip4
            myTabPage.Text = pdffile.ToString


            ' The document is loaded before the tab is added, so a load failure lands in the Catch
            ' and no tab appears.
            PDFControl.LoadDocument(pdffile.ToString, "")

            PDFControl.Visible = True


            AddHandler myTabPage.MouseEnter, AddressOf setvariables
            AddHandler myTabPage.GotFocus, AddressOf focuspanel


            Tabcontrol1.TabPages.Add(myTabPage)
            Tabcontrol1.SelectedTab = Tabcontrol1.TabPages(Tabcontrol1.TabPages.Count - 1)

            setvariables()
        Catch


        End Try


    End Sub

    ''' <summary>
    ''' Returns True when the selected tab's first control is a DocumentViewer and False otherwise.
    ''' The function has no declared type, so if the lookup throws (for example with no selected
    ''' tab) it leaves through the Catch and returns Nothing.
    ''' </summary>
    Private Function axacropdfcheck()
        Try
            If TypeOf Tabcontrol1.SelectedTab.Controls(0) Is Gnostice.Controls.WinForms.DocumentViewer Then
                axacropdfcheck = True
                Exit Function
            Else
                axacropdfcheck = False
                Exit Function
            End If
        Catch
        End Try
    End Function


    ''' <summary>
    ''' Points the form's cached fields at the selected tab's controls, updates the title bar and
    ''' gives focus back to Panel1. On PDF tabs it sets AxAcroPDF1 and webbrowser1control but leaves
    ''' wb2c on the previous WebView2.
    ''' </summary>
    Private Sub setvariables()

        If webviewinstalled = True Then
            ' Disables the previously cached WebView2 so that only the selected tab's WebView2 is
            ' left enabled once the branch below reassigns wb2c.
            wb2c.Enabled = False
            Try

                If TypeOf Tabcontrol1.SelectedTab.Controls(0) Is Microsoft.Web.WebView2.WinForms.WebView2 Then
                    wb2c = TryCast(Tabcontrol1.SelectedTab.Controls(0), Microsoft.Web.WebView2.WinForms.WebView2)
                    wb2c.Enabled = True
                ElseIf TypeOf Tabcontrol1.SelectedTab.Controls(0) Is Gnostice.Controls.WinForms.DocumentViewer Then
                    ' PDF tabs rely on the control order set in newtabpage2: Controls(0) is the
                    ' viewer and Controls(1) the hidden CustomWebBrowser.
                    AxAcroPDF1 = TryCast(Tabcontrol1.SelectedTab.Controls(0), Gnostice.Controls.WinForms.DocumentViewer)
                    webbrowser1control = TryCast(Tabcontrol1.SelectedTab.Controls(1), CustomWebBrowser)
                    wb2c.Enabled = True
                End If


            Catch

            End Try
        Else

            Try

                If TypeOf Tabcontrol1.SelectedTab.Controls(0) Is CustomWebBrowser Then
                    webbrowser1control = TryCast(Tabcontrol1.SelectedTab.Controls(0), CustomWebBrowser)
                ElseIf TypeOf Tabcontrol1.SelectedTab.Controls(0) Is Gnostice.Controls.WinForms.DocumentViewer Then
                    AxAcroPDF1 = TryCast(Tabcontrol1.SelectedTab.Controls(0), Gnostice.Controls.WinForms.DocumentViewer)
                    webbrowser1control = TryCast(Tabcontrol1.SelectedTab.Controls(1), CustomWebBrowser)
                End If


            Catch

            End Try
        End If


        ' Title text comes from the tab's Text, which is empty for web tabs and the file name for
        ' PDF tabs, e.g. "[C:\a.pdf - Status: Done]". This line is outside the Try blocks, so an
        ' exception here reaches the caller.
        Me.Text = "[" & Tabcontrol1.SelectedTab.Text.ToString & " - Status: Done]"
        focuspanel()

    End Sub


    ''' <summary>
    ''' Closes the selected tab and selects a neighbour. If only one page remains, or the selected
    ''' page's TabIndex is 0, the form closes with closevar = 1 instead. The WebView2 and legacy
    ''' branches run the same steps.
    ''' </summary>
    Private Sub removetab()
        Try
            If webviewinstalled = True Then

                If Tabcontrol1.TabPages.Count > 1 Then

                    If Tabcontrol1.SelectedTab.TabIndex = 0 Then
                        closevar = 1
                        Me.Close()
                    Else
                        Dim selind As Integer
                        Try
                            ' A control is disposed here when the matching cached field refers to
                            ' it; the page and its remaining controls are disposed after removal.
                            If webviewinstalled = True AndAlso wb2c Is TryCast(Tabcontrol1.SelectedTab.Controls(0), Microsoft.Web.WebView2.WinForms.WebView2) Then
                                wb2c.Dispose()
                            ElseIf webviewinstalled = False AndAlso webbrowser1control Is TryCast(Tabcontrol1.SelectedTab.Controls(0), CustomWebBrowser) Then
                                webbrowser1control.Dispose()
                            ElseIf AxAcroPDF1 Is TryCast(Tabcontrol1.SelectedTab.Controls(0), Gnostice.Controls.WinForms.DocumentViewer) Then
                                AxAcroPDF1.Dispose()
                            End If
                        Catch
                        End Try
                        Dim closingpage As TabPage = Tabcontrol1.SelectedTab
                        selind = Tabcontrol1.SelectedIndex
                        Tabcontrol1.TabPages.Remove(closingpage)
                        ' Disposing the removed page also disposes any controls still on it.
                        closingpage.Dispose()

                        ' Wraps to the end: when the closed page was at index 0, for example with
                        ' 4 pages, 3 remain, selind becomes 3 and TabPages(2), the last one, is
                        ' selected.
                        If selind - 1 = -1 Then
                            selind = Tabcontrol1.TabCount
                        End If
                        ' The page at position selind - 1 is selected; for example, position 3
                        ' selects TabPages(2) after the removal.
                        Tabcontrol1.SelectedTab = Tabcontrol1.TabPages(selind - 1)
                        setvariables()

                    End If
                Else
                    closevar = 1
                    Me.Close()
                End If

            Else
                ' Legacy-browser version of the branch above, with the same close and reselection
                ' rules.
                If Tabcontrol1.TabPages.Count > 1 Then

                    If Tabcontrol1.SelectedTab.TabIndex = 0 Then
                        closevar = 1
                        Me.Close()
                    Else
                        Dim selind As Integer
                        Try
                            If webviewinstalled = True AndAlso wb2c Is TryCast(Tabcontrol1.SelectedTab.Controls(0), Microsoft.Web.WebView2.WinForms.WebView2) Then
                                wb2c.Dispose()
                            ElseIf webviewinstalled = False AndAlso webbrowser1control Is TryCast(Tabcontrol1.SelectedTab.Controls(0), CustomWebBrowser) Then
                                webbrowser1control.Dispose()
                            ElseIf AxAcroPDF1 Is TryCast(Tabcontrol1.SelectedTab.Controls(0), Gnostice.Controls.WinForms.DocumentViewer) Then
                                AxAcroPDF1.Dispose()
                            End If
                        Catch
                        End Try
                        Dim closingpage As TabPage = Tabcontrol1.SelectedTab
                        selind = Tabcontrol1.SelectedIndex
                        Tabcontrol1.TabPages.Remove(closingpage)
                        closingpage.Dispose()

                        If selind - 1 = -1 Then
                            selind = Tabcontrol1.TabCount
                        End If
                        ' Same reselection rule: the page just before the closed one, or the last
                        ' page when the first one closed.
                        Tabcontrol1.SelectedTab = Tabcontrol1.TabPages(selind - 1)
                        setvariables()

                    End If
                Else
                    closevar = 1
                    Me.Close()
                End If
            End If

        Catch

        End Try

    End Sub





    ''' <summary>
    ''' Re-enables Panel1 and sends focus back to it, for use after something has disabled the
    ''' panel.
    ''' </summary>
    Private Sub panelrevive()
        Panel1.Enabled = True
        focuspanel()
    End Sub

End Class
