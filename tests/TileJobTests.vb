Imports System.Drawing.Imaging
Imports Branotix

''' <summary>
''' A tile's jobs over its library, its web tabs and bookmarks, its document viewer and its
''' gallery page, through the menu items and methods that the tile's keys call.
''' </summary>
Public Class TileJobTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh GUID in the "N" format (32 hex digits, no dashes) names each instance's temp folder,
    ''' so files made by one test never meet those made by another.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "branotix-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Every tile opened through OpenTile is kept here so that Dispose can tear it down, even when
    ''' its test fails partway.
    ''' </summary>
    Private ReadOnly tiles As New List(Of frmblank)

    Public Sub New()
        ' xUnit builds a new instance of the class for each test, so each test starts with its own
        ' empty folder.
        Directory.CreateDirectory(folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The tiles are disposed before the folder is deleted, so no tile still shows one of the
        ' files as they go; the True makes the delete recursive.
        For Each tile In tiles
            MainWindowTests.DisposeTile(tile)
        Next
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' A name ending ".png" gets a real blank 64x48 PNG that the picture box can load. Any other
    ''' name gets 16 zero bytes, which is enough where only the extension counts. EndsWith is
    ''' case-sensitive here, so "clip.MP4" gets the bytes.
    ''' </summary>
    Private Function MakeFile(name As String) As String
        Dim file As String = Path.Combine(folder, name)
        If name.EndsWith(".png") Then
            Using bmp As New Bitmap(64, 48)
                bmp.Save(file, ImageFormat.Png)
            End Using
        Else
            ' In VB the bound is the upper index, not the length, so New Byte(15) {} holds 16
            ' bytes.
            IO.File.WriteAllBytes(file, New Byte(15) {})
        End If
        Return file
    End Function

    ''' <summary>
    ''' Opens a tile with the fields frmmp4tube gives it (F7 gives a web tile, loading 7, this
    ''' Home page). It has no MDI parent: a child of the hidden frmmp4tube never loads. A web tile
    ''' is not pumped with DoEvents: its tab control repaints without end under Mono.
    ''' </summary>
    Private Function OpenTile(loading As Integer, Optional files As List(Of String) = Nothing) As frmblank
        ' The mode goes both to the constructor and to the field before Show, so Load sees it
        ' whichever one it reads.
        Dim tile As New frmblank(loading)
        tile.loading = loading
        ' A web tile is given no files, so Nothing becomes an empty list that the tile's list code
        ' can still walk.
        tile.pictureFileList = If(files, New List(Of String))
        ' Both URLs start at the same page, so tempurl and permurl agree before any navigation.
        tile.tempurl = "https://www.google.com/"
        tile.permurl = tile.tempurl
        tiles.Add(tile)
        tile.Show()
        If loading <> 7 Then Application.DoEvents()
        Return tile
    End Function

    ''' <summary>
    ''' Runs a PRO job with the licence state set on frmmp4tube and the tile, then restores it;
    ''' a mouse move over the tabs lets the tile enable its PRO items, as it does for the user.
    ''' </summary>
    Private Shared Sub AsPro(tile As frmblank, job As Action)
        ' Both licence fields are saved as a tuple, so that the Finally puts them back even if the
        ' job throws.
        Dim saved = (tile.pt1029384756, tile.rd0)
        MainWindowTests.AsPro(Sub()
                                  Try
                                      tile.pt1029384756 = "PRO" : tile.rd0 = "x"
                                      ' OnMouseMove is Protected on Control, so it is reached
                                      ' through reflection; the arguments are no button, zero
                                      ' clicks, the point (5, 5) and no wheel delta.
                                      GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tile.Tabcontrol1, {New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0)})
                                      job()
                                  Finally
                                      tile.pt1029384756 = saved.Item1 : tile.rd0 = saved.Item2
                                  End Try
                              End Sub)
    End Sub

    <Fact>
    Public Sub NextPreviousAndJumpFollowTheSortedLibrary()
        Dim a = MakeFile("a.png"), b = MakeFile("b.png"), c = MakeFile("c.png")
        ' The files are listed as c, a, b, yet a shows first, so the library is sorted by name
        ' before the first item loads.
        Dim tile = OpenTile(1, New List(Of String) From {c, a, b})
        Assert.Equal(a, tile.PictureBox1.ImageLocation)
        tile.NextImageRightToolStripMenuItem.PerformClick()
        Assert.Equal(b, tile.PictureBox1.ImageLocation)
        ' From b, two steps reach c and then wrap round to a, the first item.
        tile.NextImageRightToolStripMenuItem.PerformClick()
        tile.NextImageRightToolStripMenuItem.PerformClick()
        Assert.Equal(a, tile.PictureBox1.ImageLocation)
        ' Stepping back from the first item wraps to the last one, c.
        tile.PreviousImageLeftToolStripMenuItem.PerformClick()
        Assert.Equal(c, tile.PictureBox1.ImageLocation)
        ' Answer queues the reply for the jump's prompt; item "2" gives b, so the jump counts
        ' items from 1.
        MainWindowTests.Answer("2")
        tile.jumptotrackToolStripMenuItem6.PerformClick()
        Assert.Equal(b, tile.PictureBox1.ImageLocation)
        ' An answer past the end, 9 of 3 items, is expected to land on the first item, a.
        MainWindowTests.Answer("9")
        tile.jumptotrackToolStripMenuItem6.PerformClick()
        Assert.Equal(a, tile.PictureBox1.ImageLocation)
        ' With a path listed twice, the later copy keeps its own item number.
        tile.pictureFileList.Add(a)
        ' The list is now a, b, c, a, with index 0 shown. Stepping back wraps to index 3, so
        ' selectedfile must read 3, not 0, where the same path first appears.
        tile.PreviousImageLeftToolStripMenuItem.PerformClick()
        Assert.Equal(a, tile.PictureBox1.ImageLocation)
        Assert.Equal(3, tile.selectedfile)
    End Sub

    <Fact>
    Public Sub SortingBySizeLeavesOutAListedFileThatIsGone()
        Dim a = MakeFile("a.png"), b = MakeFile("b.png")
        ' gone.png is listed but never made. Both pictures are identical blank PNGs, and the test
        ' expects a before b even though b is listed first.
        Dim tile = OpenTile(1, New List(Of String) From {b, Path.Combine(folder, "gone.png"), a})
        tile.ByFilesizeToolStripMenuItem.PerformClick()
        Assert.Equal({a, b}, tile.pictureFileList)
    End Sub

    <Fact>
    Public Sub WebTabsOpenAndCloseAndASavedBookmarkIsRemoved()
        ' The bookmarks file lives in the real per-user ApplicationData folder, so its old text is
        ' kept and written back afterwards; Nothing records that there was no file, and then it is
        ' deleted.
        Dim file As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Branotix_bookmarks.txt")
        Dim before As String = If(IO.File.Exists(file), IO.File.ReadAllText(file), Nothing)
        Try
            ' A saved line is *~*title*~*url; the menu should show the title as the item's text
            ' and the URL as its tool tip.
            IO.File.WriteAllText(file, "*~*Saved*~*https://example.org/" & vbNewLine)
            Dim tile = OpenTile(7)
            Assert.Equal(1, tile.Tabcontrol1.TabCount)
            tile.newtabToolStripMenuItem14.PerformClick()
            Assert.Equal(2, tile.Tabcontrol1.TabCount)
            tile.closetabToolStripMenuItem14.PerformClick()
            Assert.Equal(1, tile.Tabcontrol1.TabCount)

            Dim menu = tile.bookmarks.Items.OfType(Of ToolStripDropDownButton)().Single(Function(i) i.Text = "Bookmarks")
            Dim saved = menu.DropDownItems.Cast(Of ToolStripItem)().Single()
            Assert.Equal("Saved", saved.Text)
            Assert.Equal("https://example.org/", saved.ToolTipText)
            ' The "Remove Bookmark" button is clicked first, so the next click on a bookmark is
            ' expected to delete it from the menu and empty the file, not to open it.
            tile.bookmarks.Items.Cast(Of ToolStripItem)().Single(Function(i) i.ToolTipText = "Remove Bookmark").PerformClick()
            saved.PerformClick()
            Assert.Empty(menu.DropDownItems)
            Assert.Equal("", IO.File.ReadAllText(file))
        Finally
            If before Is Nothing Then IO.File.Delete(file) Else IO.File.WriteAllText(file, before)
        End Try
    End Sub

    <Fact>
    Public Sub MovesAndClosesGoByTabPositionAfterATabWasClosed()
        Dim tile = OpenTile(7)
        For i = 1 To 3
            tile.newtabToolStripMenuItem14.PerformClick()
        Next
        Dim pages = tile.Tabcontrol1.TabPages.Cast(Of TabPage)().ToList()
        ' There are four tabs now, pages 0 to 3; closing the second one should select its left
        ' neighbour.
        tile.Tabcontrol1.SelectedTab = pages(1)
        tile.closetabToolStripMenuItem14.PerformClick()
        Assert.Same(pages(0), tile.Tabcontrol1.SelectedTab)
        ' The pages left are 0, 2 and 3, at positions 0, 1 and 2.
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        tile.Tabcontrol1.SelectedTab = pages(3)
        ' The tab movers are private, so they are invoked through reflection. From page 3 at
        ' position 2, left must reach position 1, which is page 2.
        GetType(frmblank).GetMethod("nexttableft", flags).Invoke(tile, Nothing)
        Assert.Same(pages(2), tile.Tabcontrol1.SelectedTab)
        GetType(frmblank).GetMethod("nexttabright", flags).Invoke(tile, Nothing)
        Assert.Same(pages(3), tile.Tabcontrol1.SelectedTab)
        tile.Tabcontrol1.SelectedTab = pages(2)
        ' Page 2 is at position 1, so closing it should leave pages 0 and 3 and select position 0.
        tile.closetabToolStripMenuItem14.PerformClick()
        Assert.Equal({pages(0), pages(3)}, tile.Tabcontrol1.TabPages.Cast(Of TabPage)())
        Assert.Same(pages(0), tile.Tabcontrol1.SelectedTab)
    End Sub

    <Fact>
    Public Sub LoadUrlAsksForAnAddressBeforeAnyPageLoaded()
        Dim tile = OpenTile(7)
        Dim prompt As String = ""
        ' Load URL is a PRO item, so it is clicked inside AsPro; the callback captures the
        ' prompt's text for the check below.
        AsPro(tile, Sub()
                        MainWindowTests.Answer("https://example.org/", Sub(text) prompt = text)
                        tile.LoadUrlToolStripMenuItem.PerformClick()
                    End Sub)
        Assert.Contains("Please enter a valid web/local URL address.", prompt)
        Assert.Equal("https://example.org/", tile.tempurl)
    End Sub

    <Fact>
    Public Sub APdfOpensInATabWithItsPagesAndGoToPageMovesThere()
        Dim pdf As String = Path.Combine(folder, "three.pdf")
        ' PdfSharp writes a blank three-page PDF, so the viewer's page count can be checked.
        Using document As New PdfSharp.Pdf.PdfDocument()
            document.AddPage() : document.AddPage() : document.AddPage()
            document.Save(pdf)
        End Using
        Dim tile = OpenTile(7)
        AsPro(tile, Sub()
                        ' Choose queues the path for the file dialog that the menu item opens.
                        MainWindowTests.Choose({pdf})
                        tile.LoadPdfFileToolStripMenuItem.PerformClick()
                    End Sub)
        ' The PDF gets a second tab, titled with its full path, which holds the tile's AxAcroPDF1
        ' viewer opened at page 1.
        Assert.Equal(2, tile.Tabcontrol1.TabCount)
        Assert.Equal(pdf, tile.Tabcontrol1.SelectedTab.Text)
        Assert.Same(tile.AxAcroPDF1, tile.Tabcontrol1.SelectedTab.Controls(0))
        Assert.Equal(3, tile.AxAcroPDF1.PageCount)
        Assert.Equal(1, tile.AxAcroPDF1.CurrentPage)
        Dim prompt As String = ""
        MainWindowTests.Answer("3", Sub(text) prompt = text)
        tile.GoToPageToolStripMenuItem.PerformClick()
        Assert.Contains("Total Pages: 3", prompt)
        Assert.Equal(3, tile.AxAcroPDF1.CurrentPage)
    End Sub

    <Fact>
    Public Sub AGalleryPageLinksEveryChosenFile()
        ' Each name tests a case: '#' must be escaped in the link, the upper-case ".MP4" must
        ' still count as video, and the MP3 must still be linked.
        Dim files As String() = {MakeFile("a#1.png"), MakeFile("clip.MP4"), MakeFile("song.mp3")}
        Dim desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        ' The gallery page is written to the real Desktop, so the files already there are noted;
        ' Except and Single then pick out the one new page so it can be deleted.
        Dim earlier = Directory.GetFiles(desktop, "gallery_*.html")
        Dim tile = OpenTile(7)
        AsPro(tile, Sub()
                        ' The files are chosen first; then the second prompt is answered "2",
                        ' which should appear as the page's column count.
                        MainWindowTests.Choose(files, Sub() MainWindowTests.Answer("2"))
                        tile.loadasetoffilesToolStripMenuItem14.PerformClick()
                    End Sub)
        Dim page As String = Directory.GetFiles(desktop, "gallery_*.html").Except(earlier).Single()
        Try
            Dim html As String = IO.File.ReadAllText(page)
            Assert.Contains("COLUMN-COUNT: 2;", html)
            For Each file In files
                ' '#' would start a URL fragment inside an href, so each path is expected with it
                ' written as %23.
                Assert.Contains("<A HREF=""" & file.Replace("#", "%23") & """>", html)
            Next
            ' files(1) is clip.MP4, which must get a video element despite its upper-case
            ' extension.
            Assert.Contains("<A HREF=""" & files(1) & """><video name=", html)
        Finally
            IO.File.Delete(page)
        End Try
    End Sub
End Class
