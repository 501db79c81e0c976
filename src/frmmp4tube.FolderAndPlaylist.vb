' Opens and refreshes the frmblank MDI child windows that show the form's picture and video lists,
' and lets the user pick the folder or playlist those windows read from. Each opener applies the
' same check on pt1029384756, rd0, key0, registered and securityvar. When that check fails, a new
' window opens only while fewer than 6 children exist; otherwise reregisterprompt runs. A new
' child gets the next value of count as its windowcount, and then the background chosen by cv.
' Folder pickers fill the shared pictureFileList, using ec as a failure flag, and then hand sorted
' copies to opengrid or to the open children. Several small menu handlers only forward to other
' items through PerformClick, so their behaviour lives in those items' handlers.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports WMPLib
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text.Encoding
Imports Microsoft.Win32
Imports System.ServiceProcess
Imports System.Management
Imports System.Drawing.Drawing2D
Imports Microsoft.Web.WebView2.Core
Imports System.Runtime.Serialization.Formatters
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports Gnostice.Pdfone
Imports System.Threading
Imports System.Net.NetworkInformation
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports System.Linq

Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Opens one frmblank in mode 6 built from the caller's file path, folder and image list rather
    ''' than from this form's own folder state.
    ''' </summary>
    Public Sub Toolstripmenuitem0a(source As String, sourcefolder As String, sourceimages As List(Of String))

        Try

            ' VB's And evaluates every operand, and a Nothing string compares equal to "", so rd0
            ' or key0 being Nothing fails this check the same way as an empty string.
            If pt1029384756 = "PRO" And rd0 <> "" And key0 <> "" And registered = 1 And securityvar = 1 Then
                Dim child As frmblank
                ' For Each with a frmblank loop variable casts each MDI child; a child of any
                ' other type throws InvalidCastException, which the empty Catch swallows, so no
                ' window opens. Restoring every child to Normal first means no child is left
                ' maximized when the new one is shown.
                For Each child In MdiChildren
                    child.WindowState = FormWindowState.Normal
                Next
                ' The test reads this form's pictureFileList, not sourceimages, and both branches
                ' build the window identically from the arguments.
                If pictureFileList.Count <> 0 Then
                    Dim frm5 As New frmblank(6)
                    ' count is copied into windowcount, so each window gets a running number. For
                    ' example, with two windows opened since the last close-all, this one gets 3.
                    mdicount += 1
                    count += 1
                    frm5.MdiParent = Me
                    frm5.rd0 = rd0
                    frm5.loading = 6
                    frm5.pt1029384756 = pt1029384756
                    ' pictureFolder is set through the type name, so it is a Shared field: every
                    ' frmblank sees it, and the most recently opened window decides its value.
                    frmblank.pictureFolder = sourcefolder
                    ' LINQ ToList builds a new list, so later changes to the child's list do not
                    ' touch the caller's list.
                    frm5.pictureFileList = sourceimages.ToList
                    frm5.filelocation0 = source.ToString
                    frm5.windowcount = count
                    ' When cv is 1, ColorBackground is called; any other value, including 0 after
                    ' close-all, gives BlackBackground.
                    If cv = 1 Then
                        frm5.ColorBackground()
                    Else
                        frm5.BlackBackground()
                    End If

                    frm5.Show()
                Else

                    Dim frm5 As New frmblank(6)
                    mdicount += 1
                    count += 1
                    frm5.MdiParent = Me
                    frm5.rd0 = rd0
                    frm5.loading = 6
                    frm5.pt1029384756 = pt1029384756
                    frmblank.pictureFolder = sourcefolder
                    frm5.pictureFileList = sourceimages.ToList
                    frm5.filelocation0 = source.ToString
                    frm5.windowcount = count
                    If cv = 1 Then
                        frm5.ColorBackground()
                    Else
                        frm5.BlackBackground()
                    End If

                    frm5.Show()
                End If

                ' ToolStripMenuItem5a is the same item that SortAllSToolStripMenuItem forwards to,
                ' and it is clicked only after the new child has been shown.
                ToolStripMenuItem5a.PerformClick()

            Else
                ' The limit counts every MDI child. With 5 open, a sixth is allowed; with 6 open,
                ' the prompt branch runs instead.
                If MdiChildren.Count < 6 Then
                    Dim child As frmblank
                    For Each child In MdiChildren
                        child.WindowState = FormWindowState.Normal
                    Next
                    If pictureFileList.Count <> 0 Then

                        Dim frm5 As New frmblank(6)
                        mdicount += 1
                        count += 1
                        frm5.MdiParent = Me
                        frm5.rd0 = rd0
                        frm5.loading = 6
                        frm5.pt1029384756 = pt1029384756
                        frmblank.pictureFolder = sourcefolder
                        frm5.pictureFileList = sourceimages.ToList
                        frm5.filelocation0 = source.ToString
                        frm5.windowcount = count
                        If cv = 1 Then
                            frm5.ColorBackground()
                        Else
                            frm5.BlackBackground()
                        End If

                        frm5.Show()
                    Else
                        Dim frm5 As New frmblank(6)
                        mdicount += 1
                        count += 1
                        frm5.MdiParent = Me
                        frm5.rd0 = rd0
                        frm5.loading = 6
                        frm5.pt1029384756 = pt1029384756
                        frmblank.pictureFolder = sourcefolder
                        frm5.pictureFileList = sourceimages.ToList
                        frm5.filelocation0 = source.ToString
                        frm5.windowcount = count
                        If cv = 1 Then
                            frm5.ColorBackground()
                        Else
                            frm5.BlackBackground()
                        End If

                        frm5.Show()
                    End If

                    ToolStripMenuItem5a.PerformClick()

                Else
                    ' Disabling both menu items here means they stay disabled until some other
                    ' code re-enables them; msgvar is set to 1 on this path.
                    reregisterprompt()
                    AddNewAToolStripMenuItem.Enabled = False
                    msgvar = 1
                    openfolderexplorerToolStripMenuItem3.Enabled = False
                    msgvar = 1
                End If
            End If

        Catch : End Try
    End Sub

    ''' <summary>
    ''' Opens a mode-0 frmblank over this form's current folder and list. When pictureFileList is
    ''' empty, no window opens, but ToolStripMenuItem5a is still clicked.
    ''' </summary>
    Private Sub MDIChildNew_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1a.Click
        Try
            If pt1029384756 = "PRO" And rd0 <> "" And key0 <> "" And registered = 1 And securityvar = 1 Then
                Dim child As frmblank
                For Each child In MdiChildren
                    child.WindowState = FormWindowState.Normal
                Next
                If pictureFileList.Count <> 0 Then
                    Dim frm5 As New frmblank(0)
                    mdicount += 1
                    count += 1
                    frm5.MdiParent = Me
                    frm5.rd0 = rd0
                    frm5.pt1029384756 = pt1029384756
                    frmblank.pictureFolder = pictureFolder
                    frm5.pictureFileList = pictureFileList.ToList
                    frm5.windowcount = count
                    If cv = 1 Then
                        frm5.ColorBackground()
                    Else
                        frm5.BlackBackground()
                    End If

                    ' Sorting happens on the child's copy, so this form's pictureFileList keeps
                    ' the order it was scanned in.
                    frm5.pictureFileList.Sort()
                    frm5.Show()
                End If

                ToolStripMenuItem5a.PerformClick()
            Else
                ' When the check above fails, the same fewer-than-6-children limit as in
                ' Toolstripmenuitem0a applies.
                If MdiChildren.Count < 6 Then
                    Dim child As frmblank
                    For Each child In MdiChildren
                        child.WindowState = FormWindowState.Normal

                    Next
                    If pictureFileList.Count <> 0 Then
                        Dim frm5 As New frmblank(0)
                        mdicount += 1
                        count += 1
                        frm5.MdiParent = Me
                        frm5.rd0 = rd0
                        frm5.pt1029384756 = pt1029384756
                        frmblank.pictureFolder = pictureFolder
                        frm5.pictureFileList = pictureFileList.ToList
                        frm5.windowcount = count
                        If cv = 1 Then
                            frm5.ColorBackground()
                        Else
                            frm5.BlackBackground()
                        End If

                        frm5.pictureFileList.Sort()
                        frm5.Show()
                    End If

                    ToolStripMenuItem5a.PerformClick()
                Else
                    reregisterprompt()
                    AddNewAToolStripMenuItem.Enabled = False
                    msgvar = 1
                    openfolderexplorerToolStripMenuItem3.Enabled = False
                    msgvar = 1
                End If
            End If

        Catch : End Try

    End Sub

    ''' <summary>
    ''' Closes every child in two passes, so windows in loading mode 5 are closed only after all the
    ''' others.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7a.Click
        Try
            Dim child As frmblank
            ' MdiChildren returns a new array on each call, so closing children inside the loop
            ' does not disturb the iteration.
            For Each child In MdiChildren
                If child.loading <> 5 Then
                    child.closevar = 1
                    child.Close()
                End If
            Next
            For Each child0 As frmblank In MdiChildren
                If child0.loading = 5 Then
                    child0.closevar = 1
                    child0.Close()
                End If
            Next
            ' Resetting count makes the next window get windowcount 1. Resetting cv to 0 makes
            ' later windows use BlackBackground.
            count = 0
            cv = 0
            kv = 0
            Timer2.Enabled = False
            ToolStripMenuItem10a.Text = "[]"

        Catch
            ' Any exception during the close passes or the resets falls through to closingfunction
            ' instead of being ignored.
            closingfunction()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads each open child's media according to its loading mode, skipping children that are
    ''' currently showing another view.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3a.Click
        Try
            If MdiChildren.Count <> 0 Then
                Dim child As frmblank
                For Each child In MdiChildren
                    ' Children whose window handle has not been created yet are skipped.
                    If child.Created = True Then
                        ' A mode-7 child is reloaded only while none of webbrowser1control, wb2c
                        ' and AxAcroPDF1 is visible.
                        If child.loading = 7 Then
                            If child.webbrowser1control.Visible = False And child.wb2c.Visible = False And child.AxAcroPDF1.Visible = False Then
                                child.MdiParent = Me
                                ' Stopping the player and clearing its URL and the picture before
                                ' loadvideo ends the previous media before the next item loads.
                                child.AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                child.AxWindowsMediaPlayer1.URL = vbNullString
                                child.PictureBox1.ImageLocation = vbNullString
                                child.loadvideo()
                                child.Invalidate()
                                If cv = 1 Then
                                    child.ColorBackground()
                                Else
                                    child.BlackBackground()
                                End If
                            End If
                        ElseIf child.loading = 4 Then
                            ' A mode-4 child is reloaded only while neither flpGridPanel nor
                            ' NewGrid is visible.
                            If child.flpGridPanel.Visible = False And child.NewGrid.Visible = False Then
                                child.MdiParent = Me
                                child.AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                child.AxWindowsMediaPlayer1.URL = vbNullString
                                child.PictureBox1.ImageLocation = vbNullString
                                child.loadvideo()
                                child.Invalidate()
                                If cv = 1 Then
                                    child.ColorBackground()
                                Else
                                    child.BlackBackground()
                                End If
                            End If
                        ElseIf Not child.loading = 5 And Not child.loading = 4 And Not child.loading = 7 Then
                            ' Only children with no HLS source, whether Nothing or "", are
                            ' reloaded; a child playing a stream keeps it.
                            If child.hlssource = vbNullString Then
                                child.MdiParent = Me
                                child.AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                child.AxWindowsMediaPlayer1.URL = vbNullString
                                child.PictureBox1.ImageLocation = vbNullString
                                child.loadvideo()

                                child.Invalidate()
                                If cv = 1 Then
                                    child.ColorBackground()
                                Else
                                    child.BlackBackground()
                                End If
                            End If
                        End If

                    End If
                Next
                For Each child0 As Control In MdiChildren
                    If TypeOf child0 Is PictureBox Then
                        child0.Invalidate()


                    End If
                Next

            End If
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a folder, fills pictureFileList from it with or without subfolders, and
    ''' then calls opengrid. ax keeps the previous folder so that a failed scan can restore it.
    ''' </summary>
    Private Sub loadgridwindow()

        Dim ax As String
        ax = pictureFolder
        FolderBrowserDialog1.SelectedPath = ax
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            Select Case MsgBox("Include all subdirectories?", MsgBoxStyle.YesNoCancel, "")
                ' Cancel leaves pictureFolder and pictureFileList unchanged.
                Case MsgBoxResult.Cancel

                Case MsgBoxResult.Yes

                    ' pictureFolder is changed before the scan and is set back to ax if the scan
                    ' fails.
                    pictureFolder = FolderBrowserDialog1.SelectedPath
                    Try

                        ' This pass throws its results away. It only checks whether a full
                        ' recursive GetFiles throws, for example on a subfolder that cannot be
                        ' read, before the list is cleared.
                        For Each strFile As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchAllSubDirectories, filetypes)
                            Dim p As Integer
                            p = 0
                        Next

                    Catch
                        MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", MsgBoxStyle.Exclamation, "")
                        ec = 1
                    End Try
                    If ec = 0 Then

                        ' The list is cleared only after the trial scan succeeded. The second scan
                        ' is outside any Try, so an error appearing between the two scans reaches
                        ' the caller.
                        pictureFileList.Clear()

                        For Each strFile As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchAllSubDirectories, filetypes)

                            pictureFileList.Add(strFile)

                        Next
                        ' opengrid runs only on success, with the newly filled shared list.
                        opengrid()


                    Else

                        pictureFolder = ax
                    End If


                ' The top-level scan is read in full inside the Try before the list is cleared, so
                ' a failure leaves the old list.
                Case MsgBoxResult.No
                    pictureFolder = FolderBrowserDialog1.SelectedPath
                    Try

                        Dim topFiles As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchTopLevelOnly, filetypes)
                        pictureFileList.Clear()

                        For Each strFile As String In topFiles

                            pictureFileList.Add(strFile)

                        Next
                    Catch
                        ' On failure ec stays 1, so opengrid is skipped and the old folder comes
                        ' back. If GetFiles threw, the list was never cleared.
                        ec = 1
                    End Try
                    If ec = 0 Then
                        opengrid()
                    Else
                        pictureFolder = ax
                    End If
            End Select
        End If
        ' ec is a form field shared by both branches. Resetting it here keeps one failed scan from
        ' blocking the next pick.
        ec = 0
    End Sub

    ''' <summary>
    ''' Uses the same folder pick and scans as loadgridwindow, but instead of calling opengrid it
    ''' pushes the new list into the open children.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4a.Click

        Dim ax As String
        ax = pictureFolder
        FolderBrowserDialog1.SelectedPath = ax
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then

            Select Case MsgBox("Include all subdirectories?", MsgBoxStyle.YesNoCancel, "")
                Case MsgBoxResult.Cancel

                Case MsgBoxResult.Yes

                    pictureFolder = FolderBrowserDialog1.SelectedPath
                    Try

                        ' This is the same trial recursive scan as in loadgridwindow: it only
                        ' proves that GetFiles succeeds before pictureFileList is cleared.
                        For Each strFile As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchAllSubDirectories, filetypes)
                            Dim p As Integer
                            p = 0
                        Next

                    Catch
                        MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", MsgBoxStyle.Exclamation, "")
                        ec = 1
                    End Try
                    If ec = 0 Then

                        pictureFileList.Clear()

                        For Each strFile As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchAllSubDirectories, filetypes)

                            pictureFileList.Add(strFile)

                        Next

                        Try
                            Dim child As frmblank
                            For Each child In MdiChildren
                                ' Children in loading mode 4 or 5 keep their current lists and
                                ' folders.
                                If child.loading <> 4 And child.loading <> 5 Then

                                    frmblank.pictureFolder = pictureFolder
                                    ' Each child gets two separate copies of the list, both
                                    ' sorted, while this form's own list stays in scan order.
                                    child.pictureFileList = pictureFileList.ToList
                                    child.pictureFileList2 = pictureFileList.ToList
                                    child.pictureFileList.Sort()
                                    child.pictureFileList2.Sort()
                                    child.pictureFolder3 = pictureFolder
                                    child.picturefolder00 = pictureFolder
                                    ' Clearing both combo boxes, setting playlistfilepath to
                                    ' Nothing and setting selection to -1 makes the child drop any
                                    ' loaded playlist and have no item selected.
                                    child.ToolStripComboBox1.Items.Clear()
                                    child.ToolStripComboBox2.Items.Clear()
                                    child.playlistfilepath = Nothing
                                    child.selection = -1

                                End If
                            Next
                        Catch
                        End Try

                    Else

                        pictureFolder = ax
                    End If


                Case MsgBoxResult.No
                    pictureFolder = FolderBrowserDialog1.SelectedPath
                    Try

                        ' The list is cleared only after GetFiles has returned, so a failed
                        ' top-level scan leaves both the list and the children untouched.
                        Dim topFiles As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchTopLevelOnly, filetypes)
                        pictureFileList.Clear()

                        For Each strFile As String In topFiles

                            pictureFileList.Add(strFile)

                        Next
                    Catch
                        ec = 1
                    End Try
                    If ec = 0 Then
                        Try
                            Dim child As frmblank
                            For Each child In MdiChildren
                                If child.loading <> 4 And child.loading <> 5 Then

                                    frmblank.pictureFolder = pictureFolder
                                    child.pictureFileList = pictureFileList.ToList
                                    child.pictureFileList2 = pictureFileList.ToList
                                    child.pictureFileList.Sort()
                                    child.pictureFileList2.Sort()
                                    child.pictureFolder3 = pictureFolder
                                    child.picturefolder00 = pictureFolder
                                    child.ToolStripComboBox1.Items.Clear()
                                    child.ToolStripComboBox2.Items.Clear()
                                    child.playlistfilepath = Nothing
                                    child.selection = -1
                                End If
                            Next
                        Catch : End Try
                    Else
                        pictureFolder = ax
                    End If
            End Select
        End If
        ec = 0
    End Sub

    ''' <summary>
    ''' Opens a playlist window: either an HLS stream (mode 8) or a playlist file (mode 2). The HLS
    ''' choice is offered only when the check passes; otherwise only a file can be chosen, and only
    ''' while fewer than 6 children are open.
    ''' </summary>
    Public Sub loadplaylistfile()

        If pt1029384756 = "PRO" And rd0 <> "" And key0 <> "" And registered = 1 And securityvar = 1 Then

            ' When hlssource is empty, the user is asked; when it already holds a URL, the Else
            ' branch opens it directly without asking.
            If hlssource = vbNullString Then
                Dim combine As MsgBoxResult
                Dim hlssplit As String
                combine = MsgBox("Is it an online HTTP Live Streaming (*.m3u8) playlist?", MsgBoxStyle.YesNoCancel, " ")
                Select Case combine
                    Case MsgBoxResult.Yes
                        ' hlssplit is declared fresh on each call and is still Nothing here, so
                        ' the input box always appears.
                        If hlssplit = vbNullString Then

                            hlssplit = InputBox("Please enter the HTTP Live Streaming (*.m3u8) playlist URL to load:", " ")
                        End If
                        ' InputBox returns "" when cancelled, which ends the method without
                        ' opening a window.
                        If hlssplit <> vbNullString Then
                            ' String.Contains is case-sensitive, so a URL ending in .M3U8 is
                            ' rejected and the method returns silently.
                            If hlssplit.Contains(".m3u8") = True Then
                                Dim child0 As frmblank
                                For Each child0 In MdiChildren
                                    child0.WindowState = FormWindowState.Normal
                                Next
                                ' The child gets sorted copies of the current folder list
                                ' alongside the stream URL.
                                Dim frm5 As New frmblank(8)
                                mdicount += 1
                                count += 1
                                frm5.MdiParent = Me
                                frm5.rd0 = rd0
                                frm5.pt1029384756 = pt1029384756
                                frm5.windowcount = count
                                frmblank.pictureFolder = pictureFolder
                                frm5.pictureFileList = pictureFileList.ToList
                                frm5.pictureFileList2 = pictureFileList.ToList
                                frm5.pictureFileList.Sort()
                                frm5.pictureFileList2.Sort()
                                frm5.hlssource = hlssplit
                                frm5.loading = 8
                                hlssplit = Nothing
                                If cv = 1 Then
                                    frm5.ColorBackground()
                                Else
                                    frm5.BlackBackground()
                                End If
                                frm5.Show()

                                ToolStripMenuItem5a.PerformClick()
                                Return

                            Else
                                Return
                            End If
                        Else
                            Return
                        End If
                    ' Cancel on the first question matches no case, so nothing opens. No goes on
                    ' to pick a playlist file.
                    Case MsgBoxResult.No
                        OpenFileDialog2.Title = "Load Playlist"
                        OpenFileDialog2.InitialDirectory = pictureFolder
                        OpenFileDialog2.Filter = playlistfiletypes.ToString
                        Try
                            If OpenFileDialog2.ShowDialog() = DialogResult.OK Then
                                Dim child0 As frmblank
                                For Each child0 In MdiChildren
                                    child0.WindowState = FormWindowState.Normal
                                Next
                                Dim frm1 As New frmblank(2)
                                mdicount += 1
                                count += 1
                                frm1.MdiParent = Me
                                frm1.rd0 = rd0
                                frm1.pt1029384756 = pt1029384756
                                frm1.windowcount = count
                                frmblank.pictureFolder = pictureFolder
                                frm1.playlistfilepath = OpenFileDialog2.FileName.ToString
                                frm1.loading = 2
                                If cv = 1 Then
                                    frm1.ColorBackground()
                                Else
                                    frm1.BlackBackground()
                                End If
                                frm1.Show()

                            End If
                            ' When the dialog returns normally, ToolStripMenuItem5a is clicked
                            ' twice, here and after the Try. If the dialog or the window setup
                            ' throws, it is clicked only once.
                            ToolStripMenuItem5a.PerformClick()
                        Catch
                        End Try
                        ToolStripMenuItem5a.PerformClick()
                        Return

                End Select
            Else
                ' A preset hlssource opens a mode-8 window and is then set to Nothing, so the next
                ' call asks the user again.
                If hlssource <> vbNullString Then

                    Dim child0 As frmblank
                    For Each child0 In MdiChildren
                        child0.WindowState = FormWindowState.Normal
                    Next
                    Dim frm5 As New frmblank(8)
                    mdicount += 1
                    count += 1
                    frm5.MdiParent = Me
                    frm5.rd0 = rd0
                    frm5.pt1029384756 = pt1029384756
                    frm5.windowcount = count
                    frmblank.pictureFolder = pictureFolder
                    frm5.pictureFileList = pictureFileList.ToList
                    frm5.pictureFileList2 = pictureFileList.ToList
                    frm5.pictureFileList.Sort()
                    frm5.pictureFileList2.Sort()
                    frm5.hlssource = hlssource
                    frm5.loading = 8
                    hlssource = Nothing
                    If cv = 1 Then
                        frm5.ColorBackground()
                    Else
                        frm5.BlackBackground()
                    End If
                    frm5.Show()
                    ToolStripMenuItem5a.PerformClick()
                End If
            End If
        Else

            ' With the check failed, only local playlist files can be opened, and only while fewer
            ' than 6 children exist.
            If MdiChildren.Count < 6 Then
                OpenFileDialog2.Title = "Load Playlist"
                OpenFileDialog2.InitialDirectory = pictureFolder
                OpenFileDialog2.Filter = playlistfiletypes.ToString
                Try
                    If OpenFileDialog2.ShowDialog() = DialogResult.OK Then
                        Dim child0 As frmblank
                        For Each child0 In MdiChildren
                            child0.WindowState = FormWindowState.Normal
                        Next
                        Dim frm1 As New frmblank(2)
                        mdicount += 1
                        count += 1
                        frm1.MdiParent = Me
                        frm1.rd0 = rd0
                        frm1.pt1029384756 = pt1029384756
                        frm1.windowcount = count
                        frmblank.pictureFolder = pictureFolder
                        frm1.playlistfilepath = OpenFileDialog2.FileName.ToString
                        frm1.loading = 2
                        If cv = 1 Then
                            frm1.ColorBackground()
                        Else
                            frm1.BlackBackground()
                        End If
                        frm1.Show()
                    End If
                    ToolStripMenuItem5a.PerformClick()
                Catch
                End Try
                ToolStripMenuItem5a.PerformClick()

            Else
                ' This is the same limit response as in the other openers: the prompt, the two
                ' disabled menu items and msgvar set to 1.
                reregisterprompt()
                AddNewAToolStripMenuItem.Enabled = False
                msgvar = 1
                openfolderexplorerToolStripMenuItem3.Enabled = False
                msgvar = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only sets closevar on the child whose Panel1 has focus; this handler does not call Close. If
    ''' no Panel1 has focus, nothing changes.
    ''' </summary>
    Private Sub CloseHToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseHToolStripMenuItem.Click
        Dim child As frmblank
        For Each child In MdiChildren
            If child.Panel1.Focused Then
                child.closevar = 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reloads media only in the child whose Panel1 has focus, then applies the background chosen
    ''' by cv again.
    ''' </summary>
    Private Sub RandomRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RandomRToolStripMenuItem.Click
        Dim child As frmblank
        For Each child In MdiChildren
            If child.Panel1.Focused Then
                child.MdiParent = Me
                child.loadvideo()
                If cv = 1 Then
                    child.ColorBackground()
                Else
                    child.BlackBackground()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each of these handlers forwards to a ToolStripMenuItem through PerformClick, so its
    ''' behaviour is that item's handler.
    ''' </summary>
    Private Sub SortAllSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SortAllSToolStripMenuItem.Click
        ToolStripMenuItem5a.PerformClick()
    End Sub

    Private Sub RefreshAllControlToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshAllControlToolStripMenuItem.Click
        ToolStripMenuItem3a.PerformClick()
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause; when called, it clicks ToolStripMenuItem6a.
    ''' </summary>
    Private Sub ColorizeAllCToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ToolStripMenuItem6a.PerformClick()
    End Sub

    Private Sub SlideshowAllEnterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SlideshowAllEnterToolStripMenuItem.Click
        ToolStripMenuItem10a.PerformClick()
    End Sub

    Private Sub ClearAllEToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearAllEToolStripMenuItem.Click
        ToolStripMenuItem7a.PerformClick()
    End Sub

    ''' <summary>
    ''' Flips Timer1 on or off in the child whose Panel1 has focus. Like
    ''' ColorizeAllCToolStripMenuItem_Click, it has no Handles clause.
    ''' </summary>
    Private Sub StartstopXToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim child As frmblank
        For Each child In MdiChildren
            If child.Panel1.Focused Then
                If child.Timer1.Enabled = False Then
                    child.Timer1.Enabled = True
                Else
                    child.Timer1.Enabled = False
                End If

            End If
        Next
    End Sub
End Class
