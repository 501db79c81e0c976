' Keeps the MDI child windows of this form in step with the parent and opens new browser-type
' children. Timer2 re-parents and reloads children whose content is not yet showing, then repaints
' their picture boxes, and Timer3 passes the parent's kv flag only to the child whose Panel1 has
' focus. changeuimode clicks the UI-mode menu item on the focused child. openbrowser2 builds a
' frmblank(7) child whose start page depends on whether WebView is installed, whether the licence
' fields pass, and on the user's answer. Each method iterates Me.MdiChildren as frmblank and
' swallows every exception in an empty Catch.
Imports System.Data.OleDb
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Threading.Thread
Imports System.Windows.Forms.AxHost
Imports Microsoft.Win32
Imports System.Net.Mail
Imports System.Linq
Imports System.Windows
Imports WMPLib
Imports Branotix.frmmain
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports System.Net.NetworkInformation
Imports System.Management.Instrumentation
Imports System.Drawing.Imaging
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports Gnostice.Documents.ContentParsers

Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Polling handler that brings children whose main view is still hidden back under this form
    ''' and reloads them. Which view is checked depends on the child's loading value: 7 checks the
    ''' web and PDF controls, 4 checks the grid panels, and any value except 5 checks hlssource.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Try

            ' With no children the tick does nothing and the menu text is left unchanged.
            If Me.MdiChildren.Count <> 0 Then
                If Me.MdiChildren.Count <> 0 Then
                    ToolStripMenuItem10a.Text = "]["

                    Dim openfilelist = Me.MdiChildren()
                    ' The loop variable is typed frmblank, so a child of any other form type
                    ' throws; the empty Catch below then silently ends the whole tick, skipping
                    ' later children and the repaint loop.
                    For Each frm As frmblank In openfilelist
                        ' For loading 7, reload only while webbrowser1control, wb2c and AxAcroPDF1
                        ' are all hidden; once any of them shows, the tick stops touching this
                        ' child.
                        If frm.loading = 7 Then
                            If frm.webbrowser1control.Visible = False AndAlso frm.wb2c.Visible = False AndAlso frm.AxAcroPDF1.Visible = False Then
                                frm.MdiParent = Me
                                frm.loadvideo()
                                ' cv selects the theme after every reload: 1 gives
                                ' ColorBackground, and any other value, including 0, gives
                                ' BlackBackground.
                                If cv = 1 Then
                                    frm.ColorBackground()
                                Else
                                    frm.BlackBackground()
                                End If
                            End If
                        ElseIf frm.loading = 4 Then
                            ' For loading 4, the child counts as not yet loaded while both
                            ' flpGridPanel and NewGrid are hidden.
                            If frm.flpGridPanel.Visible = False AndAlso frm.NewGrid.Visible = False Then
                                frm.MdiParent = Me
                                frm.loadvideo()
                                If cv = 1 Then
                                    frm.ColorBackground()
                                Else
                                    frm.BlackBackground()
                                End If
                            End If
                        ElseIf frm.loading <> 5 AndAlso frm.loading <> 4 AndAlso frm.loading <> 7 Then
                            ' The two earlier branches already handle 4 and 7, so in effect this
                            ' branch covers every loading value except 5; children with loading 5
                            ' are never reloaded by this timer.
                            If frm.hlssource = Nothing Then
                                frm.MdiParent = Me
                                frm.loadvideo()
                                If cv = 1 Then
                                    frm.ColorBackground()
                                Else
                                    frm.BlackBackground()
                                End If
                            End If
                        End If
                    Next
                    ' Only the top-level PictureBox controls of each child are invalidated, so a
                    ' picture box nested inside a panel is not repainted by this loop.
                    For Each child As Form In Me.MdiChildren
                        For Each control As Control In child.Controls
                            If TypeOf control Is PictureBox Then
                                control.Invalidate()
                            End If
                        Next
                    Next
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Copies the parent's kv onto the children. A child gets 1 only when its own Panel1 has focus
    ''' and the parent kv is 1; every other child is reset to 0 on each tick, so at most one child
    ''' holds 1 at a time.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick


        Try
            Dim openfilelist = Me.MdiChildren()
            For Each frm As frmblank In openfilelist


                ' Example: parent kv = 1 with three children, where only the second child's Panel1
                ' is focused; the result is kv 0, 1, 0. If the parent kv is 0, all three become 0.
                If frm.Panel1.Focused = True AndAlso kv = 1 Then
                    frm.kv = 1
                Else
                    frm.kv = 0
                End If
            Next


        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the UI mode of the child that has keyboard focus by clicking that child's own menu
    ''' item, so the mode change logic stays inside frmblank.
    ''' </summary>
    Public Sub changeuimode()
        Try

            ' While Cover is visible the request is ignored entirely.
            If Cover.Visible = False Then
                Dim openfilelist = Me.MdiChildren()
                For Each frm As frmblank In openfilelist


                    ' Only uimode values 0 and 1 trigger the click, and both take the same action;
                    ' a child with any other uimode, or one whose Panel1 is unfocused, is left
                    ' unchanged.
                    If frm.uimode = 0 AndAlso frm.Panel1.Focused = True Then
                        frm.changeuimodetoolstripmenuitem.PerformClick()

                    ElseIf frm.uimode = 1 AndAlso frm.Panel1.Focused = True Then
                        frm.changeuimodetoolstripmenuitem.PerformClick()
                    End If
                Next
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Opens a new browser child (frmblank constructed with 7 and loading set to 7). The outer
    ''' branch follows webviewinstalled and sets the default start page: YouTube when WebView is
    ''' present, Google otherwise. The inner branch follows the licence check: licensed users are
    ''' asked for a home page and may open any number of windows, while others get a fixed page and
    ''' a limit on the number of children.
    ''' </summary>
    Public Sub openbrowser2()
        Try
            ' With WebView present, YouTube is the default page and YouTube addresses are
            ' shortened to "youtube.com" before the child receives them.
            If webviewinstalled = True Then
                ' All five conditions must hold: the field named pt1029384756 equals "PRO", rd0
                ' and key0 are non-empty, and registered and securityvar are both 1. If any one
                ' fails, control drops to the limited branch further down.
                If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then

                    ' When the parent has pictures, the child also gets the shared pictureFolder
                    ' and a copy of the file list; otherwise both are left as the child's own
                    ' defaults.
                    If pictureFileList.Count <> 0 Then
                        Dim url As String = ""
                        ' Yes asks for an address with YouTube pre-filled, No uses Google, and
                        ' Cancel leaves without opening anything and without clicking
                        ' ToolStripMenuItem5a.
                        Dim result As MsgBoxResult = MsgBox("Would you like to set a temporary Home page?", MsgBoxStyle.YesNoCancel, " ")

                        ' Handle the result
                        Select Case result
                            Case MsgBoxResult.Yes
                                ' Code to be executed if 'Yes' is clicked
                                url = InputBox("Please enter a valid web/local URL address.This URL will also be used as the Home page.", " ", "https://www.youtube.com/")

                            Case MsgBoxResult.No
                                ' Code to be executed if 'No' is clicked
                                url = "https://www.google.com/"

                            Case MsgBoxResult.Cancel
                                ' Code to be executed if 'Cancel' is clicked
                                url = ""
                                ' Exit Sub here also skips the window restore and the
                                ' ToolStripMenuItem5a click that follow.
                                Exit Sub
                        End Select
                        Try

                            ' Every existing child is restored to Normal before the new child is
                            ' added, so a maximized child does not take over the new window's
                            ' layout.
                            Dim openfilelist = Me.MdiChildren()
                            For Each frm6 As frmblank In openfilelist
                                frm6.WindowState = FormWindowState.Normal
                            Next
                        Catch
                        End Try
                        ' If the InputBox is left empty or dismissed, url is "", so no child
                        ' opens, but ToolStripMenuItem5a is still clicked afterwards. Entering
                        ' "about:blank" is rejected the same way.
                        If url <> "" AndAlso url <> "about:blank" Then

                            If url = "http://www.youtube.com/" OrElse url = "http://www.youtube.com" OrElse url = "https://www.youtube.com/" OrElse url = "https://www.youtube.com" OrElse url = "www.youtube.com/" OrElse url = "www.youtube.com" Then

                                url = "youtube.com"
                            End If
                            ' mdicount and count are raised only once a child is actually created,
                            ' so a cancelled prompt leaves both counters unchanged.
                            Dim del As New frmblank(7)
                            mdicount += 1
                            ' windowcount receives the value after the increment; if count was 3,
                            ' the new child is given 4.
                            count += 1

                            del.MdiParent = Me
                            del.rd0 = rd0
                            del.loading = 7
                            del.pt1029384756 = pt1029384756
                            ' pictureFolder is assigned through the class name, so it is shared by
                            ' all frmblank instances, not set on this child alone.
                            frmblank.pictureFolder = pictureFolder
                            ' ToList gives the child its own list, so the Sort below reorders only
                            ' the child's copy, never the parent's pictureFileList.
                            del.pictureFileList = pictureFileList.ToList()
                            del.windowcount = count
                            del.tempurl = url.ToString()
                            del.permurl = url.ToString()
                            If cv = 1 Then

                                del.ColorBackground()
                            Else

                                del.BlackBackground()
                            End If
                            ' The list is sorted before Show, so the child's load logic already
                            ' sees it in order.
                            del.pictureFileList.Sort()
                            del.Show()
                        End If
                    Else

                        ' The licensed path again, but with no pictures: the prompt and URL
                        ' handling are the same, and only the folder and list hand-off is left
                        ' out.
                        Dim url As String = ""
                        Dim result As MsgBoxResult = MsgBox("Would you like to set a temporary Home page?", MsgBoxStyle.YesNoCancel, " ")
                        ' Handle the result
                        Select Case result
                            Case MsgBoxResult.Yes
                                ' Code to be executed if 'Yes' is clicked
                                url = InputBox("Please enter a valid web/local URL address.This URL will also be used as the Home page.", " ", "https://www.youtube.com/")

                            Case MsgBoxResult.No
                                ' Code to be executed if 'No' is clicked
                                url = "https://www.google.com/"

                            Case MsgBoxResult.Cancel
                                ' Code to be executed if 'Cancel' is clicked
                                url = ""
                                Exit Sub
                        End Select
                        Try

                            Dim openfilelist = Me.MdiChildren()
                            For Each frm6 As frmblank In openfilelist
                                frm6.WindowState = FormWindowState.Normal
                            Next
                        Catch
                        End Try
                        If url <> "" AndAlso url <> "about:blank" Then
                            If url = "http://www.youtube.com/" OrElse url = "http://www.youtube.com" OrElse url = "https://www.youtube.com/" OrElse url = "https://www.youtube.com" OrElse url = "www.youtube.com/" OrElse url = "www.youtube.com" Then


                                url = "youtube.com"
                            End If
                            Dim del As New frmblank(7)
                            mdicount += 1
                            count += 1

                            del.MdiParent = Me
                            del.rd0 = rd0
                            del.loading = 7
                            del.pt1029384756 = pt1029384756
                            del.windowcount = count
                            del.tempurl = url.ToString()
                            del.permurl = url.ToString()
                            If cv = 1 Then

                                del.ColorBackground()
                            Else

                                del.BlackBackground()
                            End If
                            ' Sorts whatever list the child already holds, because no list from
                            ' the parent was assigned in this branch.
                            del.pictureFileList.Sort()
                            del.Show()
                        End If
                    End If
                    ' Clicked after every licensed request that was not cancelled, whether or not
                    ' a child was opened.
                    ToolStripMenuItem5a.PerformClick()
                Else
                    ' Without the licence, a new child is allowed only while fewer than 6 children
                    ' exist, so at most 6 windows can be open; at 6 or more the registration
                    ' prompt is shown instead.
                    If Me.MdiChildren.Count < 6 Then


                        If pictureFileList.Count <> 0 Then

                            Dim url As String
                            Try

                                Dim openfilelist = Me.MdiChildren()
                                For Each frm6 As frmblank In openfilelist
                                    frm6.WindowState = FormWindowState.Normal
                                Next
                            Catch
                            End Try
                            url = ""

                            ' Unlicensed users get no prompt; the start page is fixed.
                            url = "https://www.youtube.com/"
                            If url <> "" Then
                                Dim del As New frmblank(7)

                                ' The fixed address always matches this list, so the child always
                                ' receives "youtube.com".
                                If url = "http://www.youtube.com/" OrElse url = "http://www.youtube.com" OrElse url = "https://www.youtube.com/" OrElse url = "https://www.youtube.com" OrElse url = "www.youtube.com/" OrElse url = "www.youtube.com" Then


                                    url = "youtube.com"
                                End If
                                mdicount += 1
                                count += 1

                                del.MdiParent = Me
                                del.rd0 = rd0
                                del.loading = 7
                                del.pt1029384756 = pt1029384756
                                frmblank.pictureFolder = pictureFolder
                                del.pictureFileList = pictureFileList.ToList()
                                del.windowcount = count
                                del.tempurl = url.ToString()
                                del.permurl = url.ToString()
                                If cv = 1 Then

                                    del.ColorBackground()
                                Else

                                    del.BlackBackground()
                                End If
                                del.pictureFileList.Sort()
                                del.Show()

                            End If
                        Else
                            ' Same as the branch above, minus the picture folder and list
                            ' hand-off, because the parent has no pictures.
                            Dim url As String

                            Try

                                Dim openfilelist = Me.MdiChildren()
                                For Each frm6 As frmblank In openfilelist
                                    frm6.WindowState = FormWindowState.Normal
                                Next
                            Catch
                            End Try
                            url = ""

                            url = "https://www.youtube.com/"
                            If url <> "" Then
                                If url = "http://www.youtube.com/" OrElse url = "http://www.youtube.com" OrElse url = "https://www.youtube.com/" OrElse url = "https://www.youtube.com" OrElse url = "www.youtube.com/" OrElse url = "www.youtube.com" Then


                                    url = "youtube.com"
                                End If
                                Dim del As New frmblank(7)

                                mdicount += 1
                                count += 1

                                del.MdiParent = Me
                                del.rd0 = rd0
                                del.loading = 7
                                del.pt1029384756 = pt1029384756
                                del.windowcount = count
                                del.tempurl = url.ToString()
                                del.permurl = url.ToString()
                                If cv = 1 Then

                                    del.ColorBackground()
                                Else

                                    del.BlackBackground()
                                End If
                                del.pictureFileList.Sort()
                                del.Show()

                            End If

                        End If
                        ' Only reached when the child limit was not exceeded; the over-limit path
                        ' below does not click this item.
                        ToolStripMenuItem5a.PerformClick()
                    Else

                        ' Over the limit: the registration prompt is shown and both menu items are
                        ' disabled, so further windows and folder browsing cannot be started from
                        ' them. msgvar is set to 1.
                        reregisterprompt()

                        AddNewAToolStripMenuItem.Enabled = False
                        msgvar = 1

                        openfolderexplorerToolStripMenuItem3.Enabled = False
                        msgvar = 1

                    End If
                End If
            Else
                ' Without WebView the same licence gate applies, but Google is the default page
                ' everywhere and no YouTube shortening is done.
                If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then

                    If pictureFileList.Count <> 0 Then
                        Dim url As String = ""
                        Dim result As MsgBoxResult = MsgBox("Would you like to set a temporary Home page?", MsgBoxStyle.YesNoCancel, " ")
                        ' Handle the result
                        Select Case result
                            ' In this branch the InputBox is pre-filled with Google rather than
                            ' YouTube.
                            Case MsgBoxResult.Yes
                                ' Code to be executed if 'Yes' is clicked
                                url = InputBox("Please enter a valid web/local URL address.This URL will also be used as the Home page.", " ", "https://www.google.com/")

                            Case MsgBoxResult.No
                                ' Code to be executed if 'No' is clicked
                                url = "https://www.google.com/"

                            Case MsgBoxResult.Cancel
                                ' Code to be executed if 'Cancel' is clicked
                                url = ""
                                Exit Sub
                        End Select
                        Try

                            Dim openfilelist = Me.MdiChildren()
                            For Each frm6 As frmblank In openfilelist
                                frm6.WindowState = FormWindowState.Normal
                            Next
                        Catch
                        End Try
                        ' Unlike the WebView path, the entered address is passed to the child
                        ' exactly as typed, apart from the empty and "about:blank" checks.
                        If url <> "" AndAlso url <> "about:blank" Then
                            Dim del As New frmblank(7)
                            mdicount += 1
                            count += 1

                            del.MdiParent = Me
                            del.rd0 = rd0
                            del.loading = 7
                            del.pt1029384756 = pt1029384756
                            ' Shares the folder with every frmblank and hands over a separately
                            ' sorted copy of the pictures, as in the WebView branch.
                            frmblank.pictureFolder = pictureFolder
                            del.pictureFileList = pictureFileList.ToList()
                            del.windowcount = count
                            del.tempurl = url.ToString()
                            del.permurl = url.ToString()
                            If cv = 1 Then

                                del.ColorBackground()
                            Else

                                del.BlackBackground()
                            End If
                            del.pictureFileList.Sort()
                            del.Show()
                        End If
                    Else

                        ' Licensed, no pictures, no WebView: prompt as above, and the child keeps
                        ' its own list.
                        Dim url As String = ""
                        Dim result As MsgBoxResult = MsgBox("Would you like to set a temporary Home page?", MsgBoxStyle.YesNoCancel, " ")
                        ' Handle the result
                        Select Case result
                            Case MsgBoxResult.Yes
                                ' Code to be executed if 'Yes' is clicked
                                url = InputBox("Please enter a valid web/local URL address.This URL will also be used as the Home page.", " ", "https://www.google.com/")

                            Case MsgBoxResult.No
                                ' Code to be executed if 'No' is clicked
                                url = "https://www.google.com/"

                            Case MsgBoxResult.Cancel
                                ' Code to be executed if 'Cancel' is clicked
                                url = ""
                                Exit Sub
                        End Select
                        Try

                            Dim openfilelist = Me.MdiChildren()
                            For Each frm6 As frmblank In openfilelist
                                frm6.WindowState = FormWindowState.Normal
                            Next
                        Catch
                        End Try
                        If url <> "" AndAlso url <> "about:blank" Then
                            Dim del As New frmblank(7)

                            mdicount += 1
                            count += 1

                            del.MdiParent = Me
                            del.rd0 = rd0
                            del.loading = 7
                            del.pt1029384756 = pt1029384756

                            del.windowcount = count
                            del.tempurl = url.ToString()
                            del.permurl = url.ToString()
                            If cv = 1 Then

                                del.ColorBackground()
                            Else

                                del.BlackBackground()
                            End If
                            ' Sorts the child's existing list, because none was passed in this
                            ' branch.
                            del.pictureFileList.Sort()
                            del.Show()
                        End If
                    End If
                    ' Runs after every licensed, non-cancelled request in the non-WebView path.
                    ToolStripMenuItem5a.PerformClick()
                Else
                    ' The same limit as the WebView branch: new children are refused once 6 or
                    ' more are open.
                    If Me.MdiChildren.Count < 6 Then

                        If pictureFileList.Count <> 0 Then

                            Dim url As String
                            Try

                                Dim openfilelist = Me.MdiChildren()
                                For Each frm6 As frmblank In openfilelist
                                    frm6.WindowState = FormWindowState.Normal
                                Next
                            Catch
                            End Try
                            url = ""

                            ' The fixed start page for unlicensed users without WebView; it is not
                            ' shortened.
                            url = "https://www.google.com/"
                            If url <> "" Then
                                Dim del As New frmblank(7)

                                mdicount += 1
                                count += 1

                                del.MdiParent = Me
                                del.rd0 = rd0
                                del.loading = 7
                                del.pt1029384756 = pt1029384756
                                frmblank.pictureFolder = pictureFolder
                                del.pictureFileList = pictureFileList.ToList()
                                del.windowcount = count
                                del.tempurl = url.ToString()
                                del.permurl = url.ToString()
                                If cv = 1 Then

                                    del.ColorBackground()
                                Else

                                    del.BlackBackground()
                                End If
                                del.pictureFileList.Sort()
                                del.Show()
                            End If
                        Else
                            ' Without pictures, only the URL, counters and theme are passed on.
                            Dim url As String

                            Try

                                Dim openfilelist = Me.MdiChildren()
                                For Each frm6 As frmblank In openfilelist
                                    frm6.WindowState = FormWindowState.Normal
                                Next
                            Catch
                            End Try
                            url = ""

                            url = "https://www.google.com/"
                            If url <> "" Then
                                Dim del As New frmblank(7)

                                mdicount += 1
                                count += 1

                                del.MdiParent = Me
                                del.rd0 = rd0
                                del.loading = 7
                                del.pt1029384756 = pt1029384756
                                del.windowcount = count
                                del.tempurl = url.ToString()
                                del.permurl = url.ToString()
                                If cv = 1 Then

                                    del.ColorBackground()
                                Else

                                    del.BlackBackground()
                                End If
                                del.pictureFileList.Sort()
                                del.Show()
                            End If
                        End If
                        ' Skipped when the limit is reached, as in the WebView branch.
                        ToolStripMenuItem5a.PerformClick()
                    Else

                        ' Identical over-limit handling: registration prompt, both menu items
                        ' disabled, and msgvar set to 1.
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

End Class
