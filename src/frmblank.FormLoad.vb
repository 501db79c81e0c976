' Sets the form up as one of several viewers picked by the shared value of loading: a media player
' for a file, a sorted list or a playlist (0–3, 6, 8), a picture thumbnail grid (4), a disc-file
' player (5) or a tabbed web browser (7), while any other value closes it. It first builds the
' bookmarks tool strip, wiring each button to a handler elsewhere in the class, then hides every
' control and rebuilds the z-order before the mode branch runs. Each branch reads state set before
' the form loads, such as pictureFileList, selection0, filelocation3, permurl, hlssource and
' webviewinstalled, and hands off to loadsettings, loadvideo, loadplaylistfile, LoadGridStructure
' or newtabpage. It ends by recording the list count, setting var1 and setbordervar, and showing
' and activating the form. The whole body sits in a Try with an empty Catch, so an exception at
' any step silently skips every step after it.
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports WMPLib
Imports System.Security.Permissions
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO
Imports System.ComponentModel
Imports Microsoft.Web.WebView2
Imports Microsoft.Web.WebView2.Core
Imports System.Runtime.InteropServices.ComTypes
Imports Gnostice.Controls.WinForms
Imports Gnostice.Core.Viewer

Partial Public Class frmblank
    Inherits System.Windows.Forms.Form
    'Methods/procedures
    Private Sub frmblank_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            frmmp4tube.zoomaspectratio()
            Me.TabStop = False
            webbrowser1control.Visible = False
            wb2c.Visible = False
            AxAcroPDF1.Visible = False
            ' Adding the tab control to Me.Controls puts it in the collection that the hiding loop
            ' below walks, and lets the browser mode dock it to Fill the form.
            Me.Controls.Add(Tabcontrol1)
            Tabcontrol1.Visible = False
            NewGrid.Visible = False
            ' tcmc is shared by the panel, the tab control, the strip and the PDF control, so a
            ' click on any of them goes through the same handler.
            AddHandler Panel1.MouseClick, AddressOf tcmc
            AddHandler Tabcontrol1.MouseClick, AddressOf tcmc
            AddHandler Tabcontrol1.MouseMove, AddressOf tabcontrolmousemove
            AddHandler Tabcontrol1.SelectedIndexChanged, AddressOf setvariables
            AddHandler bookmarks.MouseClick, AddressOf tcmc
            AddHandler bookmarks.MouseEnter, AddressOf panelrevive
            ' focuspanel is attached to MouseMove on the strip and on nearly every strip button,
            ' so moving over the strip keeps calling it.
            AddHandler bookmarks.MouseMove, AddressOf focuspanel
            AddHandler bookmarks.GotFocus, AddressOf focuspanel
            AddHandler bookmarks.DoubleClick, AddressOf fullscreen
            bookmarks.Visible = False
            bookmarks.Dock = DockStyle.Top
            bookmarks.GripStyle = ToolStripGripStyle.Hidden
            ' ContextMenuStrip3 is shared with the tab control and the browser in the browser
            ' mode, so all three open the same menu.
            bookmarks.ContextMenuStrip = ContextMenuStrip3
            maximierestorebutton.Text = "▲"
            maximierestorebutton.TextAlign = ContentAlignment.MiddleCenter
            maximierestorebutton.ToolTipText = "Maximize/Restore Browser"
            AddHandler maximierestorebutton.MouseMove, AddressOf focuspanel
            AddHandler maximierestorebutton.Click, AddressOf maximize
            ' Items without a set alignment are laid out left to right in the order they are
            ' added, so the order of these Add calls is the order the buttons appear on the strip.
            Me.bookmarks.Items.Add(maximierestorebutton)
            hidebutton.Text = "▼"
            hidebutton.TextAlign = ContentAlignment.MiddleCenter
            hidebutton.ToolTipText = "Hide Browser"
            AddHandler hidebutton.MouseMove, AddressOf focuspanel
            AddHandler hidebutton.Click, AddressOf hidebrowser
            Me.bookmarks.Items.Add(hidebutton)
            tabbutton.Text = "+"
            tabbutton.TextAlign = ContentAlignment.MiddleCenter
            tabbutton.Font = New Font("Arial", 10, FontStyle.Bold)
            tabbutton.ToolTipText = "Add New Tab"
            AddHandler tabbutton.MouseMove, AddressOf focuspanel
            AddHandler tabbutton.Click, AddressOf newtabpage
            Me.bookmarks.Items.Add(tabbutton)
            closetabbutton.Text = "x"
            closetabbutton.TextAlign = ContentAlignment.TopCenter
            closetabbutton.Font = New Font("Arial", 10, FontStyle.Bold)
            closetabbutton.ToolTipText = "Close Current Tab"
            AddHandler closetabbutton.MouseMove, AddressOf focuspanel
            AddHandler closetabbutton.Click, AddressOf removetab
            Me.bookmarks.Items.Add(closetabbutton)
            openbrowserbutton.Text = "▦"
            openbrowserbutton.Font = New Font("Arial", 11, FontStyle.Regular)
            openbrowserbutton.TextAlign = ContentAlignment.MiddleCenter
            openbrowserbutton.ToolTipText = "Open New Browser"
            AddHandler openbrowserbutton.MouseMove, AddressOf focuspanel
            ' Visual Basic's relaxed delegate conversion lets the parameterless PerformClick serve
            ' as a Click handler, so this button runs whatever the menu item's own Click handler
            ' does; the back, forward, stop and refresh buttons use the same pattern.
            AddHandler openbrowserbutton.Click, AddressOf OpenNewBrowserToolStripMenuItem.PerformClick
            Me.bookmarks.Items.Add(openbrowserbutton)
            homebutton.Text = "Home"
            homebutton.ToolTipText = "Navigate Home"
            AddHandler homebutton.MouseMove, AddressOf focuspanel
            AddHandler homebutton.Click, AddressOf gohome
            Me.bookmarks.Items.Add(homebutton)
            backbutton.Text = "Back"
            backbutton.ToolTipText = "Navigate Backward"
            AddHandler backbutton.MouseMove, AddressOf focuspanel
            AddHandler backbutton.Click, AddressOf GoBackToolStripMenuItem.PerformClick
            Me.bookmarks.Items.Add(backbutton)
            forwardbutton.Text = "Forward"
            forwardbutton.ToolTipText = "Navigate Forward"
            AddHandler forwardbutton.MouseMove, AddressOf focuspanel
            AddHandler forwardbutton.Click, AddressOf GoForwardToolStripMenuItem.PerformClick
            Me.bookmarks.Items.Add(forwardbutton)
            sstopbutton.Text = "Stop"
            sstopbutton.ToolTipText = "Stop Loading"
            AddHandler sstopbutton.MouseMove, AddressOf focuspanel
            AddHandler sstopbutton.Click, AddressOf StopToolStripMenuItem.PerformClick
            Me.bookmarks.Items.Add(sstopbutton)
            refreshbutton.Text = "Refresh"
            refreshbutton.ToolTipText = "Reload Document"
            AddHandler refreshbutton.MouseMove, AddressOf focuspanel
            AddHandler refreshbutton.Click, AddressOf RefreshToolStripMenuItem.PerformClick
            Me.bookmarks.Items.Add(refreshbutton)
            bmlabel0.Text = "Bookmarks"
            Me.bookmarks.Items.Add(bmlabel0)
            addbutton.Text = "+"
            addbutton.ToolTipText = "Add Bookmark"
            AddHandler addbutton.MouseMove, AddressOf focuspanel
            AddHandler addbutton.Click, AddressOf addbookmark
            Me.bookmarks.Items.Add(addbutton)
            minusbutton.Text = "-"
            minusbutton.ToolTipText = "Remove Bookmark"
            AddHandler minusbutton.MouseMove, AddressOf focuspanel
            AddHandler minusbutton.Click, AddressOf minusbookmark
            Me.bookmarks.Items.Add(minusbutton)
            ' Right-aligned items are laid out from the strip's right edge, so the PDF editor, PDF
            ' dropdown and upgrade items sit apart from the navigation buttons; this one starts
            ' disabled.
            openpdffile.Alignment = ToolStripItemAlignment.Right
            openpdffile.Enabled = False
            openpdffile.Text = "PDF Editor"
            openpdffile.ToolTipText = "Edit PDF Document"
            AddHandler openpdffile.MouseMove, AddressOf focuspanel
            AddHandler openpdffile.Click, AddressOf openpdffilesub
            Me.bookmarks.Items.Add(openpdffile)
            ' The dropdown gets no Click handler and starts hidden; its actions come only from the
            ' six sub-items wired below.
            AddHandler generatesub.MouseMove, AddressOf focuspanel
            generatesub.Visible = False
            generatesub.Alignment = ToolStripItemAlignment.Right
            generatesub.Text = "Edit PDF Document"
            generatesub.ToolTipText = "Edit PDF Document"
            AddHandler pdfblankpage.Click, AddressOf reloadnewfileblank
            pdfblankpage.Text = "New"
            pdfblankpage.ToolTipText = "Create Blank Document"
            AddHandler pdfentertext.Click, AddressOf reloadnewfilewithtext
            pdfentertext.Text = "Text"
            pdfentertext.ToolTipText = "Add Text Field"
            AddHandler pdfenterimage.Click, AddressOf reloadnewfilewithimage
            pdfenterimage.Text = "Image"
            pdfenterimage.ToolTipText = "Add Image Field"
            AddHandler pdfjoinfiles.Click, AddressOf joinpages
            pdfjoinfiles.Text = "Join"
            pdfjoinfiles.ToolTipText = "Join Document Pages"
            AddHandler pdfsplitfiles.Click, AddressOf splitpages
            pdfsplitfiles.Text = "Split"
            pdfsplitfiles.ToolTipText = "Split Document Pages"
            AddHandler pdfinsertheading.Click, AddressOf pdfinsertheadingsub
            pdfinsertheading.Text = "Header"
            pdfinsertheading.ToolTipText = "Insert Document Header"
            upgradeavailable.Alignment = ToolStripItemAlignment.Right
            ' Passes on version 6.2 or later, for example 6.1 fails because the major is 6 and the
            ' minor 1 is below 2, while 6.2 and 10.0 pass; on a passing system the upgrade button
            ' shows only while webviewinstalled is False.
            If Environment.OSVersion.Version.Major > 6 OrElse (Environment.OSVersion.Version.Major = 6 AndAlso Environment.OSVersion.Version.Minor >= 2) Then
                If webviewinstalled = False Then
                    upgradeavailable.Visible = True
                    upgradeavailable.Enabled = True
                Else
                    upgradeavailable.Visible = False
                    upgradeavailable.Enabled = False
                End If
            Else
                upgradeavailable.Visible = False
                upgradeavailable.Enabled = False
            End If
            upgradeavailable.Text = "Upgrade Web Browser"
            upgradeavailable.ToolTipText = "Web Browser Upgrade Available for Download"
            AddHandler upgradeavailable.MouseMove, AddressOf focuspanel
            AddHandler upgradeavailable.Click, AddressOf upgradeavailablesub
            ' The sub-items go into the dropdown before the dropdown is added to the strip, and
            ' both right-aligned items are added last.
            generatesub.DropDownItems.Add(pdfblankpage)
            generatesub.DropDownItems.Add(pdfentertext)
            generatesub.DropDownItems.Add(pdfenterimage)
            generatesub.DropDownItems.Add(pdfjoinfiles)
            generatesub.DropDownItems.Add(pdfsplitfiles)
            generatesub.DropDownItems.Add(pdfinsertheading)
            Me.bookmarks.Items.Add(generatesub)
            Me.bookmarks.Items.Add(upgradeavailable)
            ' Runs only after every fixed button is in the strip, so any items it adds to the
            ' strip follow them.
            loadbookmarks()
            Me.Controls.Add(bookmarks)
            ' These z-order moves are overridden by the hiding loop below, which brings each
            ' control forward again.
            Tabcontrol1.SendToBack()
            AxAcroPDF1.SendToBack()
            ' Hides the player's built-in controls, sets volume to the top of its 0–100 range,
            ' stretches video to the control and swaps the player's own menu for
            ' ContextMenuStrip1.
            AxWindowsMediaPlayer1.uiMode = "none"
            AxWindowsMediaPlayer1.settings.volume = 100
            AxWindowsMediaPlayer1.windowlessVideo = True
            AxWindowsMediaPlayer1.stretchToFit = True
            AxWindowsMediaPlayer1.enableContextMenu = False
            AxWindowsMediaPlayer1.ContextMenuStrip = Me.ContextMenuStrip1
            AxWindowsMediaPlayer1.TabStop = False
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            Panel1.SendToBack()
            ' panel2 stays visible only in disc mode 5.
            If loading <> 5 Then panel2.Visible = False
            Try
                ' Hides each control before the mode branch decides what to show; the inner Try
                ' with an empty Catch means a failure here skips the remaining layering steps, but
                ' the mode branch still runs.
                For Each cont As Control In Me.Controls
                    cont.Visible = False
                    cont.BringToFront()
                Next
                Panel1.Visible = True
                ' The grid panel keeps its place and visibility only in grid mode 4.
                If loading <> 4 Then flpGridPanel.SendToBack()
                If loading <> 4 Then flpGridPanel.Visible = False
                Panel1.BringToFront()
                ' The player is hidden while being brought forward, then shown again below but
                ' left disabled; only mode 8 enables it in this method.
                AxWindowsMediaPlayer1.Enabled = False
                AxWindowsMediaPlayer1.Visible = False
                AxWindowsMediaPlayer1.BringToFront()
                PictureBox1.Visible = False
                ' Each BringToFront moves a control to the top, so the last call wins: front to
                ' back this ends as PictureBox1, Button6 down to Button2, Label4, Label1, Label3,
                ' Label2, Label8, Label7, Label6, Label5, then the player and Panel1.
                Label5.BringToFront()
                Label6.BringToFront()
                Label7.BringToFront()
                Label8.BringToFront()
                Label2.BringToFront()
                Label3.BringToFront()
                Label1.BringToFront()
                Label4.BringToFront()
                Button2.BringToFront()
                Button3.BringToFront()
                Button4.BringToFront()
                Button5.BringToFront()
                Button6.BringToFront()
                PictureBox1.BringToFront()
                AxWindowsMediaPlayer1.Visible = True
                ' Sized to cover the whole form but left hidden.
                PictureBox1.Width = Me.Width
                PictureBox1.Height = Me.Height
            Catch
            End Try
            ' A selection0 of -1 means no index was chosen in advance, so loadvideo runs instead
            ' of loadsettings.
            If loading = 0 Then
                If selection0 <> -1 Then
                    selection = selection0
                    loadsettings()
                Else
                    loadvideo()
                End If
            ElseIf loading = 1 Then
                ' Sorted in place before loadsettings, so the selection it works with indexes the
                ' sorted order.
                pictureFileList.Sort()
                loadsettings()
            ElseIf loading = 2 Then
                ' Network limits are raised to the largest Integer before the playlist loads.
                AxWindowsMediaPlayer1.network.maxBandwidth = Integer.MaxValue
                AxWindowsMediaPlayer1.network.bufferingTime = Integer.MaxValue
                loadplaylistfile()
            ElseIf loading = 3 Then
                AxWindowsMediaPlayer1.network.maxBandwidth = Integer.MaxValue
                AxWindowsMediaPlayer1.network.bufferingTime = Integer.MaxValue
                loadplaylistfile()
                ' Set only after loadplaylistfile returns, so that call runs with whatever
                ' playlistmode held before; this is the only difference between modes 2 and 3.
                playlistmode = 1
            ElseIf loading = 4 Then
                ' The grid is built only when pictureFolder is set and the list has entries;
                ' otherwise mode 4 does nothing and the grid stays hidden.
                If pictureFolder <> Nothing AndAlso pictureFileList.Count <> 0 Then
                    NewGrid.Cursor = System.Windows.Forms.Cursors.Hand
                    NewGrid.AllowUserToAddRows = False
                    NewGrid.Anchor = AnchorStyles.Top
                    NewGrid.Anchor = AnchorStyles.Bottom
                    NewGrid.Anchor = AnchorStyles.Left
                    NewGrid.Anchor = AnchorStyles.Right
                    NewGrid.BackgroundColor = Color.Black
                    NewGrid.ColumnHeadersVisible = False
                    NewGrid.RowHeadersVisible = False
                    ' Selection colours match the black background, so a selected cell looks the
                    ' same as any other.
                    NewGrid.DefaultCellStyle.SelectionBackColor = Color.Black
                    NewGrid.DefaultCellStyle.SelectionForeColor = Color.Black
                    NewGrid.RowsDefaultCellStyle.BackColor = Color.Black
                    NewGrid.AlternatingRowsDefaultCellStyle.BackColor = Color.Black
                    NewGrid.CellBorderStyle = DataGridViewCellBorderStyle.None
                    NewGrid.BorderStyle = BorderStyle.None
                    NewGrid.AllowUserToResizeColumns = False
                    NewGrid.AllowUserToResizeRows = False
                    NewGrid.Visible = False
                    ' Scrollbars are hidden while the grid is added and set up, then turned back
                    ' on once it is in place.
                    flpGridPanel.HorizontalScroll.Visible = False
                    flpGridPanel.VerticalScroll.Visible = False
                    flpGridPanel.AutoScroll = True
                    ' Arrow and other preview keys on the grid go to the same handler as Panel1,
                    ' and a cell click goes to opennewwindow.
                    AddHandler NewGrid.PreviewKeyDown, AddressOf Me.Panel1_PreviewKeyDown
                    AddHandler NewGrid.CellMouseClick, AddressOf opennewwindow
                    AddHandler NewGrid.MouseEnter, AddressOf focuspanel
                    AddHandler NewGrid.MouseClick, AddressOf maximizemid
                    AddHandler NewGrid.MouseMove, AddressOf mousemovenewgrid
                    AddHandler NewGrid.GotFocus, AddressOf focuspanel
                    AddHandler NewGrid.MouseDown, AddressOf mousedownnewgrid
                    AddHandler NewGrid.MouseUp, AddressOf mouseupnewgrid
                    AddHandler NewGrid.CellMouseEnter, AddressOf cellmousemovenewgrid
                    AddHandler NewGrid.CellMouseLeave, AddressOf cellleavenewgrid
                    flpGridPanel.Controls.Add(NewGrid)
                    ' Offsets the grid two pixels up and left inside its panel.
                    NewGrid.Location = New Point(-2, -2)
                    frmmp4tube.ToolStripMenuItem5a.PerformClick()
                    flpGridPanel.Visible = False
                    flpGridPanel.HorizontalScroll.Visible = True
                    flpGridPanel.VerticalScroll.Visible = True
                    ' The grid is filled and the form laid out before the selection is cleared, so
                    ' no cell starts highlighted.
                    LoadGridStructure()
                    resizeformcontrols()
                    NewGrid.ClearSelection()
                End If
            ElseIf loading = 5 Then
                Try
                    ' If reading MFPresent throws, the Catch below shows the same message, and
                    ' both paths exit before the form is counted, flagged and shown.
                    If PVS.MediaPlayer.Player.MFPresent = True Then
                        ' With no folder set, no scan runs but the panel setup below still
                        ' happens.
                        If filelocation3 <> Nothing Then
                            ' An empty pictureFileList takes the found files directly; otherwise
                            ' they go into newlist, leaving the current list unchanged.
                            If pictureFileList.Count = 0 Then
                                Dim result As MsgBoxResult = MsgBox("Include all subdirectories?", MsgBoxStyle.YesNoCancel, "")
                                If result = MsgBoxResult.Yes Then
                                    Try
                                        ' GetFiles gathers the whole result before returning and
                                        ' filters by the discfiletypes patterns, so a failure
                                        ' anywhere in the search adds no files at all.
                                        For Each foundFile As String In My.Computer.FileSystem.GetFiles(filelocation3, FileIO.SearchOption.SearchAllSubDirectories, discfiletypes)
                                            pictureFileList.Add(foundFile)
                                        Next foundFile
                                    Catch ex As Exception
                                        MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", MsgBoxStyle.Exclamation, "")
                                    End Try
                                ElseIf result = MsgBoxResult.No Then
                                    ' A failure during the top-level scan ends it with a message.
                                    Try
                                        For Each foundfile As String In My.Computer.FileSystem.GetFiles(filelocation3, FileIO.SearchOption.SearchTopLevelOnly, discfiletypes)
                                            pictureFileList.Add(foundfile)
                                        Next foundfile
                                    Catch ex As Exception
                                        MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
                                    End Try
                                ElseIf result = MsgBoxResult.Cancel Then
                                End If
                            Else
                                ' Same Yes, No or Cancel choice as above, but results go into
                                ' newlist.
                                Dim result As MsgBoxResult = MsgBox("Include all subdirectories?", MsgBoxStyle.YesNoCancel, "")
                                If result = MsgBoxResult.Yes Then
                                    Try
                                        For Each foundFile As String In My.Computer.FileSystem.GetFiles(filelocation3, FileIO.SearchOption.SearchAllSubDirectories, discfiletypes)
                                            newlist.Add(foundFile)
                                        Next foundFile
                                    Catch ex As Exception
                                        MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", MsgBoxStyle.Exclamation, "")
                                    End Try
                                ElseIf result = MsgBoxResult.No Then
                                    Try
                                        For Each foundfile As String In My.Computer.FileSystem.GetFiles(filelocation3, FileIO.SearchOption.SearchTopLevelOnly, discfiletypes)
                                            newlist.Add(foundfile)
                                        Next foundfile
                                    Catch ex As Exception
                                        MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
                                    End Try
                                ElseIf result = MsgBoxResult.Cancel Then
                                End If
                            End If
                        End If
                        ' panel2 is sized, placed at the origin and undocked so its position is
                        ' set explicitly, then left hidden on top of the other controls.
                        panel2_resize()
                        panel2.Location = New Point(0, 0)
                        panel2.Dock = DockStyle.None
                        panel2.BringToFront()
                        panel2.Visible = False
                        Me.ContextMenuStrip = ContextMenuStrip5
                        ' Collapses each control to zero size and hides it, so after this loop
                        ' only Panel1 is visible, and it too has zero size.
                        For Each cont As Control In Me.Controls
                            cont.AutoSize = False
                            cont.Dock = DockStyle.None
                            cont.Size = New Size(0, 0)
                            cont.Visible = False
                        Next
                        Panel1.Size = New Size(0, 0)
                        Panel1.Dock = DockStyle.None
                        Panel1.Visible = True
                    Else
                        MsgBox("Microsoft Media Foundation is not installed on this computer. Please download and install it to enable DVD/Blu-ray disc file playback within this media player.", MsgBoxStyle.Exclamation, " ")
                        Exit Sub
                    End If
                Catch
                    MsgBox("Microsoft Media Foundation is not installed on this computer. Please download and install it to enable DVD/Blu-ray disc file playback within this media player.", MsgBoxStyle.Exclamation, " ")
                    Exit Sub
                End Try
            ElseIf loading = 6 Then
                ' IndexOf gives -1 when filelocation0 is not in the list, and that -1 goes to
                ' loadsettings as the selection.
                selection = pictureFileList.IndexOf(filelocation0)
                loadsettings()
            ElseIf loading = 7 Then
                ' Two browser setups: the first uses wb2c and hides the PDF and legacy browser
                ' controls; the second uses webbrowser1control alongside AxAcroPDF1.
                If webviewinstalled = True Then
                    ' Here tempurl is copied from permurl before newtabpage runs.
                    tempurl = permurl
                    newtabpage()
                    setvariables()
                    AxAcroPDF1.Visible = False
                    AxAcroPDF1.SendToBack()
                    upgradeavailable.Visible = False
                    upgradeavailable.Enabled = False
                    ' Hides the file-address, download, copy-URL and edit items in this mode.
                    copyfileaddressToolStripMenuItem14.Visible = False
                    downloadfileToolStripMenuItem14.Visible = False
                    CopyUrlToolStripMenuItem.Visible = False
                    CutToolStripMenuItem.Visible = False
                    CopyToolStripMenuItem.Visible = False
                    PasteToolStripMenuItem.Visible = False
                    SelectAllToolStripMenuItem.Visible = False
                    Tabcontrol1.Dock = DockStyle.Fill
                    Tabcontrol1.ContextMenuStrip = ContextMenuStrip3
                    ' Both the start and the end of each navigation call setsettings.
                    AddHandler wb2c.NavigationStarting, AddressOf setsettings
                    AddHandler wb2c.NavigationCompleted, AddressOf setsettings
                    AddHandler wb2c.MouseDown, AddressOf webview_MouseDown
                    AddHandler wb2c.LostFocus, AddressOf focuspanel
                    AddHandler wb2c.Enter, AddressOf focuspanel
                    AddHandler wb2c.Leave, AddressOf focuspanel
                    webbrowser1control.Enabled = False
                    webbrowser1control.Visible = False
                    Tabcontrol1.Visible = True
                    Tabcontrol1.BringToFront()
                Else
                    ' In this setup tempurl is copied from permurl only after newtabpage and the
                    ' control wiring.
                    newtabpage()
                    AxAcroPDF1.Visible = False
                    AxAcroPDF1.SendToBack()
                    AxAcroPDF1.ContextMenuStrip = ContextMenuStrip4
                    AxAcroPDF1.NavigationPane.Visibility = Visibility.Hidden
                    Tabcontrol1.Dock = DockStyle.Fill
                    Tabcontrol1.ContextMenuStrip = ContextMenuStrip3
                    webbrowser1control.Dock = DockStyle.Fill
                    webbrowser1control.ContextMenuStrip = ContextMenuStrip3
                    webbrowser1control.ScrollBarsEnabled = True
                    ' Stops script errors from opening dialog boxes and turns off the browser's
                    ' own menu so ContextMenuStrip3 appears instead.
                    webbrowser1control.ScriptErrorsSuppressed = True
                    ' Two GotFocus handlers are attached; they run in the order added, wbgotfocus
                    ' first.
                    AddHandler webbrowser1control.GotFocus, AddressOf wbgotfocus
                    AddHandler webbrowser1control.GotFocus, AddressOf ytsetvariables
                    AddHandler webbrowser1control.DocumentCompleted, AddressOf wbgotfocus
                    ' Each navigation is passed to checkytvid before it starts.
                    AddHandler webbrowser1control.Navigating, AddressOf checkytvid
                    AddHandler webbrowser1control.LostFocus, AddressOf focuspanel
                    AddHandler webbrowser1control.StatusTextChanged, AddressOf refreshstatus
                    AddHandler webbrowser1control.NewWindow, AddressOf WebBrowser1_NewWindow
                    AddHandler webbrowser1control.Enter, AddressOf focuspanel
                    AddHandler webbrowser1control.Leave, AddressOf focuspanel
                    webbrowser1control.IsWebBrowserContextMenuEnabled = False
                    AddHandler AxAcroPDF1.MouseClick, AddressOf tcmc
                    ' A click on the PDF control runs tcmc, then pdfmaximize.
                    AddHandler AxAcroPDF1.MouseClick, AddressOf pdfmaximize
                    AddHandler AxAcroPDF1.MouseMove, AddressOf enableMove
                    AddHandler AxAcroPDF1.LostFocus, AddressOf focuspanel
                    AddHandler AxAcroPDF1.Enter, AddressOf setvariables
                    AddHandler AxAcroPDF1.Leave, AddressOf focuspanel
                    AddHandler AxAcroPDF1.PreviewKeyDown, AddressOf Panel1_PreviewKeyDown
                    Tabcontrol1.Visible = True
                    Tabcontrol1.BringToFront()
                    tempurl = permurl
                    wb2c.Enabled = False
                    wb2c.Visible = False
                    ' The legacy browser is shown and brought forward only after wb2c is disabled
                    ' and hidden.
                    webbrowser1control.Visible = True
                    webbrowser1control.BringToFront()
                End If
            ElseIf loading = 8 Then
                ' Mode 8 does anything only when hlssource is set; otherwise it falls straight to
                ' the closing steps.
                If hlssource <> Nothing Then
                    hidebrowser()
                    AxAcroPDF1.SendToBack()
                    AxAcroPDF1.Visible = False
                    flpGridPanel.SendToBack()
                    flpGridPanel.Visible = False
                    AxWindowsMediaPlayer1.Enabled = False
                    AxWindowsMediaPlayer1.Visible = False
                    AxWindowsMediaPlayer1.BringToFront()
                    PictureBox1.Visible = False
                    ' Repeats the layering above so PictureBox1 and the labels and buttons end up
                    ' in front of the player.
                    Label5.BringToFront()
                    Label6.BringToFront()
                    Label7.BringToFront()
                    Label8.BringToFront()
                    Label2.BringToFront()
                    Label3.BringToFront()
                    Label1.BringToFront()
                    Label4.BringToFront()
                    Button2.BringToFront()
                    Button3.BringToFront()
                    Button4.BringToFront()
                    Button5.BringToFront()
                    Button6.BringToFront()
                    PictureBox1.BringToFront()
                    AxWindowsMediaPlayer1.Visible = True
                    AxWindowsMediaPlayer1.Enabled = True
                    ' The playlist is cleared and the play, skip and pause counters reset before
                    ' the stream is loaded.
                    AxWindowsMediaPlayer1.currentPlaylist.clear()
                    PictureBox1.Width = Me.Width
                    PictureBox1.Height = Me.Height
                    PictureBox1.Visible = False
                    PictureBox1.ImageLocation = Nothing
                    AxWindowsMediaPlayer1.Visible = True
                    playvar = 0
                    skipvar = 0
                    pausevar = 0
                    uimodefunction()
                    ' A selection of -1 marks that no list item is playing; filelocation holds the
                    ' stream source instead.
                    selection = -1
                    filelocation = hlssource
                    playlistitemnumber = 0
                    totalfilecount = pictureFileList.Count
                    ' The URL is cleared before hlssource is set, then playback is started and the
                    ' network limits raised.
                    AxWindowsMediaPlayer1.URL = Nothing
                    AxWindowsMediaPlayer1.URL = hlssource
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                    AxWindowsMediaPlayer1.network.maxBandwidth = Integer.MaxValue
                    AxWindowsMediaPlayer1.network.bufferingTime = Integer.MaxValue
                    setbordervar = 1
                End If
            Else
                ' Close does not end this method, so the statements after the If still run.
                Me.Close()
            End If
            ' Counted after the branch, so files added in mode 5 count; for example an empty list
            ' plus 12 found files gives 12, while files put into newlist leave the count at the
            ' list's earlier size.
            filelistlot = pictureFileList.Count
            var1 = 1
            setbordervar = 1
            ' Opacity is clamped to 1.0, so 100 means fully opaque.
            Me.Opacity = 100
            Me.Show()
            Me.Activate()
            ' Disc mode 5 gives focus through focuspanel; every other mode focuses the form
            ' itself.
            If loading = 5 Then
                focuspanel()
            Else
                Me.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
