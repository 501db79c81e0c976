Imports System.Drawing.Imaging
Imports Branotix

''' <summary>
''' The main window's jobs over the layout of its tiles, slideshow all, on top and the overlay
''' image, through frmmp4tube's default instance. Its Load (which the tests do not run) enables
''' the form; the tests enable it for their span, since the hidden command strip's items 1a..12a
''' that the keys and menus click only act while the form is enabled.
''' </summary>
Public Class LayoutTests
    Implements IDisposable

    ''' <summary>
    ''' The default instance is shared with the other test classes, so each field a test here
    ''' changes on it is saved at construction and put back in Dispose.
    ''' </summary>
    Private ReadOnly main As frmmp4tube = Branotix.My.MyProject.Forms.frmmp4tube
    ''' <summary>
    ''' Each test instance gets its own GUID-named folder, so repeated or parallel runs never share
    ''' pictures; Dispose deletes it with its contents.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "branotix-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Every tile a test makes, by OpenTile or by keys on the main window, is collected here so
    ''' Dispose can stop its timers and dispose it.
    ''' </summary>
    Private ReadOnly tiles As New List(Of frmblank)
    ''' <summary>
    ''' The three pictures' full paths in creation order, so files(1) is b.png, the file a forward
    ''' slideshow moves to from a.png at selection 0.
    ''' </summary>
    Private ReadOnly files As New List(Of String)
    ' What the tests change on the shared main window, put back by Dispose.
    Private ReadOnly enabled0 As Boolean = main.Enabled, pictureFileList0 As List(Of String) = main.pictureFileList,
        mdicount0 As Integer = main.mdicount, count0 As Integer = main.count, interval0 As Integer = main.Timer2.Interval,
        text10a As String = main.ToolStripMenuItem10a.Text, text12a As String = main.ToolStripMenuItem12a.Text,
        pictureFolder0 As String = frmblank.pictureFolder

    Public Sub New()
        Directory.CreateDirectory(folder)
        For Each name In {"a.png", "b.png", "c.png"}
            Dim file As String = Path.Combine(folder, name)
            ' Each picture is 64 by 48 and solid red; the overlay test checks the shown image's
            ' size and a pixel against exactly these values.
            Using bmp As New Bitmap(64, 48)
                Using g = Graphics.FromImage(bmp)
                    g.Clear(Color.Red)
                End Using
                bmp.Save(file, ImageFormat.Png)
            End Using
            files.Add(file)
        Next
        main.Enabled = True
        ' The library is a copy of files, so a change the program makes to its list leaves files
        ' as the tests expect it.
        main.pictureFileList = New List(Of String)(files)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Tiles go first, through DisposeTile, which also disposes their timers, before the main
        ' window's fields are restored.
        For Each tile In tiles
            MainWindowTests.DisposeTile(tile)
        Next
        main.Enabled = enabled0
        main.pictureFileList = pictureFileList0
        main.mdicount = mdicount0
        main.count = count0
        main.Timer2.Interval = interval0
        main.ToolStripMenuItem10a.Text = text10a
        main.ToolStripMenuItem12a.Text = text12a
        ' These two items are cleared to unchecked rather than restored from a saved value.
        main.OnTopIToolStripMenuItem.Checked = False
        main.OverlayImageToolStripMenuItem.Checked = False
        frmblank.pictureFolder = pictureFolder0
        Directory.Delete(folder, True)
    End Sub

    Private Function OpenTile() As frmblank
        ' The tile gets its MDI parent, its loading value and its own copy of the pictures before
        ' Show, which runs its Load.
        Dim tile As New frmblank(1)
        tile.loading = 1
        tile.MdiParent = main
        tile.pictureFileList = New List(Of String)(files)
        tiles.Add(tile)
        tile.Show()
        Return tile
    End Function

    ''' <summary>
    ''' Presses key on the main window: its KeyDown handler, as KeyPreview passes a key to it.
    ''' </summary>
    Private Sub Press(key As Keys)
        ' Form.OnKeyDown is protected, so it is reached by reflection; invoking it raises KeyDown
        ' just as a real key would.
        GetType(Form).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {New KeyEventArgs(key)})
    End Sub

    ''' <summary>
    ''' Answers the next modal forms one after another, each with the button of the given text.
    ''' </summary>
    Private Shared Sub Answer(ParamArray buttons As String())
        ' Each box already pressed is kept here, so a box still closing is not answered twice and
        ' the n-th box gets buttons(n - 1).
        Dim answered As New List(Of Form)
        ' A WinForms timer ticks on the UI thread, and a modal box runs its own message loop, so
        ' the ticks keep coming while the code under test is blocked in it.
        Dim poll As New Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  Dim box = Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not answered.Contains(f))
                                  If box Is Nothing Then Return
                                  answered.Add(box)
                                  ' The timer is disposed before the last press, so a modal form
                                  ' opened after the last answer is left alone.
                                  If answered.Count = buttons.Length Then poll.Dispose()
                                  MainWindowTests.Press(box, buttons(answered.Count - 1))
                              End Sub
        ' Answer only arms the timer and returns at once, so the caller must call it before the
        ' action that opens the boxes.
        poll.Start()
    End Sub

    <Fact>
    Public Sub SlideshowAllMovesEveryTileOnAtTheInterval()
        ' Two tiles share one selection order; with both answers "Yes" each starts at selection 0
        ' and steps forward through files.
        Dim shown As New List(Of frmblank) From {OpenTile(), OpenTile()}
        ' The tile's "selection order" item, answered "every player" and "forward", so the next
        ' file is known.
        Answer("Yes", "Yes")
        shown(0).playorderToolStripMenuItem14.PerformClick()
        Assert.All(shown, Sub(tile) Assert.Equal(0, tile.selection))
        Press(Keys.Enter)
        Assert.True(main.SlideshowAllEnterToolStripMenuItem.Checked)
        Assert.Equal(4000, main.Timer2.Interval) ' unregistered: two seconds a tile
        ' Pump returns once every tile has left selection 0, or after 8 seconds; one Timer2 tick
        ' moves each tile from a.png (0) to b.png (1).
        MainWindowTests.Pump(8, Function() shown.All(Function(tile) tile.selection <> 0))
        Assert.All(shown, Sub(tile)
                              Assert.Equal(1, tile.selection)
                              Assert.Equal(files(1), tile.PictureBox1.ImageLocation)
                          End Sub)
        ' A second click on the item unchecks it and stops Timer2.
        main.SlideshowAllEnterToolStripMenuItem.PerformClick()
        Assert.False(main.SlideshowAllEnterToolStripMenuItem.Checked)
        Assert.False(main.Timer2.Enabled)
    End Sub

    <Fact>
    Public Sub TilesTileAsTheyAreAddedDescendingReversesThemAndClearAllClosesThem()
        ' At 1100 by 550 the cells are easy to check: two tiles sit at x 0 and 550, four fill a
        ' two-by-two grid of 550 by 275 cells.
        Dim size0 As Size = main.ClientSize, w As Integer = 1100, h As Integer = 550
        ' places reads the tiles' locations in MdiChildren order, so each assert checks both the
        ' positions and which tile holds each.
        Dim places = Function() main.MdiChildren.Select(Function(tile) tile.Location).ToList()
        Try
            main.ClientSize = New Size(w, h)
            Press(Keys.A) ' add new: each added tile re-tiles them all
            Press(Keys.A)
            Assert.Equal({New Point(0, 0), New Point(w \ 2, 0)}, places())
            Press(Keys.A)
            Press(Keys.A)
            ' Four tiles fill the grid column by column: (0,0), (0,275), (550,0), (550,275).
            Dim grid As New List(Of Point) From {New Point(0, 0), New Point(0, h \ 2), New Point(w \ 2, 0), New Point(w \ 2, h \ 2)}
            Assert.Equal(grid, places())
            ' Descending order lays the same tiles out from the last cell back, so the expected
            ' list is the grid reversed.
            main.DescendingSortOrderToolStripMenuItem.PerformClick()
            grid.Reverse()
            Assert.Equal(grid, places())
            ' The array is taken before E, so the disposed check can still reach the tiles after
            ' they have left MdiChildren.
            Dim added = main.MdiChildren
            tiles.AddRange(added.OfType(Of frmblank)())
            Press(Keys.E)
            Assert.Empty(main.MdiChildren)
            Assert.All(added, Sub(tile) Assert.True(tile.IsDisposed))
        Finally
            ' Any tile still on the window is handed to Dispose, and ascending order and the
            ' client size are restored for the other tests on this window.
            tiles.AddRange(main.MdiChildren.OfType(Of frmblank)())
            main.AscendingSortOrderToolStripMenuItem.PerformClick()
            main.ClientSize = size0
        End Try
    End Sub

    <Fact>
    Public Sub FiveTilesInAThreeByTwoGridTileToTheEndAndClearTheirZoomMarks()
        ' Both aspect-ratio checks are saved so Finally can put them back; the test sets them
        ' directly, without clicks.
        Dim zoom0 As Boolean = main.ZoomAspectRatioToolStripMenuItem.Checked, full0 As Boolean = main.FullAspectRatioToolStripMenuItem.Checked
        ' Every tile's zv is set to 1, so each tiling pass can be seen to bring it back to 0.
        Dim marked = Sub() main.MdiChildren.OfType(Of frmblank)().ToList().ForEach(Sub(tile) tile.zv = 1)
        Try
            For n As Integer = 1 To 5
                Press(Keys.A)
            Next
            Assert.Equal(5, main.mdicount)
            ' Zoom checked and Full unchecked choose the zoom branch of the tiling the next click
            ' runs.
            main.ZoomAspectRatioToolStripMenuItem.Checked = True
            main.FullAspectRatioToolStripMenuItem.Checked = False
            marked()
            main.ToolStripMenuItem5a.PerformClick() ' tile: the zoom branch
            Assert.All(main.MdiChildren.OfType(Of frmblank)(), Sub(tile) Assert.Equal(0, tile.zv))
            marked()
            ' Clicking the zoom item tiles a second way, and zv must again end at 0 on all five
            ' tiles.
            main.ZoomAspectRatioToolStripMenuItem.PerformClick() ' tiles through TileWindows2
            Assert.All(main.MdiChildren.OfType(Of frmblank)(), Sub(tile) Assert.Equal(0, tile.zv))
        Finally
            tiles.AddRange(main.MdiChildren.OfType(Of frmblank)())
            main.ZoomAspectRatioToolStripMenuItem.Checked = zoom0
            main.FullAspectRatioToolStripMenuItem.Checked = full0
        End Try
    End Sub

    <Fact>
    Public Sub RandomAspectRatioKeepsAWideStoredSizeWide()
        Dim size0 As Size = main.ClientSize, random0 As Boolean = main.RandomAspectRatioToolStripMenuItem.Checked
        Try
            ' The window starts at another size, so setting 1100 by 550 below is a real resize
            ' that runs the resize tiling.
            main.ClientSize = New Size(1100, 500)
            For n As Integer = 1 To 3
                Press(Keys.A)
            Next
            main.RandomAspectRatioToolStripMenuItem.PerformClick() ' ticks Random alone
            For Each tile As frmblank In main.MdiChildren
                ' Each tile gets a stored size of 400 by 300, a width-to-height ratio of 1.33.
                tile.arw = 400
                tile.arh = 300
            Next
            main.ClientSize = New Size(1100, 550) ' the resize applies the stored sizes: 3 across, 1 down
            ' Each tile must end wider than tall, as its 4:3 stored size is; the size is the
            ' assert's message if it fails.
            Assert.All(main.MdiChildren, Sub(tile) Assert.True(tile.Width > tile.Height, tile.Size.ToString()))
        Finally
            tiles.AddRange(main.MdiChildren.OfType(Of frmblank)())
            main.RandomAspectRatioToolStripMenuItem.Checked = random0
            main.ClientSize = size0
        End Try
    End Sub

    <Fact>
    Public Sub OnTopSetsTopMostAndASecondPressClearsIt()
        ' The click checks on top and sets TopMost; T toggles it back, so the window ends the test
        ' not top-most.
        main.OnTopIToolStripMenuItem.PerformClick()
        Assert.True(main.TopMost)
        Press(Keys.T)
        Assert.False(main.TopMost)
    End Sub

    <Fact>
    Public Sub TheOverlayShowsTheChosenPictureAndAClickClosesIt()
        ' Choose arms the answer for the file dialog that the overlay item opens; it must come
        ' before the click, which blocks until the dialog closes.
        MainWindowTests.Choose({files(0)})
        main.OverlayImageToolStripMenuItem.PerformClick()
        Dim cover As Form = frmmp4tube.Cover
        Assert.True(cover.Visible)
        ' The background is the chosen picture itself: 64 by 48 and red at (10, 10).
        Dim shown = CType(cover.BackgroundImage, Bitmap)
        Assert.Equal(New Size(64, 48), shown.Size)
        Assert.Equal(Color.Red.ToArgb(), shown.GetPixel(10, 10).ToArgb())
        Dim opacity0 As Double = cover.Opacity
        ' Opacity starts at 0.5, so one wheel step gives a value that can be checked.
        cover.Opacity = 0.5
        ' A delta of -120 is one wheel notch down; OnMouseWheel is protected, hence the
        ' reflection.
        GetType(Control).GetMethod("OnMouseWheel", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(cover, {New MouseEventArgs(MouseButtons.None, 0, 5, 5, -120)})
        ' 0.5 less 0.05 is 0.45, checked within a range because Opacity is a Double that need not
        ' come back exact.
        Assert.InRange(cover.Opacity, 0.44, 0.46) ' one notch down: 0.05
        ' The opacity is put back before the click, so a later overlay starts where it did.
        cover.Opacity = opacity0
        ' A left click closes the overlay and must release its bitmaps, leaving CoverBitMaps
        ' empty.
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(cover, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
        Assert.False(cover.Visible)
        Assert.Empty(frmmp4tube.CoverBitMaps)
    End Sub
End Class
