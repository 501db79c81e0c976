Imports System.Drawing.Imaging
Imports Branotix

''' <summary>
''' The tile's jobs, through frmblank as frmmp4tube opens it: Show runs its Load, which picks
''' the mode from loading.
''' </summary>
Public Class TileTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own GUID-named temp folder, so files from different tests never share
    ''' a name.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "branotix-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly tiles As New List(Of frmblank)

    Public Sub New()
        Directory.CreateDirectory(folder)
    End Sub

    ''' <summary>
    ''' A ".png" or ".gif" name gets a real 64x48 image in that format; any other name gets 16 zero
    ''' bytes, enough where only the name counts.
    ''' </summary>
    Private Function MakeFile(name As String) As String
        Dim file As String = Path.Combine(folder, name)
        If name.EndsWith(".png") OrElse name.EndsWith(".gif") Then
            Using bmp As New Bitmap(64, 48)
                bmp.Save(file, If(name.EndsWith(".gif"), ImageFormat.Gif, ImageFormat.Png))
            End Using
        Else
            IO.File.WriteAllBytes(file, New Byte(15) {})
        End If
        Return file
    End Function

    ''' <summary>
    ''' The list is stored as given, not copied, so a test that keeps a reference sees the tile's
    ''' edits to it. A playlist path is used only by mode 2.
    ''' </summary>
    Private Function OpenTile(loading As Integer, files As List(Of String), Optional playlist As String = Nothing) As frmblank
        Dim tile As New frmblank(loading)
        tile.loading = loading
        tile.pictureFileList = files
        tile.playlistfilepath = playlist
        ' pictureFolder is Shared, so setting it affects every tile; each open points it at this
        ' test's folder.
        frmblank.pictureFolder = folder
        tiles.Add(tile)
        tile.Show()
        ' Pumping messages after Show lets the work that Load starts run before the test reads the
        ' controls.
        Application.DoEvents()
        Return tile
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Tiles are disposed before their folder is deleted recursively, so no tile still shows a
        ' file as it goes.
        For Each tile In tiles
            MainWindowTests.DisposeTile(tile)
        Next
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub APictureOpensInThePictureBox()
        Dim picture As String = MakeFile("a.png")
        Dim tile = OpenTile(1, New List(Of String) From {picture})
        ' A picture should show in the picture box and leave the player's URL empty.
        Assert.True(tile.PictureBox1.Visible)
        Assert.Equal(picture, tile.PictureBox1.ImageLocation)
        Assert.Equal("", tile.AxWindowsMediaPlayer1.URL)
    End Sub

    <Fact>
    Public Sub AVideoPlaysInThePlayer()
        Dim video As String = MakeFile("clip.mp4")
        Dim tile = OpenTile(1, New List(Of String) From {video})
        ' A video should hide the picture box and start playing in the player.
        Assert.False(tile.PictureBox1.Visible)
        Assert.Equal(video, tile.AxWindowsMediaPlayer1.URL)
        Assert.Equal(WMPLib.WMPPlayState.wmppsPlaying, tile.AxWindowsMediaPlayer1.playState)
        ' A pause asked for while the item stands stopped: the tick starts it, pauses it again,
        ' and the pause holds on the ticks after.
        tile.AxWindowsMediaPlayer1.Ctlcontrols.stop()
        tile.PausePlayToolStripMenuItem.PerformClick()
        ' Pumping gives the tile's timer time to tick several times, so the test sees the pause
        ' still holding, not just set once.
        MainWindowTests.Pump(0.3)
        Assert.Equal(WMPLib.WMPPlayState.wmppsPaused, tile.AxWindowsMediaPlayer1.playState)
        Assert.True(tile.PausePlayToolStripMenuItem.Checked)
    End Sub

    <Fact>
    Public Sub ResizingAnAudioTileKeepsThePlayerShown()
        Dim tile = OpenTile(1, New List(Of String) From {MakeFile("song.mp3")})
        ' Widening by 20 pixels raises a resize; an audio tile is expected to keep its player
        ' shown afterwards.
        tile.Width += 20
        Application.DoEvents()
        Assert.True(tile.AxWindowsMediaPlayer1.Visible)
    End Sub

    <Fact>
    Public Sub APlaylistTilePlaysItsM3u()
        Dim video As String = MakeFile("clip.mp4")
        MakeFile("b.png")
        Dim playlist As String = Path.Combine(folder, "list.m3u")
        ' The #EXTM3U header is not an item, so the player's list counts 2. The relative entries
        ' resolve against the playlist's folder, which makes the source URL the full path.
        IO.File.WriteAllLines(playlist, {"#EXTM3U", "clip.mp4", "b.png"})
        Dim tile = OpenTile(2, New List(Of String), playlist)
        Assert.Equal(2, tile.AxWindowsMediaPlayer1.currentPlaylist.count)
        Assert.Equal(video, tile.AxWindowsMediaPlayer1.currentMedia.sourceURL)
        Assert.Equal(WMPLib.WMPPlayState.wmppsPlaying, tile.AxWindowsMediaPlayer1.playState)
        ' Moving the playing item right takes the list out of the player and leaves playlist mode.
        tile.MdiParent = Branotix.My.MyProject.Forms.frmmp4tube
        MainWindowTests.AsPro(Sub() tile.MoveItemRightToolStripMenuItem.PerformClick())
        Assert.Equal({Path.Combine(folder, "b.png"), video}, tile.pictureFileList)
        Assert.Equal(1, tile.selection)
        Assert.Equal("", tile.playlistfilepath)
    End Sub

    <Fact>
    Public Sub AGridTileShowsAThumbnailForEachFile()
        Dim files As New List(Of String) From {MakeFile("a.png"), MakeFile("b.png"), MakeFile("c.mp4")}
        ' Mode 4 fills NewGrid. Only cells holding an Image with a tool tip count as thumbnails,
        ' and their tool tips must list every file in order, the MP4 included.
        Dim tile = OpenTile(4, files)
        Dim thumbnails As New List(Of String)
        For Each row As DataGridViewRow In tile.NewGrid.Rows
            For Each cell As DataGridViewCell In row.Cells
                If TypeOf cell.Value Is Image AndAlso cell.ToolTipText <> "" Then thumbnails.Add(cell.ToolTipText)
            Next
        Next
        Assert.Equal(files, thumbnails)
        Using wide As New Bitmap(200, 100)
            ' A 200x100 bitmap is expected back at the same size from setimagefile0.
            Assert.Equal(New Size(200, 100), tile.setimagefile0(wide).Size)
        End Using
    End Sub

    <Fact>
    Public Sub RemoveContentShowsTheItemItSelects()
        Dim tile = OpenTile(1, New List(Of String) From {MakeFile("a.png"), MakeFile("b.png"), MakeFile("c.png")})
        ' The list edits run only for a tile of the main window; it need not be shown.
        tile.MdiParent = Branotix.My.MyProject.Forms.frmmp4tube
        Assert.Equal(0, tile.selection)
        ' Removing the item at selection 0 leaves two files; the picture box must then show
        ' whichever item the new selection names.
        MainWindowTests.AsPro(Sub() tile.RemoveContentOToolStripMenuItem.PerformClick())
        Assert.Equal(2, tile.pictureFileList.Count)
        Assert.Equal(tile.pictureFileList(tile.selection), tile.PictureBox1.ImageLocation)
    End Sub

    <Fact>
    Public Sub TheFileBoxesListEachFileOnceAfterTheListGrew()
        Dim tile = OpenTile(1, New List(Of String) From {MakeFile("a.png"), MakeFile("b.png")})
        tile.pictureFileList.Add(MakeFile("c.png"))
        Dim opened = GetType(ToolStripDropDown).GetMethod("OnOpened", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' OnOpened is protected, so it is invoked through reflection; calling it twice checks that
        ' the combo boxes are rebuilt from the grown list, not appended to, numbering each file
        ' from 1.
        opened.Invoke(tile.ContextMenuStrip1, {EventArgs.Empty})
        opened.Invoke(tile.ContextMenuStrip1, {EventArgs.Empty})
        Assert.Equal({"1: a.png", "2: b.png", "3: c.png"}, tile.ToolStripComboBox1.Items.Cast(Of String)())
        Assert.Equal({"1: a.png", "2: b.png", "3: c.png"}, tile.ToolStripComboBox2.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub SendCopyToDesktopCopiesTheFileOnce()
        Dim picture As String = MakeFile("a.png")
        Dim tile = OpenTile(1, New List(Of String) From {picture})
        tile.SendcopyoffiletodesktopToolStripMenuItem1.PerformClick()
        ' The copy lands on the real Desktop under the same name, so Finally deletes it.
        Dim copy As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "a.png")
        Try
            Assert.Equal(IO.File.ReadAllBytes(picture), IO.File.ReadAllBytes(copy))
            Dim message As String = Nothing
            ' WhenShown captures the text of the next box and closes it, so the second send's
            ' "already exists" message is read without blocking the test.
            MainWindowTests.WhenShown(Of Form)(Sub(box)
                                                   message = MainWindowTests.MessageOf(box)
                                                   box.Close()
                                               End Sub)
            tile.SendcopyoffiletodesktopToolStripMenuItem1.PerformClick()
            Assert.Equal("The file already exists!", message)
        Finally
            IO.File.Delete(copy)
        End Try
    End Sub

    <Fact>
    Public Sub LocateFileRunsExplorerOnThePicture()
        Dim tile = OpenTile(1, New List(Of String) From {MakeFile("a.png")})
        ' Only that the tile is still shown afterwards is checked.
        tile.LocateGifInSpecificFolderinsertToolStripMenuItem.PerformClick()
        Assert.True(tile.Visible)
    End Sub

    <Fact>
    Public Sub IndividualSlideshowMovesThePictureOnAtItsInterval()
        Dim files As New List(Of String) From {MakeFile("a.png"), MakeFile("b.png")}
        Dim tile = OpenTile(1, files)
        Dim first As String = tile.PictureBox1.ImageLocation
        ' A 100 ms interval keeps the wait short; the box the slideshow item shows is answered
        ' "No".
        tile.Timer2.Interval = 100
        MainWindowTests.WhenShown(Of Form)(Sub(box) MainWindowTests.Press(box, "No"))
        tile.IndividualSlideshowWToolStripMenuItem1.PerformClick()
        Assert.True(tile.Timer2.Enabled)
        MainWindowTests.Pump(5, Function() tile.PictureBox1.ImageLocation <> first)
        ' With two files, the picture must have moved on to the one that was not first.
        Assert.Contains(tile.PictureBox1.ImageLocation, files.Where(Function(f) f <> first))
    End Sub

    <Fact>
    Public Sub ZoomInAndOutScaleThePicture()
        Dim tile = OpenTile(1, New List(Of String) From {MakeFile("a.png")})
        Dim before As Integer = tile.Width
        tile.zoominToolStripMenuItem14.PerformClick()
        ' Zoom in scales the width by 1.05 through CInt, which rounds halves to even: a width of
        ' 310 gives 325.5, which becomes 326. Zoom out then need only land within a pixel of the
        ' start.
        Assert.Equal(CInt(before * 1.05), tile.Width)
        tile.zoomoutToolStripMenuItem14.PerformClick()
        Assert.InRange(tile.Width, before - 1, before + 1)
    End Sub

    <Fact>
    Public Sub ChangeUiModeSwitchesTheTilesControls()
        Dim tile = OpenTile(1, New List(Of String) From {MakeFile("clip.mp4")})
        ' uimode is set to 0 first, so that the toggle starts from a known mode: to 1 it shows
        ' Button2, and back to 0 it hides it.
        tile.uimode = 0
        tile.changeuimodetoolstripmenuitem.PerformClick()
        Assert.Equal(1, tile.uimode)
        Assert.True(tile.Button2.Visible)
        tile.changeuimodetoolstripmenuitem.PerformClick()
        Assert.Equal(0, tile.uimode)
        Assert.False(tile.Button2.Visible)
    End Sub

    <Fact>
    Public Sub FileTypeTestsFollowTheCurrentItem()
        ' The list is given as song.mp3, anim.gif, but the GIF is current on load, in line with
        ' the name sort; NextVideoRight then moves to the MP3.
        Dim tile = OpenTile(1, New List(Of String) From {MakeFile("song.mp3"), MakeFile("anim.gif")})
        Assert.True(tile.giffiletype())
        Assert.False(tile.audiofiletypes())
        tile.NextVideoRight()
        Assert.True(tile.audiofiletypes())
        Assert.False(tile.giffiletype())
    End Sub
End Class
