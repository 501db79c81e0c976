' Edits the working media list pictureFileList for frmblank, either by reloading it from a
' playlist file or folder, or by changing it around the current index held in selection.
' reloadfolder0 fills the list and shows the grid through bringbackgrid, while the other methods
' reorder, shrink or extend it and then call loadsettings. pictureFileList2 gets a full copy of
' the list the first time an edit runs while it is empty. When playlistfilepath is non-empty, an
' edit on an empty list first rebuilds it from AxWindowsMediaPlayer1's current playlist, then
' clears playlistfilepath. Every method runs only while the same frmmp4tube fields pass the checks
' at its top.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.IO
Imports System.IO.Path
Imports System.Threading.Thread
Imports System.Threading.Tasks.Task
Partial Public Class frmblank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces pictureFileList with either the entries of a playlist file or the matching files of
    ''' a chosen folder. If the folder search fails or finds nothing, it puts back the previous
    ''' list. AxWindowsMediaPlayer2 is used only to read playlist entries, and is cleared and
    ''' stopped after each read.
    ''' </summary>
    Private Sub reloadfolder0()
        ' The whole body runs only when all four frmmp4tube values match here and securityvar is
        ' 1; otherwise the call does nothing.
        If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 Then
            If frmmp4tube.securityvar = 1 Then
                ' In Visual Basic, comparing a String to Nothing with = treats Nothing as "", so
                ' this branch is taken when playlistfilepath is empty or Nothing and
                ' picturefolder0 holds text.
                If playlistfilepath = Nothing AndAlso picturefolder0 <> Nothing Then
                    OpenFileDialog4.FileName = ""
                    OpenFileDialog4.Title = "Load Playlist"
                    OpenFileDialog4.InitialDirectory = pictureFolder
                    OpenFileDialog4.Filter = openplaylistfiletypes.ToString
                    Try
                        If (OpenFileDialog4.ShowDialog() = DialogResult.OK) Then
                            ' The path is stored first because the player is then pointed at it to
                            ' parse the playlist.
                            playlistfilepath = OpenFileDialog4.FileName.ToString
                            pictureFileList.Clear()
                            ' Loading the file into the player makes currentPlaylist hold its
                            ' entries, and the loop copies each entry's sourceURL in playlist
                            ' order.
                            AxWindowsMediaPlayer2.URL = playlistfilepath
                            playlistname = playlistfilepath
                            For i = 0 To AxWindowsMediaPlayer2.currentPlaylist.count - 1
                                pictureFileList.Add(AxWindowsMediaPlayer2.currentPlaylist.Item(i).sourceURL)
                            Next
                            ' Clearing the URL and stopping the player leaves it idle once the
                            ' entries have been read.
                            AxWindowsMediaPlayer2.URL = vbNullString
                            AxWindowsMediaPlayer2.Ctlcontrols.stop()
                            ' playlistfilepath is emptied so the loaded entries count as a plain
                            ' list. playlistname keeps the path so the folder path can rebuild
                            ' from it if a later folder search fails.
                            playlistfilepath = ""
                            picturefolder0 = Nothing
                            filelistlot = 0

                            ToolStripComboBox1.Items.Clear()
                            ToolStripComboBox2.Items.Clear()
                            totalfilecount = pictureFileList.Count
                            ' selection is set to -1, which is not a valid list index, before
                            ' bringbackgrid redraws the grid from the new totalfilecount.
                            selection = -1
                            bringbackgrid()
                        Else
                            playlistfilepath = ""
                            picturefolder0 = Nothing
                        End If
                    Catch
                    End Try
                ElseIf picturefolder0 = Nothing OrElse picturefolder0 <> Nothing Then
                    ' On first use, picturefolder00 is seeded from pictureFolder. After that it
                    ' holds the last folder that gave a non-empty list, and it is used as the
                    ' dialog's starting folder.
                    If picturefolder00 = Nothing Then
                        picturefolder00 = pictureFolder
                    End If
                    ' ToList makes a separate copy, so pictureFileList0 keeps the old entries even
                    ' after pictureFileList is cleared and refilled below.
                    pictureFileList0 = pictureFileList.ToList
                    ' picturefolder0 is reset to the last good folder before the dialog opens, so
                    ' a cancel leaves it pointing there.
                    picturefolder0 = picturefolder00
                    FolderBrowserDialog3.SelectedPath = picturefolder00
                    If (FolderBrowserDialog3.ShowDialog() = DialogResult.OK) Then
                        ' Cancel has an empty case, so only the cleanup after the Select runs.
                        ' That cleanup drops the backup and resets ec.
                        Select Case MsgBox("Include all subdirectories?", MsgBoxStyle.YesNoCancel, "")
                            Case = MsgBoxResult.Cancel
                            Case = MsgBoxResult.Yes
                                picturefolder0 = FolderBrowserDialog3.SelectedPath
                                Try
                                    ' This first recursive pass only checks that enumeration
                                    ' succeeds. The loop body is empty, and a failure shows the
                                    ' message and sets ec to 1 before the list is touched.
                                    For Each foundFile As String In My.Computer.FileSystem.
                                                       GetFiles(picturefolder0,
                                                       Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, filetypes0)
                                    Next
                                Catch
                                    MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", MsgBoxStyle.Exclamation, "")
                                    ec = 1
                                End Try
                                If ec = 0 Then
                                    pictureFileList.Clear()
                                    ' The second pass collects the files using the same folder,
                                    ' search option and filetypes0 patterns.
                                    For Each foundFile As String In My.Computer.FileSystem.
                                                       GetFiles(picturefolder0,
                                                       Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, filetypes0)
                                        pictureFileList.Add(foundFile)
                                    Next
                                    ' An empty result is treated the same as a failed search, so
                                    ' the old list is restored further down.
                                    If pictureFileList.Count = 0 Then
                                        ec = 1
                                    End If
                                    If ec = 0 Then
                                        Dim sortedlist = New List(Of String)
                                        ' The list is replaced by SortByEXT's result. sortvar is
                                        ' set to 3 together with it.
                                        sortedlist = Me.SortByEXT.ToList
                                        pictureFileList.Clear()
                                        pictureFileList = sortedlist.ToList
                                        sortedlist.Clear()
                                        sortvar = 3
                                        ' A folder load detaches the list from any playlist, so
                                        ' playlistname and playlistfilepath are both emptied.
                                        playlistname = Nothing
                                        playlistfilepath = ""
                                        If pictureFileList.Count <> 0 Then
                                            ' The folder is remembered as the last good one only
                                            ' when the sorted list has entries.
                                            picturefolder00 = picturefolder0
                                        End If
                                        filelistlot = 0
                                        ToolStripComboBox1.Items.Clear()
                                        ToolStripComboBox2.Items.Clear()
                                        totalfilecount = pictureFileList.Count
                                        selection = -1
                                        ' State is reset in the same order as after a playlist
                                        ' load: lot 0, both combo boxes emptied, count updated, no
                                        ' index selected, then the grid is redrawn.
                                        bringbackgrid()
                                    Else
                                        ' Recovery after an empty folder result. If no playlist
                                        ' name is kept, the backup list and last good folder come
                                        ' back. Otherwise the list is rebuilt from the playlist
                                        ' file through AxWindowsMediaPlayer2.
                                        If pictureFileList.Count = 0 Then
                                            If playlistname = Nothing Then
                                                ' Both arms of the fv test restore the list in the
                                                ' same way.
                                                If frmmp4tube.fv = 1 Then
                                                    pictureFileList = pictureFileList0.ToList
                                                    pictureFileList0.Clear()
                                                    picturefolder0 = picturefolder00
                                                Else
                                                    pictureFileList = pictureFileList0.ToList
                                                    pictureFileList0.Clear()
                                                    picturefolder0 = picturefolder00
                                                End If
                                            Else
                                                pictureFileList.Clear()
                                                ' The playlist is read the same way as in the
                                                ' playlist branch. In this path selection is not
                                                ' reset and bringbackgrid is not called.
                                                AxWindowsMediaPlayer2.URL = playlistname
                                                For i = 0 To AxWindowsMediaPlayer2.currentPlaylist.count - 1
                                                    pictureFileList.Add(AxWindowsMediaPlayer2.currentPlaylist.Item(i).sourceURL)
                                                Next
                                                AxWindowsMediaPlayer2.URL = vbNullString
                                                AxWindowsMediaPlayer2.Ctlcontrols.stop()
                                                ToolStripComboBox1.Items.Clear()
                                                ToolStripComboBox2.Items.Clear()
                                                totalfilecount = pictureFileList.Count
                                            End If
                                        End If
                                    End If
                                Else
                                    ' The same recovery, for the case where the first enumeration
                                    ' pass threw.
                                    If ec = 1 Then
                                        If pictureFileList.Count = 0 Then
                                            If playlistname = Nothing Then
                                                If frmmp4tube.fv = 1 Then
                                                    pictureFileList = pictureFileList0.ToList
                                                    pictureFileList0.Clear()
                                                    picturefolder0 = picturefolder00
                                                Else
                                                    pictureFileList = pictureFileList0.ToList
                                                    pictureFileList0.Clear()
                                                    picturefolder0 = picturefolder00
                                                End If
                                            Else
                                                pictureFileList.Clear()
                                                AxWindowsMediaPlayer2.URL = playlistname
                                                For i = 0 To AxWindowsMediaPlayer2.currentPlaylist.count - 1
                                                    pictureFileList.Add(AxWindowsMediaPlayer2.currentPlaylist.Item(i).sourceURL)
                                                Next
                                                AxWindowsMediaPlayer2.URL = vbNullString
                                                AxWindowsMediaPlayer2.Ctlcontrols.stop()
                                                ToolStripComboBox1.Items.Clear()
                                                ToolStripComboBox2.Items.Clear()
                                                totalfilecount = pictureFileList.Count
                                            End If
                                        End If
                                    End If
                                End If
                            Case = MsgBoxResult.No
                                ' Top-level search: there is no probe pass, and the list is
                                ' cleared before enumeration. A throw partway through therefore
                                ' leaves whatever files were added before it.
                                picturefolder0 = FolderBrowserDialog3.SelectedPath
                                Try
                                    pictureFileList.Clear()
                                    For Each foundFile As String In My.Computer.FileSystem.
                                                       GetFiles(picturefolder0,
                                                       Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, filetypes0)
                                        pictureFileList.Add(foundFile)
                                    Next
                                Catch
                                    ec = 1
                                End Try
                                ' An empty result and a thrown search both set ec to 1, so either
                                ' one leads to the recovery below.
                                If pictureFileList.Count = 0 Then
                                    ec = 1
                                End If
                                ' On success this follows the same steps as the recursive case:
                                ' sort, detach from playlists, remember the folder, reset state
                                ' and redraw the grid.
                                If ec = 0 Then
                                    Dim sortedlist = New List(Of String)
                                    sortedlist = Me.SortByEXT.ToList
                                    pictureFileList.Clear()
                                    pictureFileList = sortedlist.ToList
                                    sortedlist.Clear()
                                    sortvar = 3
                                    playlistname = Nothing
                                    playlistfilepath = ""
                                    If pictureFileList.Count <> 0 Then
                                        picturefolder00 = picturefolder0
                                    End If
                                    filelistlot = 0
                                    ToolStripComboBox1.Items.Clear()
                                    ToolStripComboBox2.Items.Clear()
                                    totalfilecount = pictureFileList.Count
                                    selection = -1
                                    bringbackgrid()
                                Else
                                    ' The same recovery as in the recursive case. The backup is
                                    ' restored only when the list ended up empty.
                                    If ec = 1 Then
                                        If pictureFileList.Count = 0 Then
                                            If playlistname = Nothing Then
                                                If frmmp4tube.fv = 1 Then
                                                    pictureFileList = pictureFileList0.ToList
                                                    pictureFileList0.Clear()
                                                    picturefolder0 = picturefolder00
                                                Else
                                                    pictureFileList = pictureFileList0.ToList
                                                    pictureFileList0.Clear()
                                                    picturefolder0 = picturefolder00
                                                End If
                                            Else
                                                pictureFileList.Clear()
                                                AxWindowsMediaPlayer2.URL = playlistname
                                                For i = 0 To AxWindowsMediaPlayer2.currentPlaylist.count - 1
                                                    pictureFileList.Add(AxWindowsMediaPlayer2.currentPlaylist.Item(i).sourceURL)
                                                Next
                                                AxWindowsMediaPlayer2.URL = vbNullString
                                                AxWindowsMediaPlayer2.Ctlcontrols.stop()
                                                ToolStripComboBox1.Items.Clear()
                                                ToolStripComboBox2.Items.Clear()
                                                totalfilecount = pictureFileList.Count
                                            End If
                                        End If
                                    End If
                                End If
                        End Select
                    Else
                        ' The folder dialog was dismissed, so the list and folder fields are left
                        ' as they were.
                        playlistfilepath = Nothing
                    End If
                    ' Runs after every folder-dialog outcome. The backup is dropped and ec is
                    ' returned to 0, because the code above expects ec to be 0 when the next call
                    ' starts.
                    pictureFileList0.Clear()
                    ec = 0
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shrinks pictureFileList to the one selected item, keeping a full copy in pictureFileList2 if
    ''' that copy is still empty. The single remaining item becomes index 0, and the view is
    ''' refreshed through loadsettings.
    ''' </summary>
    Private Sub newplaylist()
        Try
            If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 Then
                If frmmp4tube.securityvar = 1 Then
                    ' Acts only on a non-empty list while the grid panel is hidden and
                    ' filelocation is not the "Nothing Selected" text.
                    If pictureFileList.Count <> 0 Then
                        If flpGridPanel.Visible = False Then
                            If filelocation <> "Nothing Selected" Then
                                If playlistfilepath = "" Then
                                    ' pictureFileList2 is filled only while it is empty, so a copy
                                    ' taken by an earlier edit is kept rather than overwritten by
                                    ' a shorter list.
                                    If pictureFileList2.Count = 0 Then
                                        For i = 0 To pictureFileList.Count - 1
                                            pictureFileList2.Add(pictureFileList.Item(i))
                                        Next
                                    End If
                                    Dim tmpval As Integer = selection
                                    ' Removes the items before selection, then everything after
                                    ' the first item left. For example, [a,b,c,d] with selection 2
                                    ' becomes [c,d] and then [c]. A selection of -1 or past the
                                    ' end makes RemoveRange throw, and the empty Catch ends the
                                    ' method.
                                    pictureFileList.RemoveRange(0, tmpval)
                                    pictureFileList.RemoveRange(1, (pictureFileList.Count - 1))
                                    selection = 0
                                    loadsettings()
                                Else
                                    ' For a playlist-loaded list, the copy comes from
                                    ' AxWindowsMediaPlayer1's playlist. The single item kept is at
                                    ' playlistitemnumber - 1, so playlistitemnumber is treated as
                                    ' 1-based.
                                    pictureFileList.Clear()
                                    If pictureFileList2.Count = 0 Then
                                        For i = 0 To AxWindowsMediaPlayer1.currentPlaylist.count - 1
                                            pictureFileList2.Add(AxWindowsMediaPlayer1.currentPlaylist.Item(i).sourceURL)
                                        Next
                                    End If
                                    Dim tmpval = selection
                                    pictureFileList.Add(AxWindowsMediaPlayer1.currentPlaylist.Item(playlistitemnumber - 1).sourceURL)
                                    selection = 0
                                    playlistfilepath = ""
                                    loadsettings()
                                End If
                            End If
                        End If
                    End If
                    ' filelistlot is reset whenever the frmmp4tube checks pass, even if no branch
                    ' above changed the list.
                    filelistlot = 0
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Inserts a second copy of the selected item right after it and moves selection onto the copy.
    ''' For example, [a,b,c] with selection 1 becomes [a,b,b,c] with selection 2.
    ''' </summary>
    Private Sub addidenticalcontent()
        Try
            If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 Then
                If frmmp4tube.securityvar = 1 Then
                    ' Besides the shared checks, this requires frmmp4tube to have at least one MDI
                    ' child, the grid panel to be hidden and a file location to be set.
                    If frmmp4tube.MdiChildren.Count <> 0 Then
                        If flpGridPanel.Visible = False Then
                            If filelocation <> "Nothing Selected" Then
                                If playlistfilepath = "" Then
                                    If pictureFileList.Count <> 0 Then
                                        ' As in newplaylist, pictureFileList2 gets the full list
                                        ' only while it is still empty.
                                        If pictureFileList2.Count = 0 Then
                                            For i = 0 To pictureFileList.Count - 1
                                                pictureFileList2.Add(pictureFileList.Item(i))
                                            Next
                                        End If
                                        Dim tmpval = selection
                                        ' selection is read again for the item while tmpval + 1
                                        ' gives the slot after it. An out-of-range selection
                                        ' throws, and the empty Catch ends the method.
                                        pictureFileList.Insert(tmpval + 1, pictureFileList.Item(selection))
                                        selection = tmpval + 1
                                        loadsettings()
                                    End If
                                ElseIf pictureFileList.Count <> 0 Then
                                    ' A list from a playlist that is already populated is
                                    ' duplicated in the same way, and clearing playlistfilepath
                                    ' makes later edits use the list directly.
                                    Dim tmpval = selection
                                    pictureFileList.Insert(tmpval + 1, pictureFileList.Item(selection))
                                    selection = tmpval + 1
                                    playlistfilepath = ""
                                    loadsettings()
                                Else
                                    ' With a playlist loaded but an empty list, the list is first
                                    ' rebuilt from AxWindowsMediaPlayer1, and selection is set to
                                    ' the 1-based playlistitemnumber minus one.
                                    For i = 0 To AxWindowsMediaPlayer1.currentPlaylist.count - 1
                                        pictureFileList.Add(AxWindowsMediaPlayer1.currentPlaylist.Item(i).sourceURL)
                                    Next
                                    selection = playlistitemnumber - 1
                                    Dim tmpval = selection
                                    pictureFileList.Insert(tmpval + 1, pictureFileList.Item(selection))
                                    selection = tmpval + 1
                                    playlistfilepath = ""
                                    loadsettings()
                                End If
                            End If
                        End If
                    End If
                    filelistlot = 0
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Inserts an item taken from pictureFileList2 right after the current selection, then selects
    ''' the inserted item. The index into pictureFileList2 is selection2, which is set by the two
    ''' randomize calls.
    ''' </summary>
    Private Sub addrandomcontent()
        Try
            If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 Then
                If frmmp4tube.securityvar = 1 Then
                    If frmmp4tube.MdiChildren.Count <> 0 Then
                        If flpGridPanel.Visible = False Then
                            If filelocation <> "Nothing Selected" Then
                                If playlistfilepath = "" Then
                                    If pictureFileList.Count <> 0 Then
                                        If pictureFileList2.Count = 0 Then
                                            For i = 0 To pictureFileList.Count - 1
                                                pictureFileList2.Add(pictureFileList.Item(i))
                                            Next
                                        End If
                                        ' selection is captured before the randomize calls, so the
                                        ' insert position does not depend on anything those calls
                                        ' do to selection.
                                        Dim tmpval = selection
                                        Call randomizeselection()
                                        Call randomizeselection2()
                                        ' pictureFileList2 must already hold items for selection2
                                        ' to index into it.
                                        pictureFileList.Insert(tmpval + 1, pictureFileList2.Item(selection2))
                                        selection = tmpval + 1
                                        loadsettings()
                                    End If
                                ElseIf pictureFileList.Count <> 0 Then
                                    Dim tmpval = selection
                                    Call randomizeselection()
                                    Call randomizeselection2()
                                    pictureFileList.Insert(tmpval + 1, pictureFileList2.Item(selection2))
                                    selection = tmpval + 1
                                    playlistfilepath = ""
                                    loadsettings()
                                Else
                                    ' Here the list is empty and is not rebuilt. Insert accepts
                                    ' positions 0 through Count, so only a selection of -1 (insert
                                    ' at 0) succeeds; any other value throws and the Catch ends
                                    ' the method.
                                    Dim tmpval = selection
                                    Call randomizeselection()
                                    Call randomizeselection2()
                                    pictureFileList.Insert(tmpval + 1, pictureFileList2.Item(selection2))
                                    selection = tmpval + 1
                                    playlistfilepath = ""
                                    loadsettings()
                                End If
                            End If
                        End If
                    End If
                    filelistlot = 0
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Moves the selected item one place toward the start, keeping it selected. An item already at
    ''' index 0 wraps to the end.
    ''' </summary>
    Private Sub moveleft()
        Try
            If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 Then
                If frmmp4tube.securityvar = 1 Then
                    If frmmp4tube.MdiChildren.Count <> 0 Then
                        If flpGridPanel.Visible = False Then
                            If filelocation <> "Nothing Selected" Then
                                If playlistfilepath = "" Then
                                    ' For the normal case the index must be between 1 and the last
                                    ' index. Anything else, including 0, takes the wrap branch.
                                    If selection <= pictureFileList.Count - 1 AndAlso selection > 0 Then
                                        Dim tmpval As Integer = selection
                                        ' Inserts a copy one slot earlier, then removes the
                                        ' original, which has shifted to selection + 1. For
                                        ' example, [a,b,c] with selection 2 gives [a,c,b,c], then
                                        ' [a,c,b], and selection becomes 1.
                                        pictureFileList.Insert(selection - 1, pictureFileList.Item(selection))
                                        pictureFileList.RemoveAt(selection + 1)
                                        totalfilecount = pictureFileList.Count
                                        selection = tmpval - 1
                                        loadsettings()
                                    Else
                                        Dim tmpval As Integer = selection
                                        ' Wrap: the item is appended and the original at index 0
                                        ' is removed. [a,b,c] becomes [b,c,a] with selection 2. A
                                        ' selection of -1 or past the end throws, and the empty
                                        ' Catch ends the method.
                                        pictureFileList.Insert(pictureFileList.Count, pictureFileList.Item(selection))
                                        pictureFileList.RemoveAt(selection)
                                        totalfilecount = pictureFileList.Count
                                        selection = pictureFileList.Count - 1
                                        loadsettings()
                                    End If
                                ElseIf pictureFileList.Count <> 0 Then
                                    If selection <= pictureFileList.Count - 1 AndAlso selection > 0 Then
                                        Dim tmpval As Integer = selection
                                        pictureFileList.Insert(selection - 1, pictureFileList.Item(selection))
                                        pictureFileList.RemoveAt(selection + 1)
                                        totalfilecount = pictureFileList.Count
                                        playlistfilepath = ""
                                        selection = tmpval - 1
                                        loadsettings()
                                    Else
                                        Dim tmpval As Integer = selection
                                        pictureFileList.Insert(pictureFileList.Count, pictureFileList.Item(selection))
                                        pictureFileList.RemoveAt(selection)
                                        totalfilecount = pictureFileList.Count
                                        playlistfilepath = ""
                                        selection = pictureFileList.Count - 1
                                        loadsettings()
                                    End If
                                Else
                                    ' An empty list from a playlist is rebuilt from
                                    ' AxWindowsMediaPlayer1 first, and selection comes from the
                                    ' 1-based playlistitemnumber.
                                    For i = 0 To AxWindowsMediaPlayer1.currentPlaylist.count - 1
                                        pictureFileList.Add(AxWindowsMediaPlayer1.currentPlaylist.Item(i).sourceURL)
                                    Next
                                    selection = playlistitemnumber - 1
                                    If selection <= pictureFileList.Count - 1 AndAlso selection > 0 Then
                                        Dim tmpval As Integer = selection
                                        pictureFileList.Insert(selection - 1, pictureFileList.Item(selection))
                                        pictureFileList.RemoveAt(selection + 1)
                                        totalfilecount = pictureFileList.Count
                                        playlistfilepath = ""
                                        selection = tmpval - 1
                                        loadsettings()
                                    Else
                                        Dim tmpval As Integer = selection
                                        pictureFileList.Insert(pictureFileList.Count, pictureFileList.Item(selection))
                                        pictureFileList.RemoveAt(selection)
                                        totalfilecount = pictureFileList.Count
                                        playlistfilepath = ""
                                        selection = pictureFileList.Count - 1
                                        loadsettings()
                                    End If
                                End If
                            End If
                        End If
                    End If
                    filelistlot = 0
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Moves the selected item one place toward the end, keeping it selected. The last item wraps
    ''' to index 0.
    ''' </summary>
    Private Sub moveright()
        Try
            If frmmp4tube.pt1029384756 = "PRO" AndAlso frmmp4tube.rd0 <> "" AndAlso frmmp4tube.key0 <> "" AndAlso frmmp4tube.registered = 1 Then
                If frmmp4tube.securityvar = 1 Then
                    If frmmp4tube.MdiChildren.Count <> 0 Then
                        If flpGridPanel.Visible = False Then
                            If filelocation <> "Nothing Selected" Then
                                If playlistfilepath = "" Then
                                    ' Valid for indexes from 0 up to one before the last. The last
                                    ' item, or an index outside the list, takes the wrap branch.
                                    If selection < pictureFileList.Count - 1 AndAlso selection >= 0 Then
                                        Dim tmpval As Integer = selection
                                        ' The copy goes two slots on because the original still
                                        ' occupies its slot. Removing the original then shifts it
                                        ' back by one. [a,b,c] with selection 0 gives [a,b,a,c],
                                        ' then [b,a,c], and selection becomes 1.
                                        pictureFileList.Insert(selection + 2, pictureFileList.Item(selection))
                                        pictureFileList.RemoveAt(selection)
                                        totalfilecount = pictureFileList.Count
                                        selection = tmpval + 1
                                        loadsettings()
                                    Else
                                        Dim tmpval As Integer = selection
                                        ' Wrap: the last item is copied to the front and the
                                        ' original, now last, is removed. [a,b,c] with selection 2
                                        ' becomes [c,a,b] with selection 0.
                                        pictureFileList.Insert(0, pictureFileList.Item(selection))
                                        pictureFileList.RemoveAt(pictureFileList.Count - 1)
                                        totalfilecount = pictureFileList.Count
                                        selection = 0
                                        loadsettings()
                                    End If
                                ElseIf pictureFileList.Count <> 0 Then
                                    ' Same move for a populated list from a playlist. Clearing
                                    ' playlistfilepath makes later edits use the list directly.
                                    If selection < pictureFileList.Count - 1 AndAlso selection >= 0 Then
                                        Dim tmpval As Integer = selection
                                        pictureFileList.Insert(selection + 2, pictureFileList.Item(selection))
                                        pictureFileList.RemoveAt(selection)
                                        totalfilecount = pictureFileList.Count
                                        playlistfilepath = ""
                                        selection = tmpval + 1
                                        loadsettings()
                                    Else
                                        Dim tmpval As Integer = selection
                                        pictureFileList.Insert(0, pictureFileList.Item(selection))
                                        pictureFileList.RemoveAt(pictureFileList.Count - 1)
                                        totalfilecount = pictureFileList.Count
                                        playlistfilepath = ""
                                        selection = 0
                                        loadsettings()
                                    End If
                                Else
                                    ' Rebuilds an empty list from AxWindowsMediaPlayer1's playlist
                                    ' before moving, using the 1-based playlistitemnumber for
                                    ' selection.
                                    For i = 0 To AxWindowsMediaPlayer1.currentPlaylist.count - 1
                                        pictureFileList.Add(AxWindowsMediaPlayer1.currentPlaylist.Item(i).sourceURL)
                                    Next
                                    selection = playlistitemnumber - 1
                                    If selection < pictureFileList.Count - 1 AndAlso selection >= 0 Then
                                        Dim tmpval As Integer = selection
                                        pictureFileList.Insert(selection + 2, pictureFileList.Item(selection))
                                        pictureFileList.RemoveAt(selection)
                                        totalfilecount = pictureFileList.Count
                                        playlistfilepath = ""
                                        selection = tmpval + 1
                                        loadsettings()
                                    Else
                                        Dim tmpval As Integer = selection
                                        pictureFileList.Insert(0, pictureFileList.Item(selection))
                                        pictureFileList.RemoveAt(pictureFileList.Count - 1)
                                        totalfilecount = pictureFileList.Count
                                        playlistfilepath = ""
                                        selection = 0
                                        loadsettings()
                                    End If
                                End If
                            End If
                        End If
                    End If
                    filelistlot = 0
                End If
            End If
        Catch
        End Try
    End Sub
End Class
