' Lays out and loads one media tile inside the MDI parent frmmp4tube. Each item is shown either in
' PictureBox1 or in AxWindowsMediaPlayer1, with overlay buttons and labels arranged for the
' current uimode. The tile is sized either to a grid cell of the parent or to the proportions of
' its media. loadsettings is the central path: it wraps selection around pictureFileList, picks
' picture or player from a file-type check, calls uimodefunction, fills the shared position fields
' (filelocation, playlistitemnumber, totalfilecount) and resets playvar, skipvar and pausevar.
' refreshaspectratio and fullaspectratio work from the same controls and the parent's menu states,
' and the click handlers forward context-menu items to this form or to frmmp4tube.
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports Gnostice.Documents
Imports Gnostice.Documents.Framework.NativeMethods
Imports Gnostice.General.Framework
Imports Microsoft.Web.WebView2.WinForms

Partial Public Class frmblank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has the value of the Win32 WM_NCHITTEST code for the left sizing border.
    ''' </summary>
    Private Const HTLEFT As Integer = 10

    ''' <summary>
    ''' Applies uimode to the overlay controls, and only while neither webbrowser1control nor
    ''' AxAcroPDF1 is visible. Mode 1 shows the buttons and labels and leaves a 63-pixel strip under
    ''' the picture. Mode 0 hides them and lets the picture fill the form. Any other uimode value
    ''' leaves everything unchanged.
    ''' </summary>
    Private Sub uimodefunction()
        If uimode = 1 AndAlso Not webbrowser1control.Visible AndAlso Not AxAcroPDF1.Visible Then

            PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
            ' Label3 is right-aligned and Label2 left-aligned, both 63 pixels above the form's
            ' bottom edge, in the same strip that PictureBox1.Height leaves free further down.
            Label3.Location = New Point(Me.Width - Label3.Width, Me.Height - 63)
            Label2.Location = New Point(0, Me.Height - 63)
            Label1.Visible = True
            Label2.Visible = True
            Label3.Visible = True
            Label4.Visible = True
            ' Buttons 2 to 4 are chained left to right from x = 3 with 2-pixel gaps, all at the
            ' player's height minus Label4's height minus 10. With 30-pixel buttons, Button2 sits
            ' at x 35, Button3 at 67 and Button4 at 99.
            Button2.Location = New Point(3 + Button2.Width + 2, AxWindowsMediaPlayer1.Height - Label4.Height - 10)
            Button3.Location = New Point(3 + Button2.Width + 2 + Button2.Width + 2, AxWindowsMediaPlayer1.Height - Label4.Height - 10)
            Button4.Location = New Point(3 + Button3.Width + 2 + Button2.Width + 2 + Button2.Width + 2, AxWindowsMediaPlayer1.Height - Label4.Height - 10)
            ' Button5 and Button6 are placed from the player's right edge, leaving room for
            ' Label2's width. Button6 is one Button2 width in from that point, and Button5 is a
            ' further Button2 width plus 2 pixels.
            Button5.Location = New Point(AxWindowsMediaPlayer1.Width - Button2.Width - Button2.Width - 2 - Label2.Width, AxWindowsMediaPlayer1.Height - Label4.Height - 10)
            Button6.Location = New Point(AxWindowsMediaPlayer1.Width - Button2.Width - Label2.Width, AxWindowsMediaPlayer1.Height - Label4.Height - 10)
            Button2.Visible = True
            Button3.Visible = True
            Button4.Visible = True
            Button5.Visible = True
            Button6.Visible = True
            ' Docking is cleared before the explicit Width and Height are set, since a Fill dock
            ' would override them.
            PictureBox1.Dock = DockStyle.None
            PictureBox1.Width = Me.Width
            PictureBox1.Height = Me.Height - 63
            ' The player's uiMode is changed only once the form exists and the player is visible.
            ' "full" shows the player's own controls and "none" hides them.
            If AxWindowsMediaPlayer1.Visible AndAlso Me.Created Then
                AxWindowsMediaPlayer1.uiMode = "full"
            End If
        ElseIf uimode = 0 AndAlso Not webbrowser1control.Visible AndAlso Not AxAcroPDF1.Visible Then

            PictureBox1.Width = Me.Width
            PictureBox1.Height = Me.Height
            If AxWindowsMediaPlayer1.Visible AndAlso Me.Created Then
                AxWindowsMediaPlayer1.uiMode = "none"
            End If
            ' Fill is set after the explicit size, so in mode 0 the dock decides the picture's
            ' final bounds.
            PictureBox1.Dock = DockStyle.Fill
            Button2.Visible = False
            Button3.Visible = False
            Button4.Visible = False
            Button5.Visible = False
            Button6.Visible = False
            Label1.Visible = False
            Label2.Visible = False
            Label3.Visible = False
            Label4.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The whole body sits in a Try with an empty Catch, so any exception stops the load part-way
    ''' without being reported. Callers set selection (and for playlists playlistfilepath) before
    ''' calling.
    ''' </summary>
    Sub loadsettings()
        Try
            ' Both branches perform the same layout steps and differ only in which browser control
            ' must be hidden: wb2c when webviewinstalled is set, webbrowser1control otherwise. If
            ' that browser or the PDF control is showing, the layout block is skipped entirely.
            If webviewinstalled AndAlso Not wb2c.Visible AndAlso Not AxAcroPDF1.Visible Then
                flpGridPanel.SendToBack()
                flpGridPanel.Visible = False
                Panel1.BringToFront()
                ' The player is disabled and hidden first, then raised. The labels and buttons are
                ' raised above it and PictureBox1 last, so the picture ends on top. The player is
                ' shown again only once this z-order is in place, while the picture stays hidden
                ' until an image is chosen below.
                AxWindowsMediaPlayer1.Enabled = False
                AxWindowsMediaPlayer1.Visible = False
                AxWindowsMediaPlayer1.BringToFront()
                PictureBox1.Visible = False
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
                PictureBox1.Width = Me.Width
                PictureBox1.Height = Me.Height
            ElseIf Not webviewinstalled AndAlso Not webbrowser1control.Visible AndAlso Not AxAcroPDF1.Visible Then
                flpGridPanel.SendToBack()
                flpGridPanel.Visible = False
                Panel1.BringToFront()
                AxWindowsMediaPlayer1.Enabled = False
                AxWindowsMediaPlayer1.Visible = False
                AxWindowsMediaPlayer1.BringToFront()
                PictureBox1.Visible = False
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
                PictureBox1.Width = Me.Width
                PictureBox1.Height = Me.Height
            End If
            ' Timer5 is enabled on every call, including when the layout block was skipped.
            Timer5.Enabled = True
            ' The player's playlist is emptied before the new item is chosen, so nothing queued
            ' from the previous item carries over.
            AxWindowsMediaPlayer1.currentPlaylist.clear()
            '' paging
            If selection < 0 Then
                selection = pictureFileList.Count - 1
            ElseIf selection > pictureFileList.Count - 1 Then

                selection = 0

            End If
            ' An empty playlistfilepath uses playlistfiletypes2 and a non-empty one uses
            ' playlistfiletypes00. Apart from that check, the two halves run the same steps.
            If playlistfilepath = "" Then
                ' When the check returns True the item goes to the picture box: the player is
                ' stopped and its URL cleared, and PictureBox1 loads filelocation.
                If playlistfiletypes2() Then
                    uimodefunction()
                    If playlistfilepath <> "" Then
                        ' In playlist mode the count comes from the player's playlist, and the
                        ' position comes from scanning it for the entry identical to currentMedia.
                        ' A match at index 2 gives item number 3. Without a match,
                        ' playlistitemnumber keeps its previous value.
                        totalfilecount = AxWindowsMediaPlayer1.currentPlaylist.count
                        filelocation = AxWindowsMediaPlayer1.currentMedia.sourceURL.ToString()
                        For m As Integer = 0 To AxWindowsMediaPlayer1.currentPlaylist.count - 1
                            If True = AxWindowsMediaPlayer1.currentMedia.isIdentical(AxWindowsMediaPlayer1.currentPlaylist.Item(m)) Then
                                playlistitemnumber = m + 1
                                Exit For
                            End If
                        Next
                    Else
                        ' selectedfile is the selected position itself, so a duplicate path keeps
                        ' pointing at the chosen copy. For example, with [a, b, a] and
                        ' selection 2, selectedfile is 2 and playlistitemnumber is 3.
                        ' selection2 is -1 when the path is not in pictureFileList2.
                        selectedfile = selection
                        selection2 = pictureFileList2.IndexOf(pictureFileList(selection))
                        Me.totalfilecount = pictureFileList.Count
                        filelocation = pictureFileList.Item(selection).ToString()
                        playlistitemnumber = selectedfile + 1 ''sets serial number
                    End If
                    ' The player is stopped and its URL cleared before the picture is shown, so no
                    ' audio keeps playing behind the image.
                    AxWindowsMediaPlayer1.Ctlcontrols.stop()
                    AxWindowsMediaPlayer1.URL = Nothing
                    Label5.Visible = False
                    Label6.Visible = False
                    Label7.Visible = False
                    Label8.Visible = False
                    PictureBox1.ImageLocation = filelocation
                    PictureBox1.Visible = True
                    ' The three playback flags are reset to 0 on every one of the four load paths.
                    playvar = 0
                    skipvar = 0
                    pausevar = 0
                Else
                    ' For media the picture is hidden and its image dropped. The player is made
                    ' visible before uimodefunction runs, because that method changes the player's
                    ' uiMode only when the player is visible.
                    PictureBox1.Visible = False
                    PictureBox1.ImageLocation = Nothing
                    AxWindowsMediaPlayer1.Visible = True
                    playvar = 0
                    skipvar = 0
                    pausevar = 0
                    uimodefunction()
                    If playlistfilepath <> "" Then
                        totalfilecount = AxWindowsMediaPlayer1.currentPlaylist.count
                        filelocation = AxWindowsMediaPlayer1.currentMedia.sourceURL.ToString()
                        For m As Integer = 0 To AxWindowsMediaPlayer1.currentPlaylist.count - 1
                            If True = AxWindowsMediaPlayer1.currentMedia.isIdentical(AxWindowsMediaPlayer1.currentPlaylist.Item(m)) Then
                                playlistitemnumber = m + 1
                                Exit For
                            End If
                        Next
                    Else
                        ' The player is enabled and given a URL only when playing from
                        ' pictureFileList. In playlist mode it already holds the playlist, so only
                        ' the position fields are read from it.
                        AxWindowsMediaPlayer1.Enabled = True
                        selectedfile = selection
                        selection2 = pictureFileList2.IndexOf(pictureFileList(selection))
                        Me.totalfilecount = pictureFileList.Count
                        filelocation = pictureFileList.Item(selection).ToString()
                        playlistitemnumber = selectedfile + 1 ''sets serial number
                        AxWindowsMediaPlayer1.URL = filelocation
                    End If
                    ' Playback starts on both media sub-paths. setbordervar is set only on the
                    ' media path, never when a picture is shown.
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                    setbordervar = 1
                End If
            Else
                If playlistfiletypes00() Then
                    uimodefunction()
                    If playlistfilepath <> "" Then
                        totalfilecount = AxWindowsMediaPlayer1.currentPlaylist.count
                        filelocation = AxWindowsMediaPlayer1.currentMedia.sourceURL.ToString()
                        For m As Integer = 0 To AxWindowsMediaPlayer1.currentPlaylist.count - 1
                            If True = AxWindowsMediaPlayer1.currentMedia.isIdentical(AxWindowsMediaPlayer1.currentPlaylist.Item(m)) Then
                                playlistitemnumber = (m + 1)
                                Exit For
                            End If
                        Next
                    Else
                        selectedfile = selection
                        selection2 = pictureFileList2.IndexOf(pictureFileList(selection))
                        Me.totalfilecount = pictureFileList.Count
                        filelocation = pictureFileList.Item(selection).ToString()
                        playlistitemnumber = selectedfile + 1 ''sets serial number
                    End If
                    AxWindowsMediaPlayer1.Ctlcontrols.stop()
                    AxWindowsMediaPlayer1.URL = Nothing
                    Label5.Visible = False
                    Label6.Visible = False
                    Label7.Visible = False
                    Label8.Visible = False
                    PictureBox1.ImageLocation = filelocation
                    PictureBox1.Visible = True
                    playvar = 0
                    skipvar = 0
                    pausevar = 0
                Else
                    PictureBox1.Visible = False
                    PictureBox1.ImageLocation = Nothing
                    AxWindowsMediaPlayer1.Visible = True
                    playvar = 0
                    skipvar = 0
                    pausevar = 0
                    uimodefunction()
                    If playlistfilepath <> "" Then
                        totalfilecount = AxWindowsMediaPlayer1.currentPlaylist.count
                        filelocation = AxWindowsMediaPlayer1.currentMedia.sourceURL.ToString()
                        For m As Integer = 0 To AxWindowsMediaPlayer1.currentPlaylist.count - 1
                            If True = AxWindowsMediaPlayer1.currentMedia.isIdentical(AxWindowsMediaPlayer1.currentPlaylist.Item(m)) Then
                                playlistitemnumber = (m + 1)
                                Exit For
                            End If
                        Next
                    Else
                        AxWindowsMediaPlayer1.Enabled = True
                        selectedfile = selection
                        selection2 = pictureFileList2.IndexOf(pictureFileList(selection))
                        Me.totalfilecount = pictureFileList.Count
                        filelocation = pictureFileList.Item(selection).ToString()
                        playlistitemnumber = selectedfile + 1 ''sets serial number
                        AxWindowsMediaPlayer1.URL = filelocation
                    End If
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                    setbordervar = 1
                End If
            End If
            Try
                ' The speed is applied only when neither giffiletype nor m3u8filecheck returns
                ' True. It follows the parent's menu: fast gives 2.0, slow 0.25 and normal 1.0,
                ' checked in that order, so the first checked item wins. With none checked, the
                ' rate is left as it was. The inner Try keeps a failure here from skipping the
                ' var5 reset.
                If giffiletype() = False AndAlso m3u8filecheck() = False Then
                    If frmmp4tube.AdjustPlaybackSpeedToolStripMenuItem.Checked Then
                        AxWindowsMediaPlayer1.settings.rate = 2.0
                    ElseIf frmmp4tube.SlowPlaybackToolStripMenuItem.Checked Then
                        AxWindowsMediaPlayer1.settings.rate = 0.25
                    ElseIf frmmp4tube.NormalPlaybackToolStripMenuItem.Checked Then
                        AxWindowsMediaPlayer1.settings.rate = 1.0
                    End If
                End If
            Catch
            End Try
            ' var5 is cleared whenever Full aspect ratio is checked; fullaspectratio also clears
            ' it on its fallback path.
            If frmmp4tube.FullAspectRatioToolStripMenuItem.Checked Then
                var5 = 0
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Fits the tile to one cell of a grid over the parent's client area. It runs only for
    ''' non-audio media, with Full aspect ratio checked and this tile in Normal state. The form,
    ''' picture and player are first collapsed to 1x1, which is also what remains when the parent is
    ''' minimized or has no MDI children.
    ''' </summary>
    Sub refreshaspectratio()
        If audiofiletypes() = False AndAlso frmmp4tube.FullAspectRatioToolStripMenuItem.Checked AndAlso Me.WindowState = FormWindowState.Normal Then
            Me.Size = New Size(1, 1)
            PictureBox1.Size = New Size(1, 1)
            AxWindowsMediaPlayer1.Size = New Size(1, 1)
            ' tiles (columns) is n divided by the floor of the square root of n, floored, and tir
            ' (rows) is n divided by tiles, floored. When n is not a multiple of tir, columns are
            ' added for the leftover. For n = 5: floor(sqrt 5) = 2, tiles = 2, tir = 2; 5 Mod 2 =
            ' 1, so tiles grows by Ceiling(1/2) = 1 to 3, a 3x2 grid. For n = 4 the result is 2x2.
            Dim tiles As Int32 = Math.Floor(frmmp4tube.mdicount / (Math.Floor(frmmp4tube.mdicount ^ 0.5)))
            Dim tir As Integer = Math.Floor(frmmp4tube.mdicount / tiles)
            If frmmp4tube.mdicount Mod tir > 0 Then
                tiles += Math.Ceiling((frmmp4tube.mdicount Mod tiles) / tir)
            ElseIf frmmp4tube.mdicount Mod tiles = 0 OrElse frmmp4tube.count Mod tir = 0 Then
                tiles = Math.Floor(frmmp4tube.mdicount / (Math.Floor(frmmp4tube.mdicount ^ 0.5)))
                tir = Math.Floor(frmmp4tube.mdicount / tiles)
            End If
            ' Each cell is reduced by 24 pixels in width and by a height margin chosen from the
            ' parent's state. Maximized without the toolbar: 10 for a single child, 31 for
            ' several. Maximized with the toolbar: 40 or 56. Normal without the toolbar: 31 either
            ' way. Normal with the toolbar: 56 either way.
            Dim maxHeightSingle As Int32 = 10
            Dim maxToolbarHeightSingle As Int32 = 40
            Dim widthSingle As Int32 = 24
            Dim normalHeightSingle As Int32 = 31
            Dim widthMulti As Int32 = 24
            Dim heightMulti As Int32 = 31
            Dim toolbarWidthSingle As Int32 = 24
            Dim normalToolbarHeightSingle As Int32 = 56
            Dim toolbarWidthMulti As Int32 = 24
            Dim toolbarHeightMulti As Int32 = 56
            If frmmp4tube.WindowState = FormWindowState.Maximized Then
                If Not frmmp4tube.ToolStrip2.Visible Then
                    If frmmp4tube.MdiChildren.Count = 1 Then
                        ' Example: a 1200x800 client area with a 3x2 grid, several children and no
                        ' toolbar gives 1200/3 - 24 = 376 by 800/2 - 31 = 369. The form, picture
                        ' and player all get the same size.
                        Me.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - widthSingle, ((Me.MdiParent.ClientSize.Height / tir) - maxHeightSingle))
                        PictureBox1.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - widthSingle, ((Me.MdiParent.ClientSize.Height / tir) - maxHeightSingle))
                        AxWindowsMediaPlayer1.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - widthSingle, ((Me.MdiParent.ClientSize.Height / tir) - maxHeightSingle))
                    ElseIf frmmp4tube.MdiChildren.Count > 1 Then
                        Me.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - widthMulti, ((Me.MdiParent.ClientSize.Height / tir) - heightMulti))
                        PictureBox1.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - widthMulti, ((Me.MdiParent.ClientSize.Height / tir) - heightMulti))
                        AxWindowsMediaPlayer1.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - widthMulti, ((Me.MdiParent.ClientSize.Height / tir) - heightMulti))
                    End If
                Else
                    If frmmp4tube.MdiChildren.Count = 1 Then
                        Me.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - toolbarWidthSingle, ((Me.MdiParent.ClientSize.Height / tir) - maxToolbarHeightSingle))
                        PictureBox1.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - toolbarWidthSingle, ((Me.MdiParent.ClientSize.Height / tir) - maxToolbarHeightSingle))
                        AxWindowsMediaPlayer1.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - toolbarWidthSingle, ((Me.MdiParent.ClientSize.Height / tir) - maxToolbarHeightSingle))
                    ElseIf frmmp4tube.MdiChildren.Count > 1 Then
                        Me.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - toolbarWidthMulti, ((Me.MdiParent.ClientSize.Height / tir) - toolbarHeightMulti))
                        PictureBox1.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - toolbarWidthMulti, ((Me.MdiParent.ClientSize.Height / tir) - toolbarHeightMulti))
                        AxWindowsMediaPlayer1.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - toolbarWidthMulti, ((Me.MdiParent.ClientSize.Height / tir) - toolbarHeightMulti))
                    End If
                End If
            ElseIf frmmp4tube.WindowState = FormWindowState.Normal Then
                If Not frmmp4tube.ToolStrip2.Visible Then
                    If frmmp4tube.MdiChildren.Count = 1 Then
                        Me.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - widthSingle, ((Me.MdiParent.ClientSize.Height / tir) - normalHeightSingle))
                        PictureBox1.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - widthSingle, ((Me.MdiParent.ClientSize.Height / tir) - normalHeightSingle))
                        AxWindowsMediaPlayer1.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - widthSingle, ((Me.MdiParent.ClientSize.Height / tir) - normalHeightSingle))
                    ElseIf frmmp4tube.MdiChildren.Count > 1 Then
                        Me.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - widthMulti, ((Me.MdiParent.ClientSize.Height / tir) - heightMulti))
                        PictureBox1.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - widthMulti, ((Me.MdiParent.ClientSize.Height / tir) - heightMulti))
                        AxWindowsMediaPlayer1.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - widthMulti, ((Me.MdiParent.ClientSize.Height / tir) - heightMulti))
                    End If
                Else
                    If frmmp4tube.MdiChildren.Count = 1 Then
                        Me.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - toolbarWidthSingle, ((Me.MdiParent.ClientSize.Height / tir) - normalToolbarHeightSingle))
                        PictureBox1.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - toolbarWidthSingle, ((Me.MdiParent.ClientSize.Height / tir) - normalToolbarHeightSingle))
                        AxWindowsMediaPlayer1.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - toolbarWidthSingle, ((Me.MdiParent.ClientSize.Height / tir) - normalToolbarHeightSingle))
                    ElseIf frmmp4tube.MdiChildren.Count > 1 Then
                        Me.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - toolbarWidthMulti, ((Me.MdiParent.ClientSize.Height / tir) - toolbarHeightMulti))
                        PictureBox1.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - toolbarWidthMulti, ((Me.MdiParent.ClientSize.Height / tir) - toolbarHeightMulti))
                        AxWindowsMediaPlayer1.Size = New Size((Me.MdiParent.ClientSize.Width / tiles) - toolbarWidthMulti, ((Me.MdiParent.ClientSize.Height / tir) - toolbarHeightMulti))
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reshapes the form to the proportions of what it shows. For a playing or paused video it uses
    ''' the media's source size, and for a visible picture it uses the image's size. Otherwise, when
    ''' loading is 5 or a browser, PDF or grid panel is visible, it hands the layout to
    ''' frmmp4tube.resizewindows and clears var5. focuspanel runs on every path.
    ''' </summary>
    Private Sub fullaspectratio()
        If AxWindowsMediaPlayer1.Visible = True AndAlso PictureBox1.Visible = False AndAlso (AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused) Then
            ' Both branches do the same work: the height comes from the current width times source
            ' height over width, and the width is then recomputed from that height. A 640-wide
            ' form with 1920x1080 media becomes 640x360, and rounding can shift the width by a
            ' pixel.
            If AxWindowsMediaPlayer1.currentMedia.imageSourceHeight >= AxWindowsMediaPlayer1.currentMedia.imageSourceWidth Then
                Me.Height = CInt(Me.Width * (AxWindowsMediaPlayer1.currentMedia.imageSourceHeight / AxWindowsMediaPlayer1.currentMedia.imageSourceWidth))
                Me.Width = CInt(Me.Height * (AxWindowsMediaPlayer1.currentMedia.imageSourceWidth / AxWindowsMediaPlayer1.currentMedia.imageSourceHeight))
            Else

                If AxWindowsMediaPlayer1.currentMedia.imageSourceHeight < AxWindowsMediaPlayer1.currentMedia.imageSourceWidth Then
                    Me.Height = CInt(Me.Width * (AxWindowsMediaPlayer1.currentMedia.imageSourceHeight / AxWindowsMediaPlayer1.currentMedia.imageSourceWidth))
                    Me.Width = CInt(Me.Height * (AxWindowsMediaPlayer1.currentMedia.imageSourceWidth / AxWindowsMediaPlayer1.currentMedia.imageSourceHeight))
                End If
            End If
            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
            Me.Width = Me.Width * 1
            Me.Height = Me.Height * 1
        ElseIf PictureBox1.Visible Then
            ' The height expression reduces to PictureBox1.Width times image height over image
            ' width. An 800-wide box with a 400x300 image gives height 600, then width CInt(600 *
            ' 400 / 300) = 800. This relies on PictureBox1.Image being loaded whenever the picture
            ' box is visible.
            If PictureBox1.Image.Height >= PictureBox1.Image.Width Then
                Me.Height = CInt(PictureBox1.Height - ((PictureBox1.Height - PictureBox1.Width * (1 / (PictureBox1.Image.Width / PictureBox1.Image.Height))) / 2) * 2)
                Me.Width = CInt(Me.Height * (PictureBox1.Image.Width / PictureBox1.Image.Height))
            ElseIf PictureBox1.Image.Height < PictureBox1.Image.Width Then
                Me.Height = CInt(PictureBox1.Height - ((PictureBox1.Height - PictureBox1.Width * (1 / (PictureBox1.Image.Width / PictureBox1.Image.Height))) / 2) * 2)
                Me.Width = CInt(Me.Height * (PictureBox1.Image.Width / PictureBox1.Image.Height))
            End If
            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
            Me.Width = Me.Width * 1
            Me.Height = Me.Height * 1
        Else
            If loading = 5 OrElse webbrowser1control.Visible OrElse wb2c.Visible OrElse AxAcroPDF1.Visible OrElse flpGridPanel.Visible Then
                frmmp4tube.resizewindows()
                var5 = 0
            End If
        End If
        focuspanel()
    End Sub

    ''' <summary>
    ''' Volume up and down act through this form's own methods, while muting and mixing are
    ''' delegated to frmmp4tube.
    ''' </summary>
    Private Sub vulumeupToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles vulumeupToolStripMenuItem6.Click
        volumeup()
    End Sub

    Private Sub volumedownToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles volumedownToolStripMenuItem6.Click
        volumedown()
    End Sub

    Private Sub muteallvolumesToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles muteallvolumesToolStripMenuItem6.Click
        frmmp4tube.mutevolumes()
    End Sub

    Private Sub mixvolumesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mixvolumesToolStripMenuItem.Click
        frmmp4tube.mixvolumes()
    End Sub

    ''' <summary>
    ''' Random-frame playback is started by frmmp4tube rather than by this tile.
    ''' </summary>
    Private Sub PlayRandomFramesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PlayRandomFramesToolStripMenuItem.Click
        frmmp4tube.playrandomframes()
    End Sub

    ''' <summary>
    ''' Switches this tile between UI modes 0 and 1; frmmp4tube.changeuimode and F3 click this
    ''' item.
    ''' </summary>
    Private Sub changeuimodetoolstripmenuitem_Click(sender As Object, e As EventArgs) Handles changeuimodetoolstripmenuitem.Click
        ' Values other than 0 or 1 are left as they are, and uimodefunction then changes nothing.
        If uimode = 0 Then
            uimode = 1
        ElseIf uimode = 1 Then
            uimode = 0
        End If
        uimodefunction()
    End Sub

    ''' <summary>
    ''' Saving and editing the playlist run on this form's own methods, whereas loading a playlist
    ''' file further down is handled by frmmp4tube.
    ''' </summary>
    Private Sub saveplaylistToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles saveplaylistToolStripMenuItem6.Click
        saveplaylist()
    End Sub

    Private Sub AddContentCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddContentCToolStripMenuItem.Click
        addcontent()
    End Sub

    Private Sub RemoveContentOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveContentOToolStripMenuItem.Click
        removecontent()
    End Sub

    Private Sub MoveItemLeftToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveItemLeftToolStripMenuItem.Click
        moveleft()
    End Sub

    Private Sub MoveItemRightToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveItemRightToolStripMenuItem.Click
        moveright()
    End Sub


    Private Sub createplaylistToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles createplaylistToolStripMenuItem10.Click
        newplaylist()
    End Sub

    ''' <summary>
    ''' ToolStripMenuItem6 adds random content and ToolStripMenuItem9 adds identical content, both
    ''' through this form's methods.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        addrandomcontent()
    End Sub

    Private Sub ToolStripMenuItem9_Click_2(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
        addidenticalcontent()
    End Sub

    ''' <summary>
    ''' The explorer item opens the grid through the parent form, not through this tile's
    ''' flpGridPanel.
    ''' </summary>
    Private Sub openexplorerToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles openexplorerToolStripMenuItem10.Click
        frmmp4tube.opengrid()
    End Sub

    ''' <summary>
    ''' Jumping to a track is handled by this form's jumptotrack.
    ''' </summary>
    Private Sub jumptotrackToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles jumptotrackToolStripMenuItem6.Click
        jumptotrack()
    End Sub

    Private Sub loadplaylistToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles loadplaylistToolStripMenuItem6.Click
        frmmp4tube.loadplaylistfile()
    End Sub
End Class
