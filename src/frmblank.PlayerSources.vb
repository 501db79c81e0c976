' Fills the form's file lists from a folder the user picks or from a playlist file.
' openfoldersource fills pictureFileList, the list behind the grid view. It sorts that list with
' SortByEXT, resets the playlist and paging state, and rebuilds the grid with bringbackgrid.
' openplaylistworkingsource and openfolderworkingsource fill pictureFileList2 instead, reading
' playlist entries through the AxWindowsMediaPlayer2 control or scanning a folder. All three run
' only when the same five frmmp4tube fields pass their checks, and they share ec as a failure flag
' that each resets to 0 before returning.
Imports System.IO
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Forms
Imports WMPLib
Imports AxWMPLib
Imports System.Net.Mime.MediaTypeNames


Partial Public Class frmblank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the chosen folder into pictureFileList. If the load fails, it puts back the previous
    ''' list, either from a snapshot or by re-reading the current playlist. ec is only ever set to 1
    ''' in here, so the method relies on ec being 0 on entry; the reset at the end keeps that true
    ''' for the next call.
    ''' </summary>
    Private Sub openfoldersource()

        ' All five conditions must hold. If any fails, no dialog appears and no state changes.
        If frmmp4tube.pt1029384756 = "PRO" Then
            If frmmp4tube.rd0 <> "" Then
                If frmmp4tube.key0 <> "" Then
                    If frmmp4tube.registered = 1 Then
                        If frmmp4tube.securityvar = 1 Then

                            ' picturefolder00 remembers the last folder that produced a non-empty
                            ' list, and the first call seeds it from pictureFolder. A String
                            ' compared with = Nothing in Visual Basic is also true for an empty
                            ' string.
                            If picturefolder00 = Nothing Then
                                picturefolder00 = pictureFolder
                            End If

                            ' The snapshot is taken before anything is cleared, so the failure
                            ' paths below can put back exactly what was shown before.
                            pictureFileList0 = pictureFileList.ToList
                            picturefolder0 = picturefolder00

                            Dim DefaultStartDir As String

                            DefaultStartDir = picturefolder00

                            ' The browser opens at the last good folder, and DefaultStartDir keeps
                            ' that path so picturefolder0 can be restored on failure.
                            Me.FolderBrowserDialog3.SelectedPath = DefaultStartDir
                            If FolderBrowserDialog3.ShowDialog() = Windows.Forms.DialogResult.OK Then

                                ' Choosing Cancel matches no Case, so the lists stay as they were
                                ' and only the cleanup at the end runs.
                                Select Case MsgBox("Include all subdirectories?", MsgBoxStyle.YesNoCancel, "")
                                    Case MsgBoxResult.Yes
                                        picturefolder0 = FolderBrowserDialog3.SelectedPath
                                        ' This loop walks the whole tree without storing anything.
                                        ' Its only purpose is to raise an exception before
                                        ' pictureFileList is cleared, so a failing folder leaves
                                        ' the current list intact. Any exception, not only a deep
                                        ' tree, shows the same message.
                                        Try
                                            For Each maxresults As String In My.Computer.FileSystem.GetFiles(picturefolder0, FileIO.SearchOption.SearchAllSubDirectories, filetypes0)
                                            Next
                                        Catch
                                            MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", MsgBoxStyle.Exclamation, "")
                                            ec = 1
                                        End Try

                                        If ec = 0 Then
                                            pictureFileList.Clear()
                                            ' A second walk now fills the cleared list. It runs
                                            ' only after the dry run succeeded.
                                            For Each foundFile As String In My.Computer.FileSystem.GetFiles(picturefolder0, FileIO.SearchOption.SearchAllSubDirectories, filetypes0)
                                                pictureFileList.Add(foundFile)
                                            Next
                                            ' A folder with no files matching filetypes0 is
                                            ' treated the same as a failed walk.
                                            If pictureFileList.Count = 0 Then
                                                ec = 1
                                            End If

                                            If ec = 0 Then
                                                Dim temporarylistvar As New List(Of String)
                                                ' The sorted result is copied into a new list and
                                                ' replaces pictureFileList. sortvar is set to 3
                                                ' alongside this ordering by extension.
                                                temporarylistvar = SortByEXT().ToList
                                                pictureFileList.Clear()
                                                pictureFileList = temporarylistvar.ToList
                                                temporarylistvar.Clear()
                                                sortvar = 3
                                                ' The list now comes from a folder, so the playlist
                                                ' name and path are cleared. A later failure will
                                                ' then restore from the snapshot rather than
                                                ' re-reading a playlist.
                                                playlistname = Nothing
                                                playlistfilepath = ""
                                                If pictureFileList.Count <> 0 Then
                                                    picturefolder00 = picturefolder0
                                                End If
                                                ' Paging, the two combo boxes, the count and the
                                                ' selection are reset before bringbackgrid rebuilds
                                                ' the grid from the new list.
                                                filelistlot = 0
                                                ToolStripComboBox1.Items.Clear()
                                                ToolStripComboBox2.Items.Clear()
                                                totalfilecount = pictureFileList.Count
                                                selection = -1
                                                bringbackgrid()
                                            Else
                                                ' Failure path. With no playlist loaded, the
                                                ' snapshot becomes the list again. With a playlist
                                                ' loaded, the list is rebuilt from that playlist's
                                                ' entries instead.
                                                If pictureFileList.Count = 0 Then
                                                    If playlistname = Nothing Then
                                                        If frmmp4tube.fv = 1 Then
                                                            pictureFileList = pictureFileList0.ToList
                                                            pictureFileList0.Clear()
                                                            picturefolder0 = DefaultStartDir
                                                        Else
                                                            pictureFileList = pictureFileList0.ToList
                                                            pictureFileList0.Clear()
                                                            picturefolder0 = DefaultStartDir
                                                        End If
                                                    Else
                                                        pictureFileList.Clear()
                                                        ' Setting URL loads the playlist into the hidden
                                                        ' player so currentPlaylist exposes its items. Each
                                                        ' item's sourceURL becomes one entry.
                                                        AxWindowsMediaPlayer2.URL = playlistname
                                                        Dim v As Integer
                                                        For v = 0 To AxWindowsMediaPlayer2.currentPlaylist.count - 1
                                                            pictureFileList.Add(AxWindowsMediaPlayer2.currentPlaylist.Item(v).sourceURL)
                                                        Next
                                                        ' Clearing URL and stopping afterwards leaves the
                                                        ' player idle once the entries have been copied.
                                                        AxWindowsMediaPlayer2.URL = Nothing
                                                        AxWindowsMediaPlayer2.Ctlcontrols.stop()

                                                        ToolStripComboBox1.Items.Clear()
                                                        ToolStripComboBox2.Items.Clear()
                                                        totalfilecount = pictureFileList.Count
                                                    End If
                                                End If

                                            End If
                                        Else
                                            ' Reached when the dry run threw. pictureFileList has
                                            ' not been touched in that case, so if it still holds
                                            ' entries nothing is restored and the old list stays.
                                            If ec = 1 Then
                                                If pictureFileList.Count = 0 Then
                                                    If playlistname = Nothing Then
                                                        If frmmp4tube.fv = 1 Then
                                                            pictureFileList = pictureFileList0.ToList
                                                            pictureFileList0.Clear()
                                                            picturefolder0 = DefaultStartDir
                                                        Else
                                                            pictureFileList = pictureFileList0.ToList
                                                            pictureFileList0.Clear()
                                                            picturefolder0 = DefaultStartDir
                                                        End If
                                                    Else
                                                        pictureFileList.Clear()
                                                        AxWindowsMediaPlayer2.URL = playlistname
                                                        Dim v As Integer
                                                        For v = 0 To AxWindowsMediaPlayer2.currentPlaylist.count - 1
                                                            pictureFileList.Add(AxWindowsMediaPlayer2.currentPlaylist.Item(v).sourceURL)
                                                        Next
                                                        AxWindowsMediaPlayer2.URL = Nothing
                                                        AxWindowsMediaPlayer2.Ctlcontrols.stop()

                                                        ToolStripComboBox1.Items.Clear()
                                                        ToolStripComboBox2.Items.Clear()
                                                        totalfilecount = pictureFileList.Count
                                                    End If
                                                End If
                                            End If
                                        End If


                                        ' This step only matters when the grid is hidden.
                                        ' Whichever way the filelocation test against "Nothing
                                        ' Selected" goes, NextVideoRight runs exactly when ec is
                                        ' 0.
                                        If flpGridPanel.Visible = False Then
                                            If filelocation <> "Nothing Selected" Then
                                                If ec = 0 Then
                                                    NextVideoRight()
                                                End If
                                            Else
                                                If flpGridPanel.Visible = False Then
                                                    If filelocation = "Nothing Selected" Then
                                                        If ec = 0 Then
                                                            NextVideoRight()
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If

                                    ' Top-level only, with no dry run. The list is cleared inside
                                    ' the Try, so if enumeration throws, the list holds whatever
                                    ' files were added before the exception.
                                    Case MsgBoxResult.No

                                        picturefolder0 = FolderBrowserDialog3.SelectedPath
                                        Try

                                            pictureFileList.Clear()
                                            For Each foundFile As String In My.Computer.FileSystem.GetFiles(picturefolder0, FileIO.SearchOption.SearchTopLevelOnly, filetypes0)
                                                pictureFileList.Add(foundFile)
                                            Next

                                        Catch
                                            ec = 1
                                        End Try

                                        ' An empty result sets ec even when no exception occurred.
                                        ' This sends a folder with no matching files down the
                                        ' restore path.
                                        If pictureFileList.Count = 0 Then
                                            ec = 1
                                        End If

                                        If ec = 0 Then

                                            ' Same success steps as the subdirectory case: sort by
                                            ' extension, drop the playlist, remember the folder,
                                            ' reset the counters and rebuild the grid.
                                            Dim temporarylistvar As New List(Of String)
                                            temporarylistvar = SortByEXT().ToList
                                            pictureFileList.Clear()
                                            pictureFileList = temporarylistvar.ToList
                                            temporarylistvar.Clear()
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
                                            ' Restoring happens only when the list ended up empty.
                                            ' A list partly filled before an exception is kept as
                                            ' it is.
                                            If ec = 1 Then
                                                If pictureFileList.Count = 0 Then
                                                    If playlistname = Nothing Then
                                                        If frmmp4tube.fv = 1 Then
                                                            pictureFileList = pictureFileList0.ToList
                                                            pictureFileList0.Clear()
                                                            picturefolder0 = DefaultStartDir
                                                        Else
                                                            pictureFileList = pictureFileList0.ToList
                                                            pictureFileList0.Clear()
                                                            picturefolder0 = DefaultStartDir
                                                        End If
                                                    Else
                                                        pictureFileList.Clear()
                                                        AxWindowsMediaPlayer2.URL = playlistname
                                                        Dim v As Integer
                                                        For v = 0 To AxWindowsMediaPlayer2.currentPlaylist.count - 1
                                                            pictureFileList.Add(AxWindowsMediaPlayer2.currentPlaylist.Item(v).sourceURL)
                                                        Next
                                                        AxWindowsMediaPlayer2.URL = Nothing
                                                        AxWindowsMediaPlayer2.Ctlcontrols.stop()

                                                        ToolStripComboBox1.Items.Clear()
                                                        ToolStripComboBox2.Items.Clear()
                                                        totalfilecount = pictureFileList.Count
                                                    End If
                                                End If
                                            End If
                                        End If

                                        ' As in the subdirectory case, NextVideoRight runs only if
                                        ' the grid is hidden and ec is 0, whatever filelocation
                                        ' holds.
                                        If flpGridPanel.Visible = False Then
                                            If filelocation <> "Nothing Selected" Then
                                                If ec = 0 Then
                                                    NextVideoRight()
                                                End If
                                            Else
                                                If flpGridPanel.Visible = False Then
                                                    If filelocation = "Nothing Selected" Then
                                                        If ec = 0 Then
                                                            NextVideoRight()
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                End Select
                            Else
                                ' Folder dialog cancelled. Only playlistfilepath is changed, and
                                ' the file lists keep their contents.
                                playlistfilepath = Nothing
                            End If

                            ' Every path that passed the checks discards the snapshot and clears
                            ' ec, so stale state never leaks into the next call.
                            pictureFileList0.Clear()
                            ec = 0
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces pictureFileList2 with the entries of a playlist file chosen by the user. The player
    ''' control reads the file, and each item's sourceURL is copied in order.
    ''' </summary>
    Private Sub openplaylistworkingsource()

        If frmmp4tube.pt1029384756 = "PRO" Then
            If frmmp4tube.rd0 <> "" Then
                If frmmp4tube.key0 <> "" Then
                    If frmmp4tube.registered = 1 Then
                        If frmmp4tube.securityvar = 1 Then

                            ' Clearing FileName keeps the dialog from pre-filling the previous
                            ' choice. The filter text comes from openplaylistfiletypes.
                            OpenFileDialog2.FileName = ""
                            OpenFileDialog2.Title = "Load Playlist"
                            OpenFileDialog2.InitialDirectory = pictureFolder
                            OpenFileDialog2.Filter = openplaylistfiletypes.ToString

                            ' Any exception from the dialog or the player is swallowed.
                            ' pictureFileList2 is then left in whatever state it reached, possibly
                            ' cleared or partly filled.
                            Try
                                If OpenFileDialog2.ShowDialog = Windows.Forms.DialogResult.OK Then
                                    playlistfilepath = OpenFileDialog2.FileName.ToString

                                    pictureFileList2.Clear()
                                    ' Loading the file as the player URL fills currentPlaylist.
                                    ' The URL is then cleared and playback stopped so the player
                                    ' holds nothing afterwards.
                                    AxWindowsMediaPlayer2.URL = playlistfilepath
                                    Dim v As Integer
                                    For v = 0 To AxWindowsMediaPlayer2.currentPlaylist.count - 1
                                        pictureFileList2.Add(AxWindowsMediaPlayer2.currentPlaylist.Item(v).sourceURL)
                                    Next
                                    AxWindowsMediaPlayer2.URL = Nothing
                                    AxWindowsMediaPlayer2.Ctlcontrols.stop()
                                    ' On success and on cancel alike, playlistfilepath and
                                    ' pictureFolder2 are cleared. The file that was read is not
                                    ' kept in either field.
                                    playlistfilepath = ""
                                    pictureFolder2 = Nothing

                                Else
                                    ' Cancelled dialog. pictureFileList2 keeps its previous
                                    ' contents.
                                    playlistfilepath = ""
                                    pictureFolder2 = Nothing
                                End If
                            Catch

                            End Try

                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads a chosen folder into pictureFileList2. No sorting, grid rebuild or playback step
    ''' follows. pictureFolder3 remembers the last folder that produced a non-empty list, and
    ''' pictureFolder2 holds the current choice. On failure it re-reads the top level of
    ''' pictureFolder3 rather than using a snapshot.
    ''' </summary>
    Private Sub openfolderworkingsource()

        If frmmp4tube.pt1029384756 = "PRO" Then
            If frmmp4tube.rd0 <> "" Then
                If frmmp4tube.key0 <> "" Then
                    If frmmp4tube.registered = 1 Then
                        If frmmp4tube.securityvar = 1 Then

                            ' First use seeds the remembered folder from pictureFolder. As above,
                            ' an empty string also counts as Nothing here.
                            If pictureFolder3 = Nothing Then
                                pictureFolder3 = pictureFolder
                            End If

                            ' pictureFolder2 is preset to the remembered folder, so it already
                            ' holds that value if the user cancels.
                            pictureFolder2 = pictureFolder3
                            Dim DefaultStartDir As String

                            DefaultStartDir = pictureFolder3

                            Me.FolderBrowserDialog2.SelectedPath = DefaultStartDir
                            If FolderBrowserDialog2.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                ' Choosing Cancel matches no Case and leaves pictureFileList2
                                ' unchanged.
                                Select Case MsgBox("Include all subdirectories?", MsgBoxStyle.YesNoCancel, "")
                                    Case MsgBoxResult.Yes
                                        pictureFolder2 = FolderBrowserDialog2.SelectedPath
                                        Try
                                            ' This is a dry-run walk of the whole tree. Only the
                                            ' exception and the count matter; the files found are
                                            ' discarded.
                                            If My.Computer.FileSystem.GetFiles(pictureFolder2, FileIO.SearchOption.SearchAllSubDirectories, filetypes0).Count = 0 Then
                                                ' A tree with no matching files fails before the
                                                ' list is cleared, the same as an enumeration
                                                ' exception.
                                                ec = 1
                                            End If
                                        Catch
                                            MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", MsgBoxStyle.Exclamation, "")
                                            ec = 1
                                        End Try

                                        ' The second walk stores the files. pictureFolder3 moves
                                        ' to the new folder only when something was found.
                                        If ec = 0 Then
                                            pictureFileList2.Clear()
                                            For Each foundFile As String In My.Computer.FileSystem.GetFiles(pictureFolder2, FileIO.SearchOption.SearchAllSubDirectories, filetypes0)
                                                pictureFileList2.Add(foundFile)
                                            Next
                                            playlistfilepath = ""
                                            If pictureFileList2.Count <> 0 Then
                                                pictureFolder3 = pictureFolder2
                                            End If
                                        Else
                                            ' Fallback reloads the remembered folder, but only its
                                            ' top level. For example, if that folder was loaded
                                            ' earlier with subdirectories, the restored list now
                                            ' holds just the files directly inside it.
                                            Try
                                                pictureFileList2.Clear()
                                                For Each foundFile As String In My.Computer.FileSystem.GetFiles(pictureFolder3, FileIO.SearchOption.SearchTopLevelOnly, filetypes0)
                                                    pictureFileList2.Add(foundFile)
                                                Next

                                            Catch
                                                ec = 1
                                            End Try
                                            ' The current selection goes back to the folder the
                                            ' dialog started from, matching the list just
                                            ' reloaded.
                                            pictureFolder2 = DefaultStartDir
                                        End If

                                    ' Top-level scan of the chosen folder. The list is cleared
                                    ' first, so on an exception it holds only the files found
                                    ' before the failure.
                                    Case MsgBoxResult.No

                                        pictureFolder2 = FolderBrowserDialog2.SelectedPath
                                        Try

                                            pictureFileList2.Clear()
                                            For Each foundFile As String In My.Computer.FileSystem.GetFiles(pictureFolder2, FileIO.SearchOption.SearchTopLevelOnly, filetypes0)
                                                pictureFileList2.Add(foundFile)
                                            Next

                                        Catch
                                            ec = 1
                                        End Try

                                        ' No matching files counts as failure and triggers the
                                        ' same fallback as an exception.
                                        If pictureFileList2.Count = 0 Then
                                            ec = 1
                                        End If

                                        ' On success the playlist path is cleared and the chosen
                                        ' folder becomes the remembered one.
                                        If ec = 0 Then
                                            playlistfilepath = ""
                                            If pictureFileList2.Count <> 0 Then
                                                pictureFolder3 = pictureFolder2
                                            End If
                                        Else
                                            ' Same fallback as the subdirectory case: reload the
                                            ' top level of pictureFolder3 and restore
                                            ' pictureFolder2 to the start folder.
                                            Try
                                                pictureFileList2.Clear()
                                                For Each foundFile As String In My.Computer.FileSystem.GetFiles(pictureFolder3, FileIO.SearchOption.SearchTopLevelOnly, filetypes0)
                                                    pictureFileList2.Add(foundFile)
                                                Next

                                            Catch
                                                ec = 1
                                            End Try
                                            pictureFolder2 = DefaultStartDir
                                        End If

                                End Select
                            Else
                                ' Folder dialog cancelled. pictureFileList2 is untouched, and
                                ' pictureFolder2 still holds the value preset before the dialog.
                                playlistfilepath = Nothing
                            End If

                            ' Clearing ec here lets the next call of any of these methods start
                            ' with no failure recorded.
                            ec = 0
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class
