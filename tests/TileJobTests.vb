Imports System.Drawing.Imaging
Imports Branotix

''' <summary>
''' A tile's jobs over its library, its web tabs and bookmarks, its document viewer and its
''' gallery page, through the menu items and methods that the tile's keys call.
''' </summary>
Public Class TileJobTests
    Implements IDisposable

    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "branotix-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly tiles As New List(Of frmblank)

    Public Sub New()
        Directory.CreateDirectory(folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each tile In tiles
            MainWindowTests.DisposeTile(tile)
        Next
        Directory.Delete(folder, True)
    End Sub

    Private Function MakeFile(name As String) As String
        Dim file As String = Path.Combine(folder, name)
        If name.EndsWith(".png") Then
            Using bmp As New Bitmap(64, 48)
                bmp.Save(file, ImageFormat.Png)
            End Using
        Else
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
        Dim tile As New frmblank(loading)
        tile.loading = loading
        tile.pictureFileList = If(files, New List(Of String))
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
        Dim saved = (tile.pt1029384756, tile.rd0)
        MainWindowTests.AsPro(Sub()
                                  Try
                                      tile.pt1029384756 = "PRO" : tile.rd0 = "x"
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
        Dim tile = OpenTile(1, New List(Of String) From {c, a, b})
        Assert.Equal(a, tile.PictureBox1.ImageLocation)
        tile.NextImageRightToolStripMenuItem.PerformClick()
        Assert.Equal(b, tile.PictureBox1.ImageLocation)
        tile.NextImageRightToolStripMenuItem.PerformClick()
        tile.NextImageRightToolStripMenuItem.PerformClick()
        Assert.Equal(a, tile.PictureBox1.ImageLocation)
        tile.PreviousImageLeftToolStripMenuItem.PerformClick()
        Assert.Equal(c, tile.PictureBox1.ImageLocation)
        MainWindowTests.Answer("2")
        tile.jumptotrackToolStripMenuItem6.PerformClick()
        Assert.Equal(b, tile.PictureBox1.ImageLocation)
        MainWindowTests.Answer("9")
        tile.jumptotrackToolStripMenuItem6.PerformClick()
        Assert.Equal(a, tile.PictureBox1.ImageLocation)
    End Sub

    <Fact>
    Public Sub WebTabsOpenAndCloseAndASavedBookmarkIsRemoved()
        Dim file As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Branotix_bookmarks.txt")
        Dim before As String = If(IO.File.Exists(file), IO.File.ReadAllText(file), Nothing)
        Try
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
            tile.bookmarks.Items.Cast(Of ToolStripItem)().Single(Function(i) i.ToolTipText = "Remove Bookmark").PerformClick()
            saved.PerformClick()
            Assert.Empty(menu.DropDownItems)
            Assert.Equal("", IO.File.ReadAllText(file))
        Finally
            If before Is Nothing Then IO.File.Delete(file) Else IO.File.WriteAllText(file, before)
        End Try
    End Sub

    <Fact>
    Public Sub APdfOpensInATabWithItsPagesAndGoToPageMovesThere()
        Dim pdf As String = Path.Combine(folder, "three.pdf")
        Using document As New PdfSharp.Pdf.PdfDocument()
            document.AddPage() : document.AddPage() : document.AddPage()
            document.Save(pdf)
        End Using
        Dim tile = OpenTile(7)
        AsPro(tile, Sub()
                        MainWindowTests.Choose({pdf})
                        tile.LoadPdfFileToolStripMenuItem.PerformClick()
                    End Sub)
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
        Dim files As String() = {MakeFile("a.png"), MakeFile("clip.mp4"), MakeFile("song.mp3")}
        Dim desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Dim earlier = Directory.GetFiles(desktop, "gallery_*.html")
        Dim tile = OpenTile(7)
        AsPro(tile, Sub()
                        MainWindowTests.Choose(files, Sub() MainWindowTests.Answer("2"))
                        tile.loadasetoffilesToolStripMenuItem14.PerformClick()
                    End Sub)
        Dim page As String = Directory.GetFiles(desktop, "gallery_*.html").Except(earlier).Single()
        Try
            Dim html As String = IO.File.ReadAllText(page)
            Assert.Contains("COLUMN-COUNT: 2;", html)
            For Each file In files
                Assert.Contains("<A HREF=""" & file & """>", html)
            Next
        Finally
            IO.File.Delete(page)
        End Try
    End Sub
End Class
