Imports Branotix
Imports Microsoft.Win32

''' <summary>
''' Where the library comes from: the start folder in the settings file, the add-tile key (A),
''' the working folder (D), multiple folders (F5) and the startup folder (F4).
''' </summary>
Public Class StartAndFolderTests
    Implements IDisposable

    Private ReadOnly main As frmmp4tube = Branotix.My.MyProject.Forms.frmmp4tube
    Private ReadOnly settings As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Branotix_startfolder.txt")
    ''' <summary>
    ''' savedSettings stays Nothing when no settings file exists, and Dispose then deletes the file
    ''' the tests wrote.
    ''' </summary>
    Private ReadOnly savedSettings As String
    Private ReadOnly savedLibrary As List(Of String) = main.pictureFileList
    ''' <summary>
    ''' The main window's pictureFolder is private, so it is read and restored by reflection;
    ''' frmblank.pictureFolder is saved on its own.
    ''' </summary>
    Private ReadOnly folderField As Reflection.FieldInfo = GetType(frmmp4tube).GetField("pictureFolder", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
    Private ReadOnly savedFolder As Object = folderField.GetValue(main)
    Private ReadOnly savedFv As Integer = main.fv
    Private ReadOnly savedCount As Integer = main.count
    Private ReadOnly savedMdicount As Integer = main.mdicount
    Private ReadOnly savedMsgvar As Integer = main.msgvar
    Private ReadOnly savedEnabled As Boolean = main.Enabled
    Private ReadOnly savedAddNew As Boolean = main.AddNewAToolStripMenuItem.Enabled
    Private ReadOnly savedTileFolder As String = frmblank.pictureFolder
    Private Const emulation As String = "Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION"
    ''' <summary>
    ''' Every folder MakeFolder makes is under root, which Dispose removes as a whole.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "branotix-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        If IO.File.Exists(settings) Then savedSettings = IO.File.ReadAllText(settings)
        ' Each test starts with an empty library.
        main.pictureFileList = New List(Of String)
        ' Load enables the window; the hidden command strip's items follow it.
        main.Enabled = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Tiles are disposed with their timers before the state is restored.
        For Each child In main.MdiChildren
            MainWindowTests.DisposeTile(child)
        Next
        main.pictureFileList = savedLibrary
        folderField.SetValue(main, savedFolder)
        main.fv = savedFv
        main.count = savedCount
        main.mdicount = savedMdicount
        main.msgvar = savedMsgvar
        main.Enabled = savedEnabled
        main.AddNewAToolStripMenuItem.Enabled = savedAddNew
        frmblank.pictureFolder = savedTileFolder
        ' The start test deletes the browser emulation key; it is back as stubs/RegistrySeed makes it.
        Registry.CurrentUser.CreateSubKey(emulation).Close()
        If savedSettings Is Nothing Then
            IO.File.Delete(settings)
        Else
            IO.File.WriteAllText(settings, savedSettings)
        End If
        If Directory.Exists(root) Then Directory.Delete(root, True)
    End Sub

    ''' <summary>
    ''' A folder under root holding the given files, each with a few bytes.
    ''' </summary>
    Private Function MakeFolder(name As String, ParamArray files As String()) As String
        Dim folder As String = Path.Combine(root, name)
        Directory.CreateDirectory(folder)
        For Each file In files
            ' Each file holds 16 zero bytes; the tests check names and extensions, not content.
            IO.File.WriteAllBytes(Path.Combine(folder, file), New Byte(15) {})
        Next
        Return folder
    End Function

    Private Shared Function Sorted(files As IEnumerable(Of String)) As List(Of String)
        Dim list = files.ToList()
        ' List.Sort uses the default culture-aware comparison; both sides of each assert go
        ' through it, so the directory listing's order does not matter.
        list.Sort()
        Return list
    End Function

    ''' <summary>
    ''' Answers the next folder dialog with folder and OK, then the "Include all subdirectories?"
    ''' question with answer.
    ''' </summary>
    Private Shared Sub ChooseFolder(dialog As FolderBrowserDialog, folder As String, answer As String, Optional andThen As Action = Nothing)
        MainWindowTests.WhenShown(Of Form)(Sub(browser)
                                               ' SelectedPath is set on the program's dialog object
                                               ' and the browser form accepted, so the program
                                               ' reads folder from it.
                                               dialog.SelectedPath = folder
                                               CType(browser.AcceptButton, Button).PerformClick()
                                               ' The question is armed only after the browser is
                                               ' accepted, since WhenShown(Of Form) would otherwise
                                               ' match the browser again.
                                               MainWindowTests.WhenShown(Of Form)(Sub(question)
                                                                                      MainWindowTests.Press(question, answer)
                                                                                      ' andThen runs after the answer, so it can arm a
                                                                                      ' further dialog or change the folder before the
                                                                                      ' program reads it.
                                                                                      andThen?.Invoke()
                                                                                  End Sub)
                                           End Sub)
    End Sub

    ''' <summary>
    ''' Load runs once per window, so each start is a new main window; the shared default
    ''' instance stays as the other tests have it. A first run goes through the registration
    ''' dialog, which is answered. An argument without an extension is no file to open, and a
    ''' first run on a host without the browser emulation key makes it.
    ''' </summary>
    <Fact>
    Public Sub StartLoadsTheSettingsFolderAndAFirstRunWritesTheSettingsFile()
        ' The start folder holds two media files, a text file and a file with no extension.
        Dim folder As String = MakeFolder("start", "a.png", "b.mp4", "notes.txt", "readme")
        IO.File.WriteAllText(settings, "1:" & folder & ">**")
        Using started As New frmmp4tube
            ' cmdLineArgs is private and set before Show, so Load sees the extensionless readme as
            ' its argument.
            GetType(frmmp4tube).GetField("cmdLineArgs", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(started, {"Branotix.exe", Path.Combine(folder, "readme")})
            started.Show()
            ' No tile is opened for readme, and the library keeps only a.png and b.mp4.
            Assert.Empty(started.MdiChildren)
            Assert.Equal({Path.Combine(folder, "a.png"), Path.Combine(folder, "b.mp4")}, Sorted(started.pictureFileList))
        End Using

        ' With no settings file and no emulation key, the next window goes through the first-run
        ' path.
        IO.File.Delete(settings)
        Registry.CurrentUser.DeleteSubKeyTree(emulation, False)
        ' Armed before Show, since the first run shows the registration dialog during its start.
        MainWindowTests.WhenShown(Of frmregistration)(Sub(dialog)
                                                          dialog.TextBox1.Text = "Alice"
                                                          dialog.TextBox2.Text = "KEY1"
                                                          dialog.Button2.PerformClick()
                                                      End Sub)
        Using firstRun As New frmmp4tube
            firstRun.Show()
            Assert.True(firstRun.Visible)
        End Using
        ' The first run has written the browser emulation value for branotix_pro.exe.
        Assert.Equal(11001, Registry.GetValue("HKEY_CURRENT_USER\" & emulation, "branotix_pro.exe", Nothing))
        Dim line As String = IO.File.ReadAllLines(settings)(0)
        Assert.StartsWith("1:", line)
        Assert.EndsWith("*Alice*KEY1", line)
    End Sub

    <Fact>
    Public Sub EachAddTakesATileFromTheLibraryAndTheSeventhIsRefused()
        Dim folder As String = MakeFolder("library", "a.png", "b.png", "c.mp4")
        main.pictureFileList = Directory.GetFiles(folder).ToList()
        ' Six tiles are accepted, and each new tile gets the library in sorted order.
        For i = 1 To 6
            main.ToolStripMenuItem1a.PerformClick()
            Dim tile = DirectCast(main.MdiChildren.Last(), frmblank)
            Assert.Equal(i, main.MdiChildren.Length)
            Assert.Equal(Sorted(main.pictureFileList), tile.pictureFileList)
        Next
        Dim prompt As String = Nothing
        ' The seventh add shows a box whose text is kept and which is answered No.
        MainWindowTests.WhenShown(Of Form)(Sub(box)
                                               prompt = MainWindowTests.MessageOf(box)
                                               MainWindowTests.Press(box, "No")
                                           End Sub)
        main.ToolStripMenuItem1a.PerformClick()
        Assert.StartsWith("This is the unregistered version of Branotix.", prompt)
        Assert.Equal(6, main.MdiChildren.Length)
        Assert.False(main.AddNewAToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub AWorkingFolderFeedsNewTiles()
        Dim folder As String = MakeFolder("work", "x.gif", "y.mp3")
        ' A subfolder with one more picture; answering Yes to subdirectories brings z.png in.
        MakeFolder(Path.Combine("work", "sub"), "z.png")
        ChooseFolder(main.FolderBrowserDialog1, folder, "Yes")
        main.ViewFolderDToolStripMenuItem.PerformClick()
        main.ToolStripMenuItem1a.PerformClick()
        ' All three files: x.gif, y.mp3 and sub\z.png.
        Dim expected = Sorted({Path.Combine(folder, "x.gif"), Path.Combine(folder, "y.mp3"), Path.Combine(folder, "sub", "z.png")})
        Assert.Equal(expected, Sorted(main.pictureFileList))
        Assert.Equal(expected, DirectCast(main.MdiChildren.Single(), frmblank).pictureFileList)

        ' A folder gone before its top level is read keeps the library and the folder.
        Dim gone As String = MakeFolder("gone", "w.png")
        ' The folder is deleted in andThen, just after the subdirectory question is answered No,
        ' so it is gone when the program reads it.
        ChooseFolder(main.FolderBrowserDialog1, gone, "No", Sub() Directory.Delete(gone, True))
        main.ViewFolderDToolStripMenuItem.PerformClick()
        Assert.Equal(expected, Sorted(main.pictureFileList))
        ' The main window's folder is still the first working folder.
        Assert.Equal(folder, folderField.GetValue(main))
    End Sub

    ''' <summary>
    ''' A tile's working folder with subdirectories, chosen while its working list is still empty.
    ''' </summary>
    <Fact>
    Public Sub ATilesWorkingFolderFillsItsEmptyWorkingList()
        Dim folder As String = MakeFolder("work", "x.png")
        MakeFolder(Path.Combine("work", "sub"), "z.png")
        ' The tiles' home folder holds only h.png, which must not show up in the working list.
        frmblank.pictureFolder = MakeFolder("home", "h.png")
        Dim tile As New frmblank(1) With {.MdiParent = main}
        tile.Show()
        ' The click opens the browser modally, so the answer armed inside ChooseFolder is in place
        ' first; both run with the licence fields set.
        MainWindowTests.AsPro(Sub()
                                  ChooseFolder(tile.FolderBrowserDialog2, folder, "Yes")
                                  tile.FolderToolStripMenuItem1.PerformClick()
                              End Sub)
        ' Sorted puts sub\z.png before x.png, since "sub" sorts before "x.png".
        Assert.Equal({Path.Combine(folder, "sub", "z.png"), Path.Combine(folder, "x.png")}, Sorted(tile.pictureFileList2))
    End Sub

    <Fact>
    Public Sub MultipleFoldersFeedNewTilesAndANonNumberIsRefused()
        Dim first As String = MakeFolder("one", "a.png"), second As String = MakeFolder("two", "b.mp4")
        MakeFolder(Path.Combine("two", "sub"), "c.png")
        ' Two folders: the first answered Yes, the second No, so two\sub\c.png is left out; each
        ' ChooseFolder arms the next.
        MainWindowTests.Answer("2", andThen:=Sub() ChooseFolder(main.FolderBrowserDialog3, first, "Yes",
                                                                Sub() ChooseFolder(main.FolderBrowserDialog3, second, "No")))
        main.ViewMultipleFoldersToolStripMenuItem1.PerformClick()
        ' A new tile gets the two-folder library.
        main.ToolStripMenuItem1a.PerformClick()
        Dim expected = {Path.Combine(first, "a.png"), Path.Combine(second, "b.mp4")}
        Assert.Equal(expected, Sorted(main.pictureFileList))
        Assert.Equal(expected, DirectCast(main.MdiChildren.Single(), frmblank).pictureFileList)

        Dim message As String = Nothing
        ' "two" is not a number; the error box that follows is read and closed.
        MainWindowTests.Answer("two", andThen:=Sub() MainWindowTests.WhenShown(Of Form)(Sub(shown)
                                                                                            message = MainWindowTests.MessageOf(shown)
                                                                                            shown.Close()
                                                                                        End Sub))
        main.ViewMultipleFoldersToolStripMenuItem1.PerformClick()
        Assert.Equal("Please only enter valid numerical values.", message)
        ' The refused input leaves the library as it was.
        Assert.Equal(expected, Sorted(main.pictureFileList))
    End Sub

    <Fact>
    Public Sub TheStartupFolderIsWrittenToTheSettingsFile()
        Dim folder As String = MakeFolder("home", "a.png")
        ' The settings line holds the temporary folder, a name and a key; F4 must replace only the
        ' folder.
        IO.File.WriteAllText(settings, "1:" & Path.GetTempPath() & ">*Bob*KEY2")
        ChooseFolder(main.FolderBrowserDialog2, folder, "Yes")
        main.ChangeDefaultFolderF4ToolStripMenuItem.PerformClick()
        ' The new folder comes back followed by "<" where the line had ">", with name and key
        ' unchanged, and fv becomes 1.
        Assert.Equal("1:" & folder & "<*Bob*KEY2", IO.File.ReadAllText(settings))
        Assert.Equal(1, main.fv)
    End Sub
End Class
