Imports Branotix

''' <summary>
''' The main window's jobs over its tiles, through frmmp4tube's default instance, which the
''' tiles and frmcolors address as frmmp4tube.
''' </summary>
Public Class MainWindowTests
    Implements IDisposable

    ''' <summary>
    ''' Same default instance as the other classes; tiles and frmcolors reach it by the type name,
    ''' so a separate instance would not see their calls.
    ''' </summary>
    Private ReadOnly main As frmmp4tube = Branotix.My.MyProject.Forms.frmmp4tube
    ''' <summary>
    ''' Tiles made by OpenTile; Dispose also collects the tiles the main window's own commands
    ''' added.
    ''' </summary>
    Private ReadOnly tiles As New List(Of frmblank)
    ''' <summary>
    ''' The settings file at its real place under ApplicationData, where the program's Load and
    ''' registration read and write it.
    ''' </summary>
    Private ReadOnly settings As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Branotix_startfolder.txt")
    Private ReadOnly mdicount0 As Integer = main.mdicount, count0 As Integer = main.count

    ''' <summary>
    ''' cv is set before Show, so the tile's Load already sees it; the colour test opens one tile
    ''' with 1 and one with 0.
    ''' </summary>
    Private Function OpenTile(Optional cv As Integer = 0) As frmblank
        Dim tile As New frmblank(1)
        tile.MdiParent = main
        tile.cv = cv
        tiles.Add(tile)
        tile.Show()
        Return tile
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The list is built before the loop, since disposing a child changes MdiChildren.
        For Each tile In tiles.Concat(main.MdiChildren.OfType(Of frmblank)()).ToList()
            DisposeTile(tile)
        Next
        main.mdicount = mdicount0
        main.count = count0
        ' Only ShowMain shows the window; its Timer1 is stopped before hiding so it does not keep
        ' ticking for later tests.
        If main.Visible Then
            main.Timer1.Enabled = False
            main.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Shows the main window as the program starts: its Load reads the start folder from the
    ''' settings file, makes the library of it and enables the window. Dispose hides it again.
    ''' </summary>
    Private Function ShowMain(ParamArray pictures As String()) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "branotix-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        For Each name In pictures
            ' Each picture is a blank 400 by 300 bitmap saved as PNG whatever its extension, so
            ' blue.jpg holds PNG data; 400 / 300 = 1.333 is the ratio the full-aspect test checks.
            Using bmp As New Bitmap(400, 300)
                bmp.Save(Path.Combine(folder, name), Imaging.ImageFormat.Png)
            End Using
        Next
        ' The start folder is written before Show, since Load reads it from the settings file.
        IO.File.WriteAllText(settings, "1:" & folder & ">**")
        main.Show()
        ' Enabled and the library are set again after Load has run, so tests start from this
        ' folder's files in directory order.
        main.Enabled = True
        main.pictureFileList = Directory.GetFiles(folder).ToList()
        Return folder
    End Function

    ''' <summary>
    ''' Disposes a tile with its timers: frmblank does not dispose its components, so the timers
    ''' of a disposed tile would tick on, and a DoEvents of a later test would not return.
    ''' </summary>
    Friend Shared Sub DisposeTile(tile As frmblank)
        For Each timer In {tile.Timer1, tile.Timer2, tile.Timer3, tile.Timer4, tile.Timer5, tile.Timer6}
            timer.Dispose()
        Next
        tile.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the message loop until done gives True or the seconds are up. DoEvents returns only
    ''' once no message waits, and under Mono the tiles' 1 ms timers can keep the queue of a shown
    ''' main window full for minutes.
    ''' </summary>
    Friend Shared Sub Pump(seconds As Double, Optional done As Func(Of Boolean) = Nothing)
        ' until is a wall-clock deadline; Pump(0.3) with no done runs the loop for 0.3 seconds.
        Dim until As Date = Date.Now.AddSeconds(seconds)
        ' Application.Run on a fresh context runs a nested message loop on this thread and returns
        ' when that context's ExitThread is called.
        Dim pumping As New ApplicationContext()
        ' The poll ticks inside that loop every 20 ms; the deadline is tested first, so done is
        ' not called once time is up, and the poll disposes itself before ending the loop.
        Dim poll As New Timer With {.Interval = 20}
        AddHandler poll.Tick, Sub()
                                  If Date.Now >= until OrElse (done IsNot Nothing AndAlso done()) Then
                                      poll.Dispose()
                                      pumping.ExitThread()
                                  End If
                              End Sub
        poll.Start()
        Application.Run(pumping)
    End Sub

    ''' <summary>
    ''' Runs action on the first modal T once a modal call has shown it.
    ''' </summary>
    Friend Shared Sub WhenShown(Of T As Form)(action As Action(Of T))
        ' The poll ticks in the message loop that a modal dialog keeps running, so the action runs
        ' while ShowDialog still blocks the caller.
        Dim poll As New Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  ' With T as Form any modal form matches, so callers arm the next
                                  ' WhenShown only after pressing the previous form's button.
                                  Dim dialog = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Modal)
                                  If dialog IsNot Nothing AndAlso dialog.Visible Then
                                      ' The timer is disposed before the action, so the action
                                      ' runs once even if it opens a further modal form.
                                      poll.Dispose()
                                      action(dialog)
                                  End If
                              End Sub
        poll.Start()
    End Sub

    ''' <summary>
    ''' Presses the button of the given text on a modal form; Mono's message boxes give their
    ''' buttons unusual DialogResults, so the text is what tells them apart.
    ''' </summary>
    Friend Shared Sub Press(box As Form, answer As String)
        ' First throws when no button has exactly that text.
        box.Controls.OfType(Of Button)().First(Function(b) b.Text = answer).PerformClick()
    End Sub

    ''' <summary>
    ''' The text of a message box; Mono's MessageBoxForm keeps it in msgbox_text.
    ''' </summary>
    Friend Shared Function MessageOf(box As Form) As String
        ' The field is private to Mono's box type; on another kind of form GetField finds nothing
        ' and the call throws.
        Return CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
    End Function

    ''' <summary>
    ''' Answers the next InputBox with text: prompt gets its prompt first, andThen runs after.
    ''' </summary>
    Friend Shared Sub Answer(text As String, Optional prompt As Action(Of String) = Nothing, Optional andThen As Action = Nothing)
        WhenShown(Of Form)(Sub(box)
                               ' The labels' texts, joined with line feeds, go to prompt before
                               ' the answer is typed.
                               If prompt IsNot Nothing Then prompt(String.Join(vbLf, box.Controls.OfType(Of Label)().Select(Function(l) l.Text)))
                               ' Single requires the InputBox to hold exactly one text box.
                               box.Controls.OfType(Of TextBox)().Single().Text = text
                               ' Clicking the accept button closes the box with text as the
                               ' InputBox's result.
                               CType(box.AcceptButton, Button).PerformClick()
                               ' andThen runs after the box is accepted, so it can arm the dialog
                               ' the program opens next.
                               andThen?.Invoke()
                           End Sub)
    End Sub

    ''' <summary>
    ''' Answers the next file dialog (Mono's own form) with the files, then runs andThen.
    ''' Mono's file view makes thumbnails of pictures on a thread that calls Invoke while it
    ''' holds a lock that closing the dialog waits for, so a quick answer could hang; the
    ''' thumbnails are stopped here without that lock.
    ''' </summary>
    Friend Shared Sub Choose(files As String(), Optional andThen As Action = Nothing)
        WhenShown(Of Form)(Sub(dialog)
                               ' The file name box is the plain ComboBox in drop-down style; the
                               ' exact type check skips combo boxes of derived types in the
                               ' dialog.
                               Dim name = dialog.Controls.OfType(Of ComboBox)().Single(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                               ' One file goes in bare; several are quoted and space-separated, so
                               ' {x.png, y.png} becomes "x.png" "y.png".
                               name.Text = If(files.Length = 1, files(0), String.Join(" ", files.Select(Function(f) """" & f & """")))
                               Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                               ' The file view is Mono's internal control, so it is found by its
                               ' type name.
                               Dim view As Control = dialog.Controls.OfType(Of Control)().Single(Function(c) c.GetType().Name = "MWFFileView")
                               Dim creator = view.GetType().GetField("thumbCreator", flags)
                               Dim thumbnails = creator.GetValue(view)
                               If thumbnails IsNot Nothing Then
                                   ' The flag is set and the field cleared before the accept click
                                   ' below; a view with no creator is left as it is.
                                   thumbnails.GetType().GetField("stopped", flags).SetValue(thumbnails, True)
                                   creator.SetValue(view, Nothing)
                               End If
                               ' Unlike in Answer, andThen runs before the accept click, so what
                               ' it arms is in place before the program gets past ShowDialog.
                               andThen?.Invoke()
                               CType(dialog.AcceptButton, Button).PerformClick()
                           End Sub)
    End Sub

    ''' <summary>
    ''' Runs a PRO job with the licence state set on frmmp4tube, then restores it.
    ''' </summary>
    Friend Shared Sub AsPro(job As Action)
        Dim main As frmmp4tube = Branotix.My.MyProject.Forms.frmmp4tube
        ' The five licence fields are saved as a tuple and restored in Finally, so a failing job
        ' still leaves them as they were.
        Dim saved = (main.pt1029384756, main.rd0, main.key0, main.registered, main.securityvar)
        Try
            main.pt1029384756 = "PRO" : main.rd0 = "x" : main.key0 = "y" : main.registered = 1 : main.securityvar = 1
            job()
        Finally
            main.pt1029384756 = saved.Item1 : main.rd0 = saved.Item2 : main.key0 = saved.Item3 : main.registered = saved.Item4 : main.securityvar = saved.Item5
        End Try
    End Sub

    <Fact>
    Public Sub OpenFileFromATileShowsThePictureWithItsFolder()
        Dim folder As String = ShowMain("blue.jpg", "red.png", "green.png")
        Dim red As String = Path.Combine(folder, "red.png")
        ' 1a adds a tile; Choose is armed before the tile's open-file click, which shows the
        ' dialog modally.
        main.ToolStripMenuItem1a.PerformClick()
        Choose({red})
        DirectCast(main.MdiChildren.Single(), frmblank).OpenFileLToolStripMenuItem.PerformClick()
        ' A short pump lets the new tile show and load its picture.
        Pump(0.3)
        Dim opened = DirectCast(main.MdiChildren.Last(), frmblank)
        Assert.Equal(2, main.MdiChildren.Length)
        Assert.True(opened.Visible)
        Assert.Equal(red, opened.PictureBox1.ImageLocation)
        ' The opened tile's list is the folder's files in ordinal order: blue.jpg, green.png,
        ' red.png.
        Assert.Equal(Directory.GetFiles(folder).OrderBy(Function(f) f, StringComparer.Ordinal), opened.pictureFileList)
    End Sub

    <Fact>
    Public Sub FullAspectRatioKeepsEachPictureTileWholeInTheWindow()
        ShowMain("a.png", "b.png")
        main.ToolStripMenuItem1a.PerformClick()
        main.ToolStripMenuItem1a.PerformClick()
        main.FullAspectRatioToolStripMenuItem.PerformClick()
        ' Waits up to 3 seconds, until every tile's var5 has reached 2, before the sizes are
        ' checked.
        Pump(3, Function() main.MdiChildren.OfType(Of frmblank)().All(Function(tile) tile.var5 >= 2))
        ' The MDI client's client rectangle is the area the tiles must stay inside.
        Dim area As Rectangle = main.Controls.OfType(Of MdiClient)().Single().ClientRectangle
        Try
            For Each tile In main.MdiChildren
                Assert.True(area.Contains(tile.Bounds), tile.Bounds.ToString())
                ' Each 400 by 300 picture gives 1.333; the range leaves room for pixel rounding.
                Assert.InRange(tile.Width / tile.Height, 1.32, 1.35)
            Next
        Finally
            ' Zoom is clicked so the shared window does not stay in full mode.
            main.ZoomAspectRatioToolStripMenuItem.PerformClick()
        End Try
    End Sub

    <Fact>
    Public Sub ADiscBesideAnotherTileIsRefusedAndKeepsTheTilingMode()
        ' One tile is already open beside the disc player.
        OpenTile()
        Dim tilevar0 As Integer = main.tilevar, message As String = Nothing
        ' The folder browser gets the temporary folder and OK; the message box that follows is
        ' read and closed with OK.
        WhenShown(Of Form)(Sub(browser)
                               main.FolderBrowserDialog4.SelectedPath = Path.GetTempPath()
                               CType(browser.AcceptButton, Button).PerformClick()
                               WhenShown(Of Form)(Sub(box)
                                                      message = MessageOf(box)
                                                      Press(box, "OK")
                                                  End Sub)
                           End Sub)
        Try
            ' tilevar is set to 1 here and must still be 1 after the refusal.
            main.tilevar = 1
            ' playdisc runs with the licence fields set, and its dialogs are answered by the
            ' timers armed above.
            AsPro(Sub() main.playdisc())
            Assert.StartsWith("The DVD/Blu-ray disc player requires all other player instances to be closed", message)
            Assert.Equal(1, main.tilevar)
            Assert.Single(main.MdiChildren)
        Finally
            main.tilevar = tilevar0
        End Try
    End Sub

    <Fact>
    Public Sub AddSequentialContentInsertsAFileAfterTheCurrentOne()
        ShowMain("a.png", "b.png", "c.png")
        main.ToolStripMenuItem1a.PerformClick()
        Dim tile = DirectCast(main.MdiChildren.Single(), frmblank)
        ' The list size and selection are read first; the click must grow the list by one and move
        ' the selection one on.
        Dim before As Integer = tile.pictureFileList.Count, current As Integer = tile.selection
        AsPro(Sub() tile.ToolStripMenuItem6.PerformClick())
        Assert.Equal(before + 1, tile.pictureFileList.Count)
        Assert.Equal(current + 1, tile.selection)
        ' The picture box must show the file at the new selection.
        Assert.Equal(tile.pictureFileList(tile.selection), tile.PictureBox1.ImageLocation)
    End Sub

    <Fact>
    Public Sub MixVolumesFromATileSetsEveryTile()
        Dim a = OpenTile(), b = OpenTile()
        ' Different starting volumes, 20 and 30, show that both tiles were set.
        a.AxWindowsMediaPlayer1.settings.volume = 20
        b.AxWindowsMediaPlayer1.settings.volume = 30
        b.volume = 30
        ' The click on a alone must set both players and b's volume field to 100.
        a.mixvolumesToolStripMenuItem.PerformClick()
        Assert.Equal(100, a.AxWindowsMediaPlayer1.settings.volume)
        Assert.Equal(100, b.AxWindowsMediaPlayer1.settings.volume)
        Assert.Equal(100, b.volume)
    End Sub

    <Fact>
    Public Sub PlayRandomFramesFromATileStartsAndStopsEveryTile()
        Dim a = OpenTile(), b = OpenTile()
        ' Random frames started from a run on both tiles, each Timer3 at 500 ms; the click on b
        ' stops both.
        a.PlayRandomFramesToolStripMenuItem.PerformClick()
        Assert.True(a.Timer3.Enabled AndAlso b.Timer3.Enabled)
        Assert.Equal(500, b.Timer3.Interval)
        b.PlayRandomFramesToolStripMenuItem.PerformClick()
        Assert.False(a.Timer3.Enabled OrElse b.Timer3.Enabled)
    End Sub

    <Fact>
    Public Sub ColourModeGradientsAndTileBackgroundsFollowTheMode()
        Dim coloured = OpenTile(1), black = OpenTile(0)
        Dim colors As New frmcolors
        colors.Show()
        ' btnGo is read as a non-public property by reflection and clicked.
        CType(GetType(frmcolors).GetProperty("btnGo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(colors), Button).PerformClick()
        Assert.Equal(2, main.colormode)
        ' Go leaves colour mode 2, and colorcheck then gives the menu strip and the cv 1 tile
        ' background images.
        main.colorcheck()
        Assert.NotNull(main.MenuStrip2.BackgroundImage)
        Assert.NotNull(coloured.Label1.BackgroundImage)
        Assert.NotNull(coloured.BackgroundImage)
        ' Bright mode clears the gradients: the cv 1 tile turns white, while the cv 0 tile stays
        ' black.
        main.BrightModeToolStripMenuItem.PerformClick()
        main.colorcheck()
        Assert.Null(main.MenuStrip2.BackgroundImage)
        Assert.Null(coloured.BackgroundImage)
        Assert.Equal(Color.White.ToArgb(), coloured.BackColor.ToArgb())
        Assert.Equal(Color.Black.ToArgb(), black.BackColor.ToArgb())
    End Sub

    <Fact>
    Public Sub ThePlaylistControlPanelSetsTheTilesPlaylistState()
        Dim tile = OpenTile()
        ' Answer is armed before loadplaylist opens its InputBox; "2" becomes playlistmode 2.
        Answer("2")
        tile.loadplaylist()
        Assert.Equal(2, tile.playlistmode)
    End Sub

    <Fact>
    Public Sub RegisteringStoresTheNameAndKeyAndStaysFreeware()
        ' The registration dialog is filled and its Button2 clicked once reregister shows it.
        WhenShown(Of frmregistration)(Sub(dialog)
                                          dialog.TextBox1.Text = "Alice"
                                          dialog.TextBox2.Text = "KEY1"
                                          dialog.Button2.PerformClick()
                                      End Sub)
        main.reregister()
        ' The first line keeps its "1:" start and ends with the name and key after asterisks.
        Dim line As String = IO.File.ReadAllLines(settings)(0)
        Assert.StartsWith("1:", line)
        Assert.EndsWith("*Alice*KEY1", line)
        ' Reading the registration back gives the name and key, yet registered stays 0 for this
        ' key.
        main.retrieveuserregistration()
        Assert.Equal("Alice", main.rd0)
        Assert.Equal("KEY1", main.key0)
        Assert.Equal(0, main.registered)
    End Sub

    <Fact>
    Public Sub AnEmptyStoredKeyDoesNotRegister()
        ' A settings line with a name and an empty key after the last asterisk.
        IO.File.WriteAllText(settings, "1:" & Path.GetTempPath() & ">*Bob*")
        main.retrieveuserregistration()
        Assert.Equal("Bob", main.rd0)
        Assert.Equal("", main.key0)
        Assert.Equal(0, main.registered)
        ' The PRO marker is not set by this key.
        Assert.NotEqual("PRO", main.pt1029384756)
    End Sub

    <Fact>
    Public Sub AboutEndsWithTheSplashThatClosesOnAClick()
        Dim splash As frmsplash = Nothing
        ' The first modal form about shows is closed; then the splash is waited for and its label
        ' clicked through the protected OnClick.
        WhenShown(Of Form)(Sub(message)
                               message.Close()
                               WhenShown(Of frmsplash)(Sub(shown)
                                                           splash = shown
                                                           shown.Label1.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(shown.Label1, {EventArgs.Empty})
                                                       End Sub)
                           End Sub)
        main.about()
        Assert.Equal("Branotix", splash.Label1.Text)
        ' After the click the splash is either disposed or hidden.
        Assert.True(splash.IsDisposed OrElse Not splash.Visible)
    End Sub

    <Fact>
    Public Sub AGifCaptureWritesEveryFrame()
        Dim file As String = Path.GetTempFileName()
        ' 50 frames a second over a 40 by 30 area; half a second of pumping must yield at least 2
        ' buffered frames.
        Using capture As New gifFromScreen With {.FrameRate = 50, .CaptureSize = New Size(40, 30)}
            capture.StartCapturing()
            Pump(0.5)
            capture.StopCapturing()
            Assert.True(capture.BufferCount >= 2)
            capture.EncodeAnimatedGif(file)
            Using gif As Image = Image.FromFile(file)
                ' The GIF has one frame per buffered frame and the capture's size.
                Assert.Equal(capture.BufferCount, gif.GetFrameCount(Imaging.FrameDimension.Time))
                Assert.Equal(New Size(40, 30), gif.Size)
            End Using
            ' A path in a folder that does not exist makes encoding throw.
            Assert.ThrowsAny(Of Exception)(Sub() capture.EncodeAnimatedGif(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"), "rec.gif")))
        End Using
        ' The temporary file is deleted only after the GIF image and the capture have been
        ' disposed.
        IO.File.Delete(file)
        ' A copy of the screen that fails (here of no size) adds no frame.
        Using capture As New gifFromScreen With {.FrameRate = 50, .CaptureSize = New Size(0, 0)}
            capture.StartCapturing()
            Pump(0.3)
            capture.StopCapturing()
            Assert.Equal(0, capture.BufferCount)
        End Using
    End Sub
End Class
