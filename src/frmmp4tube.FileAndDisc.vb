' Opens and manages the frmblank child windows of this MDI parent form: a folder slideshow, a
' single picked file with its sibling files, or a disc folder. Each child is built with a
' constructor argument and loading value of 4, 1 or 5, and gets the next window count before Show.
' After a child is added, the existing children are restored to Normal and the ToolStripMenuItem5a
' handler is triggered. A shared gate on pt1029384756, rd0, key0, registered and securityvar
' decides whether the child count is open or capped below six. createreadstartpath loads rd0,
' key0, securityvar and the start folder from a one-line file that feeds that gate, and other
' members toggle full screen, the recorder toolbar and each child's visualization preset.
Imports PVS.MediaPlayer
Imports System.Security.Cryptography
Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports System.Net.Mail
Imports System.Net.Mime.MediaTypeNames
Imports System.Drawing.Bitmap
Imports Microsoft.Win32.SafeHandles
Imports WMPLib
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl

Imports CSScreenRecorder
Imports Gnostice.Common

Imports Microsoft.Web.WebView2.Core

Imports System.Drawing.Printing
Imports Microsoft.WindowsAPICodePack.Dialogs

Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shutdown path: hides the tray icon, disposes GIF, stops and disposes the screen recorder,
    ''' then ends the process with exit code 0 through Environment.Exit.
    ''' </summary>
    Public Sub closingfunction()
        ' The tray icon is hidden first so it does not linger in the notification area once the
        ' process ends.
        NotifyIcon1.Visible = False
        GIF.Dispose()
        ' Stop and Dispose share one empty Catch, so a recorder that is not running or is already
        ' disposed cannot block the exit; a Stop that throws also skips Dispose.
        Try
            ScreenRecorder.Stop()
            ScreenRecorder.Dispose()
        Catch
        End Try

        Environment.Exit(0)
        Me.Close()

        Try
            Do While Me.Created
                If Not MdiChildren.Count = 0 Then
                    ToolStripMenuItem7a.PerformClick()
                    Me.Close()
                Else
                    Me.Close()
                End If
                Me.Close()
            Loop
            Me.Close()
        Catch
            Me.Close()
        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns wheel motion over the context menu into arrow keys sent to the focused control, so the
    ''' wheel moves through the menu items; a positive Delta (wheel pushed away) sends UP, and zero
    ''' or negative sends DOWN.
    ''' </summary>
    Private Sub ContextMenuStrip1_MouseWheel(sender As Object, e As MouseEventArgs) Handles ContextMenuStrip1.MouseWheel
        If e.Delta > 0 Then
            SendKeys.Send("{UP}")
        Else
            SendKeys.Send("{DOWN}")
        End If
    End Sub

    ''' <summary>
    ''' Opens the current pictureFolder as a new hidden child in loading mode 4, using sorted copies
    ''' of pictureFileList. The licensed branch has no child limit, and the other branch opens one
    ''' only while fewer than six children exist. Any exception is swallowed by the outer empty
    ''' Catch.
    ''' </summary>
    Public Sub opengrid()
        Try

            ' The licensed condition needs all five values at once: pt1029384756 equal to PRO,
            ' non-empty rd0 and key0, and registered and securityvar both 1. Failing any one of
            ' them falls to the capped branch below.
            If pt1029384756 = "PRO" And rd0 <> "" And key0 <> "" And registered = 1 And securityvar = 1 Then
                'the following code checks to see if we are aiming to reopen a folder
                If Not pictureFolder = Nothing Then
                    ' Reached only for a non-empty pictureFolder, because a VB String equals
                    ' Nothing when it is empty. An empty file list shows a warning and opens no
                    ' child.
                    If pictureFileList.Count = 0 Then
                        MsgBox("There are no supported filetypes in the selected folder.", MsgBoxStyle.Exclamation, " ")
                    Else
                        For Each frm As frmblank In MdiChildren
                            frm.WindowState = FormWindowState.Normal
                        Next 'we need to make sure to adjust window locations so all get seen
                        ' mdicount and count both rise once per child, and count is copied into
                        ' windowcount, so each child created here gets the next number in
                        ' sequence.
                        Dim f As New frmblank(4)
                        mdicount += 1
                        count += 1
                        f.MdiParent = Me
                        f.rd0 = rd0
                        f.pt1029384756 = pt1029384756
                        f.pictureFolder = pictureFolder
                        f.windowcount = count
                        'we now need to make the window invisible so as to not damage our normal slideshow...
                        f.Visible = False
                        ' ToList gives the child two separate lists, so sorting or changing them
                        ' leaves both the parent's pictureFileList and the other list untouched.
                        f.pictureFileList = pictureFileList.ToList
                        f.pictureFileList2 = pictureFileList.ToList
                        f.pictureFileList.Sort()
                        f.pictureFileList2.Sort()
                        f.pictureFolder3 = pictureFolder
                        f.playlistfilepath = Nothing
                        ' loading is set to 4 to match the constructor argument; playdisc reads
                        ' loading on existing children to tell disc windows from the others.
                        f.loading = 4
                        f.Show() 'the video will start to load, however, the first element is currently invisible to the screen
                        ' Runs the ToolStripMenuItem5a handler after Show, the same step every
                        ' opener here takes once a child is added.
                        ToolStripMenuItem5a.PerformClick()
                    End If
                End If
            Else
                ' The unlicensed branch repeats the licensed steps, but only while the parent has
                ' fewer than six children.
                If Me.MdiChildren.Count < 6 Then
                    'the following code checks to see if we are aiming to reopen a folder
                    If Not pictureFolder = Nothing Then
                        If pictureFileList.Count = 0 Then
                            MsgBox("There are no supported filetypes in the selected folder.", MsgBoxStyle.Exclamation, " ")
                        Else
                            For Each frm As frmblank In MdiChildren
                                frm.WindowState = FormWindowState.Normal
                            Next 'we need to make sure to adjust window locations so all get seen
                            Dim f As New frmblank(4)
                            mdicount += 1
                            count += 1
                            f.MdiParent = Me
                            f.rd0 = rd0
                            f.pt1029384756 = pt1029384756
                            f.pictureFolder = pictureFolder
                            f.windowcount = count
                            'we now need to make the window invisible so as to not damage our normal slideshow...
                            f.Visible = False
                            f.pictureFileList = pictureFileList.ToList
                            f.pictureFileList2 = pictureFileList.ToList
                            f.pictureFileList.Sort()
                            f.pictureFileList2.Sort()
                            f.pictureFolder3 = pictureFolder
                            f.playlistfilepath = Nothing
                            f.loading = 4
                            f.Show() 'the video will start to load, however, the first element is currently invisible to the screen
                            ToolStripMenuItem5a.PerformClick()
                        End If
                    End If

                Else
                    ' At six or more children no window opens; instead reregisterprompt runs, the
                    ' add and folder menu items are disabled and msgvar is set to 1.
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

    ''' <summary>
    ''' Flips tilevar between 0 and 1 while at least one child exists. Only the switch back to 0
    ''' triggers ToolStripMenuItem5a, and with no children the call does nothing.
    ''' </summary>
    Public Sub movearoundswitch()
        If Me.MdiChildren.Count > 0 Then
            If tilevar = 0 Then
                tilevar = 1
            Else
                tilevar = 0
                ToolStripMenuItem5a.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens one picked file in a new child in loading mode 1, and loads every matching file from
    ''' the same folder so the child can step through them starting at the picked one. Licensed
    ''' users have no child limit; others are capped below six, as in opengrid.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11a.Click
        If pt1029384756 = "PRO" And rd0 <> "" And key0 <> "" And registered = 1 And securityvar = 1 Then
            OpenFileDialog1.Title = "Open"
            OpenFileDialog1.InitialDirectory = pictureFolder
            OpenFileDialog1.Filter = openfiletypes.ToString
            ' Cancelling the dialog skips creating the child, but ToolStripMenuItem5a is still
            ' triggered after the If.
            If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                For Each frm As frmblank In MdiChildren
                    frm.WindowState = FormWindowState.Normal
                Next 'we need to make sure to adjust window locations so all get seen
                Dim f As New frmblank(1)
                mdicount += 1
                count += 1
                f.MdiParent = Me
                f.rd0 = rd0
                f.pt1029384756 = pt1029384756
                f.windowcount = count
                'the first element of the new pictureFileList will be the selected picturebox
                f.PictureBox1.ImageLocation = OpenFileDialog1.FileName.ToString
                'the folder of the new pictureFileList will also be the folder of the selected picturebox
                f.pictureFolder = f.PictureBox1.ImageLocation.Substring(0, f.PictureBox1.ImageLocation.LastIndexOf(Path.DirectorySeparatorChar))

                ' The folder is the path up to its last separator, e.g. C:\Pics\b.jpg gives
                ' C:\Pics. Only that top level is scanned, filtered by the filetypes patterns, and
                ' the scan runs twice to fill pictureFileList and pictureFileList2 separately.
                For Each foundFile As String In My.Computer.FileSystem.GetFiles(
                    f.PictureBox1.ImageLocation.Substring(0, f.PictureBox1.ImageLocation.LastIndexOf(Path.DirectorySeparatorChar)),
                    Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, filetypes)
                    f.pictureFileList.Add(foundFile)
                Next

                For Each foundFile2 As String In My.Computer.FileSystem.GetFiles(
                    f.PictureBox1.ImageLocation.Substring(0, f.PictureBox1.ImageLocation.LastIndexOf(Path.DirectorySeparatorChar)),
                    Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, filetypes)
                    f.pictureFileList2.Add(foundFile2)
                Next

                ' The child's cv copies the parent's, with any value other than 1 stored as 0; the
                ' same test picks ColorBackground or BlackBackground below.
                If cv = 1 Then
                    f.cv = 1
                Else
                    f.cv = 0
                End If

                ' Only pictureFileList is sorted, so pictureFileList2 keeps the order GetFiles
                ' returned.
                f.pictureFileList.Sort()
                ' selection is looked up after sorting so it indexes the sorted list, e.g. files
                ' c, a, b sort to a, b, c, and picking b gives 1. A picked file whose extension is
                ' not in filetypes is not in the list and gives -1.
                f.selection = f.pictureFileList.IndexOf(OpenFileDialog1.FileName.ToString)
                f.loading = 1

                If cv = 1 Then
                    f.ColorBackground()
                Else
                    f.BlackBackground()
                End If

                f.Show() 'the video will start to load, however, the first element is currently invisible to the screen
            End If
            ToolStripMenuItem5a.PerformClick()
        Else
            If Me.MdiChildren.Count < 6 Then
                OpenFileDialog1.Title = "Open"
                OpenFileDialog1.InitialDirectory = pictureFolder
                OpenFileDialog1.Filter = openfiletypes.ToString
                If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                    For Each frm As frmblank In MdiChildren
                        frm.WindowState = FormWindowState.Normal
                    Next 'we need to make sure to adjust window locations so all get seen
                    Dim f As New frmblank(1)
                    mdicount += 1
                    count += 1
                    f.MdiParent = Me
                    f.rd0 = rd0
                    f.pt1029384756 = pt1029384756
                    f.windowcount = count
                    'the first element of the new pictureFileList will be the selected picturebox
                    f.PictureBox1.ImageLocation = OpenFileDialog1.FileName.ToString
                    'the folder of the new pictureFileList will also be the folder of the selected picturebox
                    f.pictureFolder = f.PictureBox1.ImageLocation.Substring(0, f.PictureBox1.ImageLocation.LastIndexOf(Path.DirectorySeparatorChar))

                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(
                        f.PictureBox1.ImageLocation.Substring(0, f.PictureBox1.ImageLocation.LastIndexOf(Path.DirectorySeparatorChar)),
                        Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, filetypes)
                        f.pictureFileList.Add(foundFile)
                    Next

                    For Each foundFile2 As String In My.Computer.FileSystem.GetFiles(
                        f.PictureBox1.ImageLocation.Substring(0, f.PictureBox1.ImageLocation.LastIndexOf(Path.DirectorySeparatorChar)),
                        Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, filetypes)
                        f.pictureFileList2.Add(foundFile2)
                    Next

                    If cv = 1 Then
                        f.cv = 1
                    Else
                        f.cv = 0
                    End If

                    f.pictureFileList.Sort()
                    f.selection = f.pictureFileList.IndexOf(OpenFileDialog1.FileName.ToString)
                    f.loading = 1
                    If cv = 1 Then
                        f.ColorBackground()
                    Else
                        f.BlackBackground()
                    End If
                    f.Show() 'the video will start to load, however, the first element is currently invisible to the screen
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

    End Sub

    ''' <summary>
    ''' Opens a user-chosen folder as a borderless disc child in loading mode 5. This is allowed
    ''' only when there are no children or when every enumerated child is a disc window. The
    ''' licensed and capped branches differ only in the six-child limit.
    ''' </summary>
    Public Sub playdisc()
        Try
            If pt1029384756 = "PRO" And rd0 <> "" And key0 <> "" And registered = 1 And securityvar = 1 Then
                If FolderBrowserDialog4.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    Dim me12 = False
                    Dim me12a As Integer
                    Dim tilefinder As String
                    ' tilevar is saved in tilefinder and forced to 0 while the disc window is
                    ' created, then restored on both the success path and the refusal path.
                    ' tilefinder is a String that holds 1 or 0 through implicit conversion.
                    If tilevar = 1 Then
                        tilefinder = 1
                    Else
                        tilefinder = 0
                    End If
                    tilevar = 0

                    Try
                        ' me12 ends True only when every child enumerated is a disc window; the
                        ' first other child clears it and ends the loop.
                        For Each frm18 As frmblank In MdiChildren
                            ' Example: children with loading 5 and 5 leave me12 True, while
                            ' children with loading 5 and 1 leave it False at the second child.
                            ' With no children me12 stays False, which is why the test below also
                            ' checks the count.
                            If frm18.loading = 5 Then
                                me12 = True
                                me12a = me12a + 1
                            Else
                                me12 = False
                                Exit For
                            End If
                        Next
                    Catch
                    End Try
                    ' A disc window opens only when no child exists or every child is itself a
                    ' disc window.
                    If MdiChildren.Count = 0 Or me12 = True Then
                        ' A child that is not a frmblank makes the For Each cast throw, and the
                        ' Catch then restores only the active child.
                        Try
                            For Each frm As frmblank In MdiChildren
                                frm.WindowState = FormWindowState.Normal
                            Next 'we need to make sure to adjust window locations so all get seen
                        Catch
                            ActiveMdiChild.WindowState = FormWindowState.Normal
                        End Try

                        If me12 = True Or MdiChildren.Count = 0 Then
                            Dim fgkdv As New frmblank(5)
                            mdicount += 1
                            count += 1
                            fgkdv.MdiParent = Me
                            fgkdv.windowcount = count
                            fgkdv.loading = 5
                            fgkdv.filelocation3 = FolderBrowserDialog4.SelectedPath.ToString

                            ' The disc window is shown without a border and receives only
                            ' windowcount, loading and the selected folder path, not the rd0 and
                            ' pt1029384756 values the other openers pass.
                            fgkdv.FormBorderStyle = Windows.Forms.FormBorderStyle.None

                            fgkdv.Show()

                            ToolStripMenuItem5a.PerformClick()

                            If tilefinder = 1 Then
                                tilevar = 1
                            Else
                                tilevar = 0
                            End If

                        End If
                    Else
                        ' On refusal tilevar is restored before the message, so the earlier tiling
                        ' state survives.
                        If tilefinder = 1 Then tilevar = 1 Else tilevar = 0
                        MsgBox("The DVD/Blu-ray disc player requires all other player instances to be closed initially in order to function correctly. Please close every other open instance of the player and try again.", MsgBoxStyle.Exclamation, " ")
                    End If
                End If
            Else
                If Me.MdiChildren.Count < 6 Then
                    If FolderBrowserDialog4.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        Dim me12 = False
                        Dim me12a As Integer
                        Dim tilefinder As String
                        If tilevar = 1 Then
                            tilefinder = 1
                        Else
                            tilefinder = 0
                        End If
                        tilevar = 0

                        Try
                            For Each frm18 As frmblank In MdiChildren
                                If frm18.loading = 5 Then
                                    me12 = True
                                    me12a = me12a + 1
                                Else
                                    me12 = False
                                    Exit For
                                End If
                            Next
                        Catch
                        End Try
                        If MdiChildren.Count = 0 Or me12 = True Then
                            Try
                                For Each frm As frmblank In MdiChildren
                                    frm.WindowState = FormWindowState.Normal
                                Next 'we need to make sure to adjust window locations so all get seen
                            Catch
                                ActiveMdiChild.WindowState = FormWindowState.Normal
                            End Try

                            If me12 = True Or MdiChildren.Count = 0 Then
                                Dim fgkdv As New frmblank(5)
                                mdicount += 1
                                count += 1
                                fgkdv.MdiParent = Me
                                fgkdv.windowcount = count
                                fgkdv.loading = 5
                                fgkdv.filelocation3 = FolderBrowserDialog4.SelectedPath.ToString

                                fgkdv.FormBorderStyle = Windows.Forms.FormBorderStyle.None

                                fgkdv.Show()

                                ToolStripMenuItem5a.PerformClick()

                                If tilefinder = 1 Then
                                    tilevar = 1
                                Else
                                    tilevar = 0
                                End If
                            End If
                        Else
                            If tilefinder = 1 Then tilevar = 1 Else tilevar = 0
                            MsgBox("The DVD/Blu-ray disc player requires all other player instances to be closed initially in order to function correctly. Please close every other open instance of the player and try again.", MsgBoxStyle.Exclamation, " ")
                        End If
                    End If
                Else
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

    ''' <summary>
    ''' After a Yes answer, cycles every child's audio visualization preset through 0, 1, 2, 3 and
    ''' back to 0. Values are reported one higher than they are stored.
    ''' </summary>
    Public Sub changecurrenteffect()
        Try
            If MdiChildren.Count = 0 Then
                MsgBox("This is the media player audio visualization setting interface. Please open up a media file, press F6, and restart the program for any changes to take effect.", MsgBoxStyle.Information, " ")
            Else
                ' The loop leaves settingsvar2 holding the last child's value, which is shown as
                ' the current setting even when the children differ.
                Dim settingsvar2 As Integer = 0
                For Each frm16 As frmblank In Me.MdiChildren
                    settingsvar2 = frm16.settingsvar
                Next
                Dim the4 As Integer
                Dim b As MsgBoxResult = MsgBox("Would you like to increase the media player audio visualization setting?" + vbNewLine +
                           "The current value is: " & settingsvar2 + 1, MsgBoxStyle.YesNo, " ")
                Select Case b
                    Case MsgBoxResult.Yes
                        For Each frm17 As frmblank In MdiChildren
                            ' Example: a child at 3 gets preset 0 and the message reports 1. A
                            ' child whose settingsvar lies outside 0 to 3 is left as it is.
                            If frm17.settingsvar = 0 Then
                                frm17.SetCurrentEffectPreset(1)
                                the4 = 1
                            ElseIf frm17.settingsvar = 1 Then
                                frm17.SetCurrentEffectPreset(2)
                                the4 = 2
                            ElseIf frm17.settingsvar = 2 Then
                                frm17.SetCurrentEffectPreset(3)
                                the4 = 3
                            ElseIf frm17.settingsvar = 3 Then
                                frm17.SetCurrentEffectPreset(0)
                                the4 = 0
                            End If
                        Next
                        ' the4 holds the value set on the last child handled, and stays 0 if no
                        ' child was in range.
                        MsgBox("The media player audio visualization setting is now: " & the4 + 1, MsgBoxStyle.Information, " ")
                    Case MsgBoxResult.No
                End Select
            End If
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Switches the parent between a normal window with its menu and a borderless maximized one,
    ''' then reapplies the aspect-ratio mode to the children. Children are disabled while this runs
    ''' and enabled again at the end.
    ''' </summary>
    Public Sub fullscreen()
        Try
            ' DirectCast makes a child that is not a frmblank throw, and the outer empty Catch
            ' swallows it.
            For Each frm In MdiChildren
                Dim childForm As frmblank = DirectCast(frm, frmblank)
                childForm.Enabled = False
                childForm.Label1.Height = 40

            Next

            ' Not binds looser than =, and a Boolean equals Nothing when it is False. So this
            ' branch needs a visible menu and a Normal window, the ElseIf needs a hidden menu and
            ' a Maximized window, and any other pairing changes nothing.
            If Not MenuStrip2.Visible = Nothing And WindowState = FormWindowState.Normal Then
                MenuStrip2.Visible = False
                FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
                WindowState = FormWindowState.Maximized
            ElseIf MenuStrip2.Visible = Nothing And WindowState = FormWindowState.Maximized Then
                ' Leaving full screen shows the menu and returns to Normal, with FormBorderStyle
                ' set to None as well, then restores each child and triggers ToolStripMenuItem5a.
                MenuStrip2.Visible = True
                FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
                WindowState = FormWindowState.Normal
                For Each frm As frmblank In MdiChildren
                    frm.WindowState = FormWindowState.Normal
                Next

                ToolStripMenuItem5a.PerformClick()

            End If

            ' Every child's var5 is reset to 0, and the parent's var5 is set from the first
            ' checked aspect menu item in the order preserve, random, set (1, 2, 3). With none
            ' checked, the parent's var5 keeps its old value; both refresh methods then run.
            For Each frm In MdiChildren
                Dim childForm As frmblank = DirectCast(frm, frmblank)
                childForm.var5 = 0
            Next

            If preserveAspectRatioToolStripMenuItem1.Checked Then
                var5 = 1
            ElseIf RandomAspectRatioToolStripMenuItem.Checked Then
                var5 = 2
            ElseIf SetAspectRatioToolStripMenuItem.Checked Then
                var5 = 3
            End If

            setaspectratiorefresh()
            randomaspectratiorefresh()

            For Each frm In MdiChildren
                Dim childForm As frmblank = DirectCast(frm, frmblank)
                childForm.Enabled = True
                childForm.Label1.Height = 40

            Next
        Catch
        End Try

    End Sub

    Private Sub ChangeDefaultFolderF4ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChangeDefaultFolderF4ToolStripMenuItem.Click
        newhomefolder()
    End Sub

    Private Sub PausePlayToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PausePlayToolStripMenuItem.Click
        ' Only a child whose Panel1 holds the focus is toggled, so at most one child pauses or
        ' plays.
        For Each frm As frmblank In MdiChildren
            If frm.Panel1.Focused = True Then
                frm.pauseplay()
            End If
        Next
    End Sub

    Private Sub ViewMultipleFoldersToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ViewMultipleFoldersToolStripMenuItem1.Click
        multipleyes()
    End Sub

    Private Sub ScanFramesOnToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScanFramesOnToolStripMenuItem.Click
        playrandomframes()
    End Sub

    ''' <summary>
    ''' Shows or hides the recorder toolbar ToolStrip2, filling its codec list the first time it is
    ''' shown, then reruns both aspect-ratio refreshes. Its gate is looser than the others:
    ''' pt1029384756, rd0 and key0 only need to be non-empty with registered equal to 1, and
    ''' securityvar is not checked.
    ''' </summary>
    Public Sub save()

        If Not pt1029384756 = "" And Not rd0 = "" And Not key0 = "" And registered = 1 Then

            For Each frm As frmblank In MdiChildren
                frm.Label1.Height = 40
            Next

            ' Layout is triggered through ToolStripMenuItem5a on both show and hide, but only
            ' while FullAspectRatioToolStripMenuItem is unchecked.
            If ToolStrip2.Visible = False Then
                ToolStrip2.Visible = True
                If FullAspectRatioToolStripMenuItem.Checked = False Then
                    ToolStripMenuItem5a.PerformClick()
                End If

                ' The list is filled only while it is empty, so toggling the toolbar again does
                ' not add the codecs twice.
                If ToolStripComboBox3.Items.Count = 0 Then

                    Try
                        For Each codec As CSScreenRecorder.ScreenRecorder.Codecs In ScreenRecorder.GetCodecs
                            ToolStripComboBox3.Items.Add(codec.CodecName)
                        Next
                    Catch

                    End Try

                    ' The two removals drop the first codec and then the third of those left,
                    ' which is the fourth original: A, B, C, D, E becomes B, C, E. Each removal
                    ' has its own Try, so a list that is too short skips it without stopping the
                    ' rest.
                    Try
                        ToolStripComboBox3.Items.RemoveAt(0)
                    Catch

                    End Try

                    Try
                        ToolStripComboBox3.Items.RemoveAt(2)
                    Catch

                    End Try

                    ' The first remaining codec becomes the default selection.
                    ToolStripComboBox3.SelectedIndex = 0

                End If

            Else
                ToolStrip2.Visible = False
                If FullAspectRatioToolStripMenuItem.Checked = False Then
                    ToolStripMenuItem5a.PerformClick()
                End If
            End If

            setaspectratiorefresh()
            randomaspectratiorefresh()
        End If
    End Sub

    Private Sub changeuimodeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles changeuimodeToolStripMenuItem.Click
        changeuimode()
    End Sub

    Private Sub makeplaylistoolStripMenuItem_Click(sender As Object, e As EventArgs)
        loadplaylist()
    End Sub

    ''' <summary>
    ''' Reads or creates a one-line file in the roaming AppData folder, named after programname with
    ''' spaces turned into underscores, e.g. My App gives My_App_startfolder.txt. An existing file
    ''' sets securityvar, rd0, key0, pictureFolder, startuppath, sv and fv. A missing file is
    ''' created from the current values, with the Desktop as the folder, and any error is swallowed
    ''' by the empty Catch.
    ''' </summary>
    Public Sub createreadstartpath()
        Try

            'save a new file in our user app directory that will store the startup path for our program should it close down
            Dim startupfilepath As String = (System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) _
            & "\" & programname.Replace(" ", "_") & "_startfolder.txt")

            Dim initialstartfolder As String

            Dim readstartfolderstream As StreamReader
            Dim writestartfolderstream As StreamWriter

            If System.IO.File.Exists(startupfilepath) = True Then

                readstartfolderstream = My.Computer.FileSystem.OpenTextFileReader(startupfilepath)
                ' Only the first line is read. It holds the securityvar digit and a colon, the
                ' folder starting at index 2, a < or > marker, then an asterisk, rd0, another
                ' asterisk and key0.
                initialstartfolder = readstartfolderstream.ReadLine()

                If initialstartfolder <> "" Then
                    ' A line containing 0: sets securityvar to 0 before 1: is tested, and a line
                    ' with neither leaves securityvar unchanged.
                    If initialstartfolder.Contains("0:") _
                 And initialstartfolder <> "" Then
                        securityvar = 0
                    ElseIf initialstartfolder.Contains("1:") _
                 And initialstartfolder <> "" Then
                        securityvar = 1
                    End If

                    If initialstartfolder.Contains("*") And initialstartfolder <> "" Then
                        ' rd0 is the text between the first and last asterisk, and key0 is all
                        ' text after the last one, e.g. 1:C:\Pics<*abc*def gives rd0 abc and key0
                        ' def.
                        rd0 = initialstartfolder.Substring(initialstartfolder.IndexOf("*") + 1,
                            initialstartfolder.LastIndexOf("*") - initialstartfolder.IndexOf("*") - 1)
                        key0 = initialstartfolder.Substring(initialstartfolder.LastIndexOf("*") + 1)
                    End If

                    ' The marker sets sv to the marker character and fv to 1 for < or 0 for >. The
                    ' folder is the text from index 2 up to the marker, so the example above gives
                    ' C:\Pics, which becomes both pictureFolder and startuppath.
                    If initialstartfolder.Contains("<") And initialstartfolder <> "" Then
                        sv = "<"
                        fv = 1
                        pictureFolder = initialstartfolder.Substring(2, initialstartfolder.IndexOf("<") - 2)
                        startuppath = pictureFolder
                    ElseIf initialstartfolder.Contains(">") And initialstartfolder <> "" Then
                        sv = ">"
                        fv = 0
                        pictureFolder = initialstartfolder.Substring(2, initialstartfolder.IndexOf(">") - 2)
                        startuppath = pictureFolder
                    End If
                End If

                readstartfolderstream.Close()

            Else

                ' A missing file is created with the Desktop as its folder; pictureFolder is not
                ' assigned on this path.
                initialstartfolder = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)

                writestartfolderstream = My.Computer.FileSystem.OpenTextFileWriter(startupfilepath, False)

                ' The marker follows fv, with < for 1 and > for any other value, and the read
                ' branch above turns it back into fv, so the same line round-trips.
                If fv = 1 Then
                    writestartfolderstream.Write(securityvar & ":" & initialstartfolder.ToString &
                        "<*" & rd0 & "*" & key0)
                Else
                    writestartfolderstream.Write(securityvar & ":" & initialstartfolder.ToString &
                        ">*" & rd0 & "*" & key0)
                End If

                writestartfolderstream.Close()

            End If

        Catch
        End Try
    End Sub

End Class
