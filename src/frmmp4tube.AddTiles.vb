' Opens new frmblank windows as MDI children of this form, each seeded with two file lists, a
' folder link and a starting selection. Each of the four routines first tests pt1029384756, rd0,
' key0, registered and securityvar. When that test fails, a new child is still allowed while fewer
' than six children are open; otherwise reregisterprompt runs and AddNewAToolStripMenuItem and
' openfolderexplorerToolStripMenuItem3 are disabled. In either allowed path, the lists come from
' the arguments or from this form when this form's pictureFileList has entries, and from the
' focused child when it is empty. Every add that creates a child ends by clicking
' ToolStripMenuItem5a in code, and any exception is swallowed by an empty Catch.
Imports System
Imports System.Threading.Thread
Imports System.Environment
Imports Gnostice.Documents
Imports Gnostice.Pdfium
Imports Gnostice.PDFOne
Imports Gnostice.PDFOne.PDFAction
Imports System.Security.Permissions
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports Microsoft.WindowsAPICodePack.Shell
Imports System.Runtime.CompilerServices
Imports System.Web
Imports Microsoft.Web
Imports Microsoft.Web.WebView2
Imports Microsoft.Web.WebView2.WinForms

Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates one child from this form's own state. When pictureFileList has entries, the child
    ''' takes that list and pictureFolder; when it is empty, the child takes the lists of the
    ''' focused child. Unlike the routines that take arguments, this one also applies the background
    ''' chosen by cv and sorts the child's list before showing it.
    ''' </summary>
    Sub addrandomitem()

        ' The empty Catch ends the call silently on any exception. By the time Show runs, count
        ' and mdicount have already been incremented.
        Try
            ' Full path: all five conditions must hold, and no limit on the number of children
            ' applies. AndAlso stops at the first false test, so when pt1029384756 is not "PRO",
            ' rd0 and key0 are never examined.
            If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then
                ' Restores every existing child to Normal, so that none is left maximized or
                ' minimized when the new child appears and ToolStripMenuItem5a is clicked.
                For Each chd As frmblank In Me.MdiChildren
                    chd.WindowState = FormWindowState.Normal
                Next
                ' This form's own pictureFileList decides the source. With entries, the new child
                ' inherits it together with pictureFolder; with none, the lists are taken from
                ' whichever child has focus in Panel1.
                If pictureFileList.Count <> 0 Then
                    Dim childForm = New frmblank(0)
                    ' mdicount and count each grow by one for every child created. count becomes
                    ' the child's windowcount, so if count is 2 before this call, the new child
                    ' gets windowcount 3.
                    mdicount += 1
                    count += 1
                    ' Make it a child of this MDI form before showing it.
                    childForm.MdiParent = Me
                    childForm.rd0 = rd0
                    childForm.pt1029384756 = pt1029384756
                    ' This is assigned through the frmblank type name rather than through
                    ' childForm, so the value is not held by the new child alone.
                    frmblank.pictureFolder = pictureFolder
                    ' ToList hands the child a separate list. The Sort below therefore reorders
                    ' the child's copy and leaves this form's pictureFileList in its original
                    ' order.
                    childForm.pictureFileList = pictureFileList.ToList
                    childForm.windowcount = count
                    ' cv = 1 selects ColorBackground; any other value, 0 included, gives
                    ' BlackBackground.
                    If cv = 1 Then
                        childForm.ColorBackground()
                    Else
                        childForm.BlackBackground()
                    End If
                    ' The list is sorted before Show raises the child's Load event, so it is
                    ' already ordered when the child first loads.
                    childForm.pictureFileList.Sort()
                    childForm.Show()
                Else
                    Dim childForm = New frmblank(0)
                    mdicount += 1
                    count += 1
                    ' Make it a child of this MDI form before showing it.
                    childForm.MdiParent = Me
                    childForm.rd0 = rd0
                    childForm.pt1029384756 = pt1029384756
                    ' Only a child whose Panel1 has focus and whose loading is not 5 supplies
                    ' lists. If no child qualifies, the new child keeps whatever lists frmblank(0)
                    ' created it with.
                    For Each chd As frmblank In Me.MdiChildren
                        If MdiChildren.Count > 0 Then

                            If chd.Panel1.Focused Then
                                ' A focused child with loading equal to 5 is passed over.
                                ' Otherwise both lists are copied together, so the new child
                                ' receives them as a pair.
                                If chd.loading <> 5 Then
                                    frmblank.pictureFolder = frmblank.pictureFolder
                                    childForm.pictureFileList = chd.pictureFileList.ToList
                                    childForm.pictureFileList2 = chd.pictureFileList2.ToList
                                End If
                            End If
                        End If
                    Next
                    childForm.windowcount = count
                    If cv = 1 Then
                        childForm.ColorBackground()
                    Else
                        childForm.BlackBackground()
                    End If
                    ' Only pictureFileList is sorted here; pictureFileList2 keeps the order in
                    ' which it was copied.
                    childForm.pictureFileList.Sort()
                    childForm.Show()
                End If
                ' Raises ToolStripMenuItem5a's Click handlers as if the user had clicked it, once
                ' per new child and only after that child is shown.
                ToolStripMenuItem5a.PerformClick()
            ElseIf MdiChildren.Count < 6 Then

                For Each chd As frmblank In Me.MdiChildren
                    chd.WindowState = FormWindowState.Normal
                Next
                ' From here to the end of this branch, the steps match the full path above line
                ' for line; only the entry test differs.
                If pictureFileList.Count <> 0 Then
                    Dim childForm = New frmblank(0)
                    mdicount += 1
                    count += 1
                    ' Make it a child of this MDI form before showing it.
                    childForm.MdiParent = Me
                    childForm.rd0 = rd0
                    childForm.pt1029384756 = pt1029384756
                    frmblank.pictureFolder = pictureFolder
                    childForm.pictureFileList = pictureFileList.ToList
                    childForm.windowcount = count
                    If cv = 1 Then
                        childForm.ColorBackground()
                    Else
                        childForm.BlackBackground()
                    End If
                    childForm.pictureFileList.Sort()
                    childForm.Show()
                Else
                    Dim childForm = New frmblank(0)
                    mdicount += 1
                    count += 1
                    ' Make it a child of this MDI form before showing it.
                    childForm.MdiParent = Me
                    childForm.rd0 = rd0
                    childForm.pt1029384756 = pt1029384756
                    ' As in the full path, an empty pictureFileList on this form means the lists
                    ' come only from a focused child whose loading is not 5.
                    For Each chd As frmblank In Me.MdiChildren
                        If MdiChildren.Count > 0 Then

                            If chd.Panel1.Focused Then
                                If chd.loading <> 5 Then
                                    frmblank.pictureFolder = frmblank.pictureFolder
                                    childForm.pictureFileList = chd.pictureFileList.ToList
                                    childForm.pictureFileList2 = chd.pictureFileList2.ToList
                                End If
                            End If
                        End If
                    Next
                    childForm.windowcount = count
                    If cv = 1 Then
                        childForm.ColorBackground()
                    Else
                        childForm.BlackBackground()
                    End If
                    childForm.pictureFileList.Sort()
                    childForm.Show()
                End If
                ' This click happens only when a child was actually created in this fallback
                ' branch.
                ToolStripMenuItem5a.PerformClick()

            Else
                ' Reached with six or more children when the full test fails. No child is created;
                ' reregisterprompt runs, two menu items are disabled and msgvar ends at 1.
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
    ''' Creates one child positioned on the first entry, with selection0 set to 0. The link argument
    ''' becomes both frmblank.pictureFolder and the child's pictureFolder3, playlistfilepath is
    ''' cleared and loading is reset to 0 before Show. No background is applied and no sorting is
    ''' done here.
    ''' </summary>
    Sub addfirstitem(ByVal link As String, ByVal pf1 As List(Of String), ByVal pf2 As List(Of String), selec As Integer)
        Try
            If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then
                For Each chd As frmblank In Me.MdiChildren
                    chd.WindowState = FormWindowState.Normal
                Next
                ' The test is on this form's pictureFileList, not on pf1. A non-empty pf1 is
                ' therefore ignored whenever this form's own list is empty.
                If pictureFileList.Count <> 0 Then
                    Dim childForm = New frmblank(0)
                    mdicount += 1
                    count += 1
                    ' Make it a child of this MDI form before showing it.
                    childForm.MdiParent = Me
                    childForm.rd0 = rd0
                    childForm.pt1029384756 = pt1029384756
                    frmblank.pictureFolder = link
                    childForm.windowcount = count
                    ' Visible is False until Show runs, which makes the child visible only after
                    ' all the settings below are in place.
                    childForm.Visible = False
                    ' ToList gives the child its own lists, so later changes the caller makes to
                    ' pf1 or pf2 do not reach it.
                    childForm.pictureFileList = pf1.ToList
                    childForm.pictureFileList2 = pf2.ToList
                    childForm.selection0 = 0
                    childForm.pictureFolder3 = link
                    ' These values are set before Show, so the child's Load sees them rather than
                    ' whatever frmblank(0) set.
                    childForm.playlistfilepath = Nothing
                    childForm.loading = 0
                    childForm.Show()
                Else
                    Dim childForm = New frmblank(0)
                    mdicount += 1
                    count += 1
                    ' Make it a child of this MDI form before showing it.
                    childForm.MdiParent = Me
                    childForm.rd0 = rd0
                    childForm.pt1029384756 = pt1029384756
                    ' With this form's list empty, pf1 and pf2 are not read at all. The lists come
                    ' only from the focused child, while link is still applied below.
                    For Each chd As frmblank In Me.MdiChildren
                        If MdiChildren.Count > 0 Then

                            If chd.Panel1.Focused Then
                                If chd.loading <> 5 Then
                                    childForm.pictureFileList = chd.pictureFileList.ToList
                                    childForm.pictureFileList2 = chd.pictureFileList2.ToList
                                End If
                            End If
                        End If
                    Next
                    ' In this branch link is assigned after the copy loop, whereas the other
                    ' branch assigns it first; both assignments finish before Show.
                    frmblank.pictureFolder = link
                    childForm.windowcount = count
                    childForm.Visible = False
                    childForm.selection0 = 0
                    childForm.pictureFolder3 = link
                    childForm.playlistfilepath = Nothing
                    childForm.loading = 0
                    childForm.Show()
                End If
                ToolStripMenuItem5a.PerformClick()
            ElseIf MdiChildren.Count < 6 Then

                For Each chd As frmblank In Me.MdiChildren
                    chd.WindowState = FormWindowState.Normal
                Next
                ' This repeats the full-path steps unchanged, including selection0 = 0 and link
                ' going to both pictureFolder and pictureFolder3.
                If pictureFileList.Count <> 0 Then
                    Dim childForm = New frmblank(0)
                    mdicount += 1
                    count += 1
                    ' Make it a child of this MDI form before showing it.
                    childForm.MdiParent = Me
                    childForm.rd0 = rd0
                    childForm.pt1029384756 = pt1029384756
                    frmblank.pictureFolder = link
                    childForm.windowcount = count
                    childForm.Visible = False
                    childForm.pictureFileList = pf1.ToList
                    childForm.pictureFileList2 = pf2.ToList
                    childForm.selection0 = 0
                    childForm.pictureFolder3 = link
                    childForm.playlistfilepath = Nothing
                    childForm.loading = 0
                    childForm.Show()
                Else
                    Dim childForm = New frmblank(0)
                    mdicount += 1
                    count += 1
                    ' Make it a child of this MDI form before showing it.
                    childForm.MdiParent = Me
                    childForm.rd0 = rd0
                    childForm.pt1029384756 = pt1029384756
                    For Each chd As frmblank In Me.MdiChildren
                        If MdiChildren.Count > 0 Then

                            If chd.Panel1.Focused Then
                                If chd.loading <> 5 Then
                                    childForm.pictureFileList = chd.pictureFileList.ToList
                                    childForm.pictureFileList2 = chd.pictureFileList2.ToList
                                End If
                            End If
                        End If
                    Next
                    frmblank.pictureFolder = link
                    childForm.windowcount = count
                    childForm.Visible = False
                    childForm.selection0 = 0
                    childForm.pictureFolder3 = link
                    childForm.playlistfilepath = Nothing
                    childForm.loading = 0
                    childForm.Show()
                End If
                ' This runs only after a child was created under the six-child limit.
                ToolStripMenuItem5a.PerformClick()

            Else
                ' Six or more children and a failed full test: no child is made, and the same two
                ' menu items are disabled.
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
    ''' Like addfirstitem, but the child starts on the last entry of pf1. The rest of the setup,
    ''' both entry paths and the six-child fallback are the same.
    ''' </summary>
    Sub addlastitem(ByVal link As String, ByVal pf1 As List(Of String), ByVal pf2 As List(Of String), selec As Integer)
        Try
            If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then
                For Each chd As frmblank In Me.MdiChildren
                    chd.WindowState = FormWindowState.Normal
                Next
                If pictureFileList.Count <> 0 Then
                    Dim childForm = New frmblank(0)
                    mdicount += 1
                    count += 1
                    ' Make it a child of this MDI form before showing it.
                    childForm.MdiParent = Me
                    childForm.rd0 = rd0
                    childForm.pt1029384756 = pt1029384756
                    frmblank.pictureFolder = link
                    childForm.windowcount = count
                    childForm.Visible = False
                    childForm.pictureFileList = pf1.ToList
                    childForm.pictureFileList2 = pf2.ToList
                    ' Last index of pf1: four entries give selection0 = 3, and an empty pf1 gives
                    ' -1.
                    childForm.selection0 = pf1.Count - 1
                    childForm.pictureFolder3 = link
                    childForm.playlistfilepath = Nothing
                    childForm.loading = 0
                    childForm.Show()
                Else
                    Dim childForm = New frmblank(0)
                    mdicount += 1
                    count += 1
                    ' Make it a child of this MDI form before showing it.
                    childForm.MdiParent = Me
                    childForm.rd0 = rd0
                    childForm.pt1029384756 = pt1029384756
                    ' Here link and windowcount are set before the copy loop, unlike the matching
                    ' branch of addfirstitem.
                    frmblank.pictureFolder = link
                    childForm.windowcount = count
                    childForm.Visible = False
                    For Each chd As frmblank In Me.MdiChildren
                        If MdiChildren.Count > 0 Then

                            If chd.Panel1.Focused Then
                                If chd.loading <> 5 Then
                                    childForm.pictureFileList = chd.pictureFileList.ToList
                                    childForm.pictureFileList2 = chd.pictureFileList2.ToList
                                End If
                            End If
                        End If
                    Next
                    ' The index still comes from pf1 even though the lists were copied from the
                    ' focused child. For example, pf1 with 10 entries gives selection0 = 9
                    ' whatever the copied lists hold.
                    childForm.selection0 = pf1.Count - 1
                    childForm.pictureFolder3 = link
                    childForm.playlistfilepath = Nothing
                    childForm.loading = 0
                    childForm.Show()
                End If
                ToolStripMenuItem5a.PerformClick()
            ElseIf MdiChildren.Count < 6 Then

                For Each chd As frmblank In Me.MdiChildren
                    chd.WindowState = FormWindowState.Normal
                Next
                If pictureFileList.Count <> 0 Then
                    Dim childForm = New frmblank(0)
                    mdicount += 1
                    count += 1
                    ' Make it a child of this MDI form before showing it.
                    childForm.MdiParent = Me
                    childForm.rd0 = rd0
                    childForm.pt1029384756 = pt1029384756
                    frmblank.pictureFolder = link
                    childForm.windowcount = count
                    childForm.Visible = False
                    childForm.pictureFileList = pf1.ToList
                    childForm.pictureFileList2 = pf2.ToList
                    ' Same last-index rule in the fallback path: pf1.Count of 1 gives 0.
                    childForm.selection0 = pf1.Count - 1
                    childForm.pictureFolder3 = link
                    childForm.playlistfilepath = Nothing
                    childForm.loading = 0
                    childForm.Show()
                Else
                    Dim childForm = New frmblank(0)
                    mdicount += 1
                    count += 1
                    ' Make it a child of this MDI form before showing it.
                    childForm.MdiParent = Me
                    childForm.rd0 = rd0
                    childForm.pt1029384756 = pt1029384756
                    frmblank.pictureFolder = link
                    childForm.windowcount = count
                    childForm.Visible = False
                    For Each chd As frmblank In Me.MdiChildren
                        If MdiChildren.Count > 0 Then

                            If chd.Panel1.Focused Then
                                If chd.loading <> 5 Then
                                    childForm.pictureFileList = chd.pictureFileList.ToList
                                    childForm.pictureFileList2 = chd.pictureFileList2.ToList
                                End If
                            End If
                        End If
                    Next
                    ' As above, pf1 supplies the count here while the focused child supplies the
                    ' lists.
                    childForm.selection0 = pf1.Count - 1
                    childForm.pictureFolder3 = link
                    childForm.playlistfilepath = Nothing
                    childForm.loading = 0
                    childForm.Show()
                End If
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
    ''' Like addfirstitem, but the child starts at selec exactly as given. Before any child is made,
    ''' a focused child with an hlssource takes priority: its hlssource is copied to this form and
    ''' loadplaylistfile runs. The routine then returns without creating a child, without touching
    ''' count and without clicking ToolStripMenuItem5a.
    ''' </summary>
    Sub addcloneitem(ByVal link As String, ByVal pf1 As List(Of String), ByVal pf2 As List(Of String), selec As Integer)
        Try
            If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then
                For Each chd As frmblank In Me.MdiChildren
                    chd.WindowState = FormWindowState.Normal
                    ' The check runs inside the WindowState loop. When it exits early, children
                    ' that come after the matching one in MdiChildren order are not set to Normal.
                    If chd.Panel1.Focused AndAlso chd.hlssource <> Nothing Then
                        hlssource = chd.hlssource
                        loadplaylistfile()
                        Exit Sub
                    End If
                Next
                If pictureFileList.Count <> 0 Then
                    Dim childForm = New frmblank(0)
                    mdicount += 1
                    count += 1
                    ' Make it a child of this MDI form before showing it.
                    childForm.MdiParent = Me
                    childForm.rd0 = rd0
                    childForm.pt1029384756 = pt1029384756
                    frmblank.pictureFolder = link
                    childForm.windowcount = count
                    childForm.Visible = False
                    childForm.pictureFileList = pf1.ToList
                    childForm.pictureFileList2 = pf2.ToList
                    ' selec is passed through without a range check, so any value reaches the
                    ' child as is.
                    childForm.selection0 = selec
                    childForm.pictureFolder3 = link
                    childForm.playlistfilepath = Nothing
                    childForm.loading = 0
                    childForm.Show()
                Else
                    Dim childForm = New frmblank(0)
                    mdicount += 1
                    count += 1
                    ' Make it a child of this MDI form before showing it.
                    childForm.MdiParent = Me
                    childForm.rd0 = rd0
                    childForm.pt1029384756 = pt1029384756
                    frmblank.pictureFolder = link
                    childForm.windowcount = count
                    childForm.Visible = False
                    For Each chd As frmblank In Me.MdiChildren
                        If MdiChildren.Count > 0 Then

                            If chd.Panel1.Focused Then
                                If chd.loading <> 5 Then
                                    childForm.pictureFileList = chd.pictureFileList.ToList
                                    childForm.pictureFileList2 = chd.pictureFileList2.ToList
                                End If
                            End If
                        End If
                    Next
                    ' In this branch selec indexes the lists copied from the focused child, not
                    ' pf1.
                    childForm.selection0 = selec
                    childForm.pictureFolder3 = link
                    childForm.playlistfilepath = Nothing
                    childForm.loading = 0
                    childForm.Show()
                End If
                ToolStripMenuItem5a.PerformClick()
            ElseIf MdiChildren.Count < 6 Then

                For Each chd As frmblank In Me.MdiChildren
                    chd.WindowState = FormWindowState.Normal
                    ' The same early exit applies in the fallback path. It runs before the
                    ' six-child limit can matter, because a fallback call only gets here with
                    ' fewer than six children open.
                    If chd.Panel1.Focused AndAlso chd.hlssource <> Nothing Then
                        hlssource = chd.hlssource
                        loadplaylistfile()
                        Exit Sub
                    End If
                Next
                If pictureFileList.Count <> 0 Then
                    Dim childForm = New frmblank(0)
                    mdicount += 1
                    count += 1
                    ' Make it a child of this MDI form before showing it.
                    childForm.MdiParent = Me
                    childForm.rd0 = rd0
                    childForm.pt1029384756 = pt1029384756
                    frmblank.pictureFolder = link
                    childForm.windowcount = count
                    childForm.Visible = False
                    childForm.pictureFileList = pf1.ToList
                    childForm.pictureFileList2 = pf2.ToList
                    ' selec is given to the child unchanged here as well; with pf1 of 5 entries, a
                    ' selec of 2 starts the child on the third entry.
                    childForm.selection0 = selec
                    childForm.pictureFolder3 = link
                    childForm.playlistfilepath = Nothing
                    childForm.loading = 0
                    childForm.Show()
                Else
                    Dim childForm = New frmblank(0)
                    mdicount += 1
                    count += 1
                    ' Make it a child of this MDI form before showing it.
                    childForm.MdiParent = Me
                    childForm.rd0 = rd0
                    childForm.pt1029384756 = pt1029384756
                    frmblank.pictureFolder = link
                    childForm.windowcount = count
                    childForm.Visible = False
                    For Each chd As frmblank In Me.MdiChildren
                        If MdiChildren.Count > 0 Then

                            If chd.Panel1.Focused Then
                                If chd.loading <> 5 Then
                                    childForm.pictureFileList = chd.pictureFileList.ToList
                                    childForm.pictureFileList2 = chd.pictureFileList2.ToList
                                End If
                            End If
                        End If
                    Next
                    ' As in the full path, selec indexes whichever lists the focused child
                    ' supplied.
                    childForm.selection0 = selec
                    childForm.pictureFolder3 = link
                    childForm.playlistfilepath = Nothing
                    childForm.loading = 0
                    childForm.Show()
                End If
                ' This click is skipped whenever the hlssource early exit above was taken.
                ToolStripMenuItem5a.PerformClick()

            Else
                ' Six or more children and a failed full test: reregisterprompt runs and both menu
                ' items are disabled. The hlssource loop is not reached on this branch.
                reregisterprompt()
                AddNewAToolStripMenuItem.Enabled = False
                msgvar = 1
                openfolderexplorerToolStripMenuItem3.Enabled = False
                msgvar = 1

            End If
        Catch
        End Try
    End Sub

End Class
