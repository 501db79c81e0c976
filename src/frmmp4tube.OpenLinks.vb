' Opens new frmblank MDI child windows inside this form, either for a web link (opennewlink) or
' for a folder with two supplied file lists (the two explorer variants), and shows the
' registration prompt when no window may be opened. Each method first tests a five-part condition
' on pt1029384756, rd0, key0, registered and securityvar; while it holds there is no window limit,
' otherwise a window is opened only while fewer than six MDI children exist. A new child gets rd0,
' pt1029384756, the next value of the shared count and its own copies of the file lists.
' Afterwards every child is set to the Normal state and ToolStripMenuItem5a's click is raised.
' Exceptions are caught and discarded, so a failed open shows nothing and keeps any state already
' changed.
Imports System.IO, System.Text, System.ComponentModel
Imports System.Web
Imports Accessibility
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Security.Permissions
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Linq
Imports System.Windows.Forms

Imports Branotix.PVS.MediaPlayer
Imports System.Text.Json
Imports Gnostice.Core
Imports Gnostice.Controls.WinForms
Imports Branotix.CredentialsManager.ManagedCredential
Imports Microsoft.Web.WebView2.WinForms
Imports Microsoft.Web.WebView2.Core
Imports System.Net.Http
Imports System.Text.Json.Serialization


Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form

    Const version As String = "Branotix v3.7.2.6"

    ''' <summary>
    ''' Opens link in a new frmblank created with 7 and loading 7, or, when link is empty, only
    ''' clears lastvar on all children. A Nothing link makes ToString throw, and the outer Catch
    ''' ends the call with nothing opened.
    ''' </summary>
    Public Sub opennewlink(link As String)
        Try
            ' All five parts must hold for the unlimited path. If any part fails, control falls to
            ' the child-count test, so such callers are capped at six MDI children.
            If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then

                ' A non-empty parent pictureFileList is copied into the new window. An empty one
                ' makes the new window copy its lists from an existing child instead.
                If pictureFileList.Count <> 0 Then

                    Dim ss As String

                    ss = link.ToString()

                    ' An empty link opens nothing and goes to the Else below, which clears lastvar
                    ' on every child. The menu click and the Normal-state loop still run
                    ' afterwards.
                    If ss <> "" Then

                        If ss = "http://www.youtube.com/" OrElse ss = "http://www.youtube.com" OrElse ss = "https://www.youtube.com/" OrElse ss = "https://www.youtube.com" OrElse ss = "www.youtube.com/" OrElse ss = "www.youtube.com" Then
                            ss = "youtube.com"
                        End If

                        ' The counters are raised before the window is shown and are never lowered
                        ' in these methods. For example, with count at 3 the new window gets
                        ' windowcount 4.
                        Dim frm As New frmblank(7)
                        mdicount += 1
                        count += 1
                        frm.MdiParent = Me
                        frm.rd0 = rd0
                        frm.loading = 7
                        frm.pt1029384756 = pt1029384756
                        ' pictureFolder is reached through the type name, so it is Shared:
                        ' assigning it changes the value seen by every frmblank, not only this
                        ' one.
                        frmblank.pictureFolder = pictureFolder
                        ' A new List is built from the parent's list, so the Sort below reorders
                        ' only the child's copy and leaves the parent's order alone.
                        frm.pictureFileList = New List(Of String)(pictureFileList)
                        frm.windowcount = count
                        frm.tempurl = ss.ToString()
                        frm.permurl = ss.ToString()
                        ' cv equal to 1 gives the coloured background. Any other value, including
                        ' 0, gives the black one.
                        If cv = 1 Then
                            frm.ColorBackground()
                        Else
                            frm.BlackBackground()
                        End If
                        ' Sorting runs after tempurl and permurl are set and before Show, so the
                        ' window is first shown with its list already in sorted order.
                        frm.pictureFileList.Sort()
                        frm.Show()
                    Else
                        ' For Each with As frmblank casts every MDI child. A child of another form
                        ' type would throw InvalidCastException, and this inner Try absorbs it so
                        ' the menu click below still runs.
                        Try
                            For Each child As frmblank In Me.MdiChildren
                                child.lastvar = 0
                            Next
                        Catch

                        End Try
                    End If

                    ' PerformClick raises the item's Click event and runs its handler once, after
                    ' each open or reset, whatever the link was.
                    ToolStripMenuItem5a.PerformClick()

                Else

                    Dim ss As String

                    ss = link.ToString()

                    If ss <> "" Then

                        If ss = "http://www.youtube.com/" OrElse ss = "http://www.youtube.com" OrElse ss = "https://www.youtube.com/" OrElse ss = "https://www.youtube.com" OrElse ss = "www.youtube.com/" OrElse ss = "www.youtube.com" Then
                            ss = "youtube.com"
                        End If

                        Dim frm As New frmblank(7)
                        mdicount += 1
                        count += 1
                        frm.MdiParent = Me
                        frm.rd0 = rd0
                        frm.loading = 7
                        frm.pt1029384756 = pt1029384756
                        frm.windowcount = count
                        ' The source child is one flagged with lastvar 1 or whose Panel1 has
                        ' focus, and whose loading is not 5. The loop does not stop at the first
                        ' match, so when several children qualify, the last one in MdiChildren
                        ' order supplies both lists.
                        For Each child As frmblank In Me.MdiChildren
                            If Me.MdiChildren.Count > 0 Then

                                If child.lastvar = 1 OrElse child.Panel1.Focused Then
                                    If child.loading <> 5 Then
                                        frmblank.pictureFolder = frmblank.pictureFolder
                                        ' Both lists are copied rather than shared, so later
                                        ' changes in either window do not affect the other.
                                        frm.pictureFileList = New List(Of String)(child.pictureFileList)
                                        frm.pictureFileList2 = New List(Of String)(child.pictureFileList2)
                                    End If
                                End If

                            End If

                        Next
                        ' tempurl and permurl start with the same normalized string.
                        frm.tempurl = ss.ToString()
                        frm.permurl = ss.ToString()
                        If cv = 1 Then
                            frm.ColorBackground()
                        Else
                            frm.BlackBackground()
                        End If
                        frm.pictureFileList.Sort()
                        frm.Show()
                    Else
                        Try
                            For Each child As frmblank In Me.MdiChildren
                                child.lastvar = 0
                            Next
                        Catch

                        End Try
                    End If

                    ToolStripMenuItem5a.PerformClick()

                End If

                ' Runs on both the empty-link and the opened-window paths, so any maximized or
                ' minimized child is restored.
                For Each child As frmblank In Me.MdiChildren
                    child.WindowState = System.Windows.Forms.FormWindowState.Normal
                Next

            ElseIf MdiChildren.Count() < 6 Then

                ' Reached only when the registration condition failed and fewer than six MDI
                ' children exist. For example, with five children a sixth opens, and a seventh
                ' attempt goes to the prompt branch. The body mirrors the registered path step for
                ' step.
                If pictureFileList.Count <> 0 Then


                    Dim s As String = ""

                    s = link.ToString()

                    If s <> "" Then

                        If s = "http://www.youtube.com/" OrElse s = "http://www.youtube.com" OrElse s = "https://www.youtube.com/" OrElse s = "https://www.youtube.com" OrElse s = "www.youtube.com/" OrElse s = "www.youtube.com" Then
                            s = "youtube.com"
                        End If

                        Dim frm As New frmblank(7)
                        mdicount += 1
                        count += 1
                        frm.MdiParent = Me
                        frm.rd0 = rd0
                        frm.loading = 7
                        frm.pt1029384756 = pt1029384756
                        frmblank.pictureFolder = pictureFolder
                        frm.pictureFileList = New List(Of String)(pictureFileList)
                        frm.windowcount = count
                        frm.tempurl = s.ToString()
                        frm.permurl = s.ToString()
                        If cv = 1 Then
                            frm.ColorBackground()
                        Else
                            frm.BlackBackground()
                        End If
                        frm.pictureFileList.Sort()
                        frm.Show()
                    Else
                        Try
                            For Each child As frmblank In Me.MdiChildren
                                child.lastvar = 0
                            Next
                        Catch

                        End Try
                    End If

                    ToolStripMenuItem5a.PerformClick()

                Else

                    Dim s As String = ""

                    s = link.ToString()

                    If s <> "" Then

                        If s = "http://www.youtube.com/" OrElse s = "http://www.youtube.com" OrElse s = "https://www.youtube.com/" OrElse s = "https://www.youtube.com" OrElse s = "www.youtube.com/" OrElse s = "www.youtube.com" Then
                            s = "youtube.com"
                        End If

                        Dim frm As New frmblank(7)
                        mdicount += 1
                        count += 1
                        frm.MdiParent = Me
                        frm.rd0 = rd0
                        frm.loading = 7
                        frm.pt1029384756 = pt1029384756
                        frm.windowcount = count
                        ' The same source-child rule as in the registered path applies: the last
                        ' qualifying child wins.
                        For Each child As frmblank In Me.MdiChildren
                            If Me.MdiChildren.Count > 0 Then

                                If child.lastvar = 1 OrElse child.Panel1.Focused Then
                                    If child.loading <> 5 Then
                                        frmblank.pictureFolder = frmblank.pictureFolder
                                        frm.pictureFileList = New List(Of String)(child.pictureFileList)
                                        frm.pictureFileList2 = New List(Of String)(child.pictureFileList2)
                                    End If
                                End If

                            End If

                        Next
                        frm.tempurl = s.ToString()
                        frm.permurl = s.ToString()
                        If cv = 1 Then
                            frm.ColorBackground()
                        Else
                            frm.BlackBackground()
                        End If
                        frm.pictureFileList.Sort()
                        frm.Show()
                    Else
                        Try
                            For Each child As frmblank In Me.MdiChildren
                                child.lastvar = 0
                            Next
                        Catch

                        End Try
                    End If

                    ToolStripMenuItem5a.PerformClick()

                End If

                For Each child As frmblank In Me.MdiChildren
                    child.WindowState = System.Windows.Forms.FormWindowState.Normal
                Next

            Else

                ' With the window limit reached, the prompt's form depends on webviewinstalled. If
                ' it is set, the prompt appears only for a child whose Panel1 is focused and whose
                ' newwindowuri is Nothing, once per such child. If it is not set, the prompt
                ' always appears.
                If webviewinstalled Then
                    For Each child As frmblank In Me.MdiChildren

                        If child.Panel1.Focused Then
                            If child.newwindowuri = Nothing Then

                                reregisterprompt()

                            End If
                        End If

                    Next

                Else

                    reregisterprompt()

                End If

                ' Both menu items are disabled and msgvar set to 1 whatever the user answered in
                ' the prompt, and no window is opened on this path.
                AddNewAToolStripMenuItem.Enabled = False
                msgvar = 1

                openfolderexplorerToolStripMenuItem3.Enabled = False
                msgvar = 1

            End If

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Opens a folder view as a hidden frmblank created with 4 and loading 4. link becomes both the
    ''' Shared pictureFolder and the child's own pictureFolder3, and pf1 and pf2 are copied into the
    ''' two file lists. A Nothing pf1 or pf2 makes the List constructor throw ArgumentNullException,
    ''' which the outer Catch discards.
    ''' </summary>
    Public Sub opennewlinkexplorer(link As String, pf1 As List(Of String), pf2 As List(Of String), selec As Integer)
        Try
            ' The same registration condition and six-child limit as opennewlink apply. Unlike
            ' opennewlink, the link is not normalized, lastvar is not touched, and no background
            ' is chosen.
            If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then

                If pictureFileList.Count <> 0 Then

                    Dim s As String

                    s = link.ToString()

                    If s <> "" Then

                        ' Both sides of the pictureFileList test run identical steps, so the
                        ' parent's own list does not affect what the child receives.
                        Dim frm As New frmblank(4)
                        mdicount += 1
                        count += 1
                        frm.MdiParent = Me
                        frm.rd0 = rd0
                        frm.pt1029384756 = pt1029384756
                        ' Writing link into the Shared frmblank.pictureFolder replaces the folder
                        ' every existing frmblank sees, not only the new window's.
                        frmblank.pictureFolder = s
                        frm.windowcount = count
                        ' Visible is set False before the lists and loading are assigned, and Show
                        ' is called only after all of them, so the window is not displayed while
                        ' half set up.
                        frm.Visible = False
                        frm.pictureFileList = New List(Of String)(pf1)
                        frm.pictureFileList2 = New List(Of String)(pf2)
                        frm.pictureFolder3 = s
                        ' playlistfilepath is cleared so the new window is not tied to any
                        ' playlist file.
                        frm.playlistfilepath = Nothing
                        frm.loading = 4
                        frm.Show()

                    End If

                Else

                    Dim s As String

                    s = link.ToString()

                    If s <> "" Then

                        Dim frm As New frmblank(4)
                        mdicount += 1
                        count += 1
                        frm.MdiParent = Me
                        frm.rd0 = rd0
                        frm.pt1029384756 = pt1029384756
                        frmblank.pictureFolder = s
                        frm.windowcount = count
                        frm.Visible = False
                        frm.pictureFileList = New List(Of String)(pf1)
                        frm.pictureFileList2 = New List(Of String)(pf2)
                        frm.pictureFolder3 = s
                        frm.playlistfilepath = Nothing
                        frm.loading = 4
                        frm.Show()

                    End If

                End If

                ' The Normal-state loop and the menu click run even when link was empty and no
                ' window opened.
                For Each child As frmblank In Me.MdiChildren
                    child.WindowState = System.Windows.Forms.FormWindowState.Normal
                Next

                ToolStripMenuItem5a.PerformClick()

            ElseIf MdiChildren.Count() < 6 Then

                ' Reached only when the registration condition failed and fewer than six MDI
                ' children exist. The steps match the registered path exactly.
                If pictureFileList.Count <> 0 Then

                    Dim s As String = ""

                    s = link.ToString()

                    If s <> "" Then

                        Dim frm As New frmblank(4)
                        mdicount += 1
                        count += 1
                        frm.MdiParent = Me
                        frm.rd0 = rd0
                        frm.pt1029384756 = pt1029384756
                        frmblank.pictureFolder = s
                        frm.windowcount = count
                        frm.Visible = False
                        frm.pictureFileList = New List(Of String)(pf1)
                        frm.pictureFileList2 = New List(Of String)(pf2)
                        frm.pictureFolder3 = s
                        frm.playlistfilepath = Nothing
                        frm.loading = 4
                        frm.Show()

                    End If

                Else

                    Dim s As String = ""

                    s = link.ToString()

                    If s <> "" Then

                        Dim frm As New frmblank(4)
                        mdicount += 1
                        count += 1
                        frm.MdiParent = Me
                        frm.rd0 = rd0
                        frm.pt1029384756 = pt1029384756
                        frmblank.pictureFolder = s
                        frm.windowcount = count
                        frm.Visible = False
                        frm.pictureFileList = New List(Of String)(pf1)
                        frm.pictureFileList2 = New List(Of String)(pf2)
                        frm.pictureFolder3 = s
                        frm.playlistfilepath = Nothing
                        frm.loading = 4
                        frm.Show()

                    End If

                End If

                For Each child As frmblank In Me.MdiChildren
                    child.WindowState = System.Windows.Forms.FormWindowState.Normal
                Next

                ToolStripMenuItem5a.PerformClick()

            Else

                ' Here the prompt is shown without the webviewinstalled and focus tests that
                ' opennewlink uses at the limit.
                reregisterprompt()

                AddNewAToolStripMenuItem.Enabled = False
                msgvar = 1

                openfolderexplorerToolStripMenuItem3.Enabled = False
                msgvar = 1

            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Works like opennewlinkexplorer, with the extra step of passing selec to the new window as
    ''' selection0 before Show, for both the registered path and the limited path.
    ''' </summary>
    Public Sub opennewlinkexplorer2(link As String, pf1 As List(Of String), pf2 As List(Of String), selec As Integer)
        Try
            If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then

                If pictureFileList.Count <> 0 Then

                    Dim s As String

                    s = link.ToString()

                    If s <> "" Then

                        Dim frm As New frmblank(4)
                        mdicount += 1
                        count += 1
                        frm.MdiParent = Me
                        frm.rd0 = rd0
                        frm.pt1029384756 = pt1029384756
                        frmblank.pictureFolder = s
                        frm.windowcount = count
                        frm.Visible = False
                        frm.pictureFileList = New List(Of String)(pf1)
                        frm.pictureFileList2 = New List(Of String)(pf2)
                        frm.pictureFolder3 = s
                        frm.playlistfilepath = Nothing
                        frm.loading = 4
                        ' selection0 is set before Show, so the value is already in place when the
                        ' window is first displayed.
                        frm.selection0 = selec
                        frm.Show()

                    End If

                Else

                    Dim s As String

                    s = link.ToString()

                    If s <> "" Then

                        Dim frm As New frmblank(4)
                        mdicount += 1
                        count += 1
                        frm.MdiParent = Me
                        frm.rd0 = rd0
                        frm.pt1029384756 = pt1029384756
                        frmblank.pictureFolder = s
                        frm.windowcount = count
                        frm.Visible = False
                        frm.pictureFileList = New List(Of String)(pf1)
                        frm.pictureFileList2 = New List(Of String)(pf2)
                        frm.pictureFolder3 = s
                        frm.playlistfilepath = Nothing
                        frm.loading = 4
                        frm.selection0 = selec
                        frm.Show()

                    End If

                End If

                For Each child As frmblank In Me.MdiChildren
                    child.WindowState = System.Windows.Forms.FormWindowState.Normal
                Next

                ToolStripMenuItem5a.PerformClick()

            ElseIf MdiChildren.Count() < 6 Then

                If pictureFileList.Count <> 0 Then

                    Dim s As String = ""

                    s = link.ToString()

                    If s <> "" Then

                        Dim frm As New frmblank(4)
                        mdicount += 1
                        count += 1
                        frm.MdiParent = Me
                        frm.rd0 = rd0
                        frm.pt1029384756 = pt1029384756
                        frmblank.pictureFolder = s
                        frm.windowcount = count
                        frm.Visible = False
                        frm.pictureFileList = New List(Of String)(pf1)
                        frm.pictureFileList2 = New List(Of String)(pf2)
                        frm.pictureFolder3 = s
                        frm.playlistfilepath = Nothing
                        frm.loading = 4
                        frm.selection0 = selec
                        frm.Show()

                    End If

                Else

                    Dim s As String = ""

                    s = link.ToString()

                    If s <> "" Then

                        Dim frm As New frmblank(4)
                        mdicount += 1
                        count += 1
                        frm.MdiParent = Me
                        frm.rd0 = rd0
                        frm.pt1029384756 = pt1029384756
                        frmblank.pictureFolder = s
                        frm.windowcount = count
                        frm.Visible = False
                        frm.pictureFileList = New List(Of String)(pf1)
                        frm.pictureFileList2 = New List(Of String)(pf2)
                        frm.pictureFolder3 = s
                        frm.playlistfilepath = Nothing
                        frm.loading = 4
                        frm.selection0 = selec
                        frm.Show()

                    End If

                End If

                For Each child As frmblank In Me.MdiChildren
                    child.WindowState = System.Windows.Forms.FormWindowState.Normal
                Next

                ToolStripMenuItem5a.PerformClick()

            Else

                reregisterprompt()

                AddNewAToolStripMenuItem.Enabled = False
                msgvar = 1

                openfolderexplorerToolStripMenuItem3.Enabled = False
                msgvar = 1

            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Shows a Yes/No message box, and only a Yes answer goes on to reregister. The callers disable
    ''' their menu items right after this returns, whatever the answer.
    ''' </summary>
    Public Sub reregisterprompt()
        Dim result6 As MsgBoxResult
        ' A single space is passed as the title, so the box shows no caption text.
        result6 = MsgBox("This is the unregistered version of Branotix. For an unlimited number of windows, a web browser, an HLS player, a pdf/doc/docx/txt/html document reader, a xls/xlsx/ods spreadsheet reader, a pdf editor, a local file manager, a customizable slideshow, playlist, frame refresh rate, and slideshow all interval, a gif/mp4 screen recording tool, and the ability to edit or save m3u playlists, please register this software.", MsgBoxStyle.YesNo, " ")
        If result6 = MsgBoxResult.Yes Then
        Else
            Exit Sub

        End If


        ' Reached only after Yes. No returns through the Exit Sub above without calling
        ' reregister.
        reregister()

    End Sub

End Class
