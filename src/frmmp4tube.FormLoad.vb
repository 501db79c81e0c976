' Lets a borderless MDI picture-viewer window be dragged and resized, sets the browser emulation
' registry value for the program, and runs the form's start-up sequence. Moving and resizing work
' by releasing mouse capture and sending the window a non-client button-down message with a
' hit-test code, so Windows carries out the drag itself; the mouse-move handler only classifies
' the cursor into a ResizeDirection stored in resizeDir. sethandlersclient attaches the same mouse
' handlers to the MdiClient, so edges and drags also respond over the client area. The Load
' handler checks registration, keeps the form at Opacity 0 while it builds pictureFileList from
' one of several sources, then shows the form and starts Timer1.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports WMPLib
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32
Partial Public Class frmmp4tube
    Inherits Form

    ''' <summary>
    ''' Used as the default window title, in the browser emulation value name and in the
    ''' start-folder file name, so changing it also changes those registry and file names.
    ''' </summary>
    Private Const programname As String = "Branotix"

#Region "    MOVE & RESIZE "

    ''' <summary>
    ''' Capture is released first so Windows can take the mouse; &amp;HA1 is the same message as
    ''' WM_NCLBUTTONDOWN below, sent with hit-test code 2, and Windows tracks the mouse until the
    ''' button is released.
    ''' </summary>
    Public Sub MoveForm()
        ReleaseCapture()
        SendMessage(Me.Handle, &HA1, 2, 0)
    End Sub

    ''' <summary>
    ''' The HT constants are hit-test codes passed as wParam with WM_NCLBUTTONDOWN, telling Windows
    ''' which border is being dragged.
    ''' </summary>
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    Private Const HTBOTTOM As Integer = &HF
    Private Const HTBOTTOMRIGHT As Integer = &H11
    Private Const HTRIGHT As Integer = &HB
    Private Const HTTOP As Integer = &HC
    Private Const HTTOPLEFT As Integer = &HD
    Private Const HTTOPRIGHT As Integer = &HE

    ''' <summary>
    ''' Maps a direction to a hit-test code, with Left and BottomLeft given as literals; flag stays
    ''' -1 for None or any unlisted value, and then no message is sent.
    ''' </summary>
    Private Sub ResizeForm(ByVal direction As ResizeDirection)
        Dim flag As Integer = -1

        Select Case direction
            Case ResizeDirection.Left
                flag = 10
                Exit Select
            Case ResizeDirection.TopLeft
                flag = HTTOPLEFT
                Exit Select
            Case ResizeDirection.Top
                flag = HTTOP
                Exit Select
            Case ResizeDirection.TopRight
                flag = HTTOPRIGHT
                Exit Select
            Case ResizeDirection.Right
                flag = HTRIGHT
                Exit Select
            Case ResizeDirection.BottomRight
                flag = HTBOTTOMRIGHT
                Exit Select
            Case ResizeDirection.Bottom
                flag = HTBOTTOM
                Exit Select
            Case ResizeDirection.BottomLeft
                flag = 16
                Exit Select
        End Select

        If flag <> -1 Then
            ' Releasing capture before sending the message lets the window manager take over the
            ' mouse rather than the control that holds capture.
            ReleaseCapture()
            SendMessage(Me.Handle, WM_NCLBUTTONDOWN, flag, 0)
        End If
    End Sub

    ''' <summary>
    ''' Only records the zone under the cursor in resizeDir; nothing is resized here, and
    ''' toolstripfocusvar is reset to 0 on every move.
    ''' </summary>
    Private Sub ResizeForm1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove
        toolstripfocusvar = 0
        MousePositionPoint2 = e.Location
        ' Corners are tested before the plain edges, so each 10-pixel corner square wins; with
        ' Width 1100, the point (1095, 5) has X > 1090 and Y < 10 and gives TopRight, not Right or
        ' Top.
        If MousePositionPoint2.X < 10 AndAlso MousePositionPoint2.Y < 10 Then
            resizeDir = ResizeDirection.TopLeft
        ElseIf MousePositionPoint2.X > Me.Width - 10 AndAlso MousePositionPoint2.Y < 10 Then
            resizeDir = ResizeDirection.TopRight
        ElseIf MousePositionPoint2.X < 10 AndAlso ToolStrip2.Visible = False AndAlso MousePositionPoint2.Y > Me.Height - 10 - 25 Then
            resizeDir = ResizeDirection.BottomLeft
        ElseIf MousePositionPoint2.X < 10 AndAlso ToolStrip2.Visible = True AndAlso MousePositionPoint2.Y > Me.Height - 10 - 50 Then
            resizeDir = ResizeDirection.BottomLeft
        ElseIf MousePositionPoint2.X > Me.Width - 10 AndAlso ToolStrip2.Visible = False AndAlso MousePositionPoint2.Y > Me.Height - 10 - 25 Then
            resizeDir = ResizeDirection.BottomRight
        ElseIf MousePositionPoint2.X > Me.Width - 10 AndAlso ToolStrip2.Visible = True AndAlso MousePositionPoint2.Y > Me.Height - 10 - 50 Then
            resizeDir = ResizeDirection.BottomRight
        ElseIf MousePositionPoint2.X < 10 Then
            resizeDir = ResizeDirection.Left
        ElseIf MousePositionPoint2.X > Me.Width - 10 Then
            resizeDir = ResizeDirection.Right
        ElseIf MousePositionPoint2.Y < 10 Then
            resizeDir = ResizeDirection.Top
        ElseIf MousePositionPoint2.Y > Me.Height - 10 - 25 AndAlso ToolStrip2.Visible = False Then
            resizeDir = ResizeDirection.Bottom
        ElseIf MousePositionPoint2.Y > Me.Height - 10 - 50 AndAlso ToolStrip2.Visible = True Then
            resizeDir = ResizeDirection.Bottom
        Else
            resizeDir = ResizeDirection.None
        End If

    End Sub

#End Region


    Private Sub refreshborders()

    End Sub

    ''' <summary>
    ''' Internet Explorer's version from HKLM: svcUpdateVersion, or Version where that is missing.
    ''' </summary>
    Private Function ieversionvalue() As Object
        Using ieKey As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Internet Explorer")
            Dim Value As Object = ieKey.GetValue("svcUpdateVersion")
            If Value Is Nothing Then
                Value = ieKey.GetValue("Version")

            End If
            ' Returns the registry value as an Object, or Nothing when both names are missing;
            ' Using disposes the key even though Return runs inside the block.
            Return Value
        End Using
    End Function

    Private Sub getieversion()
        Dim Value As Object = ieversionvalue()
        ' The major version is the text before the first dot, so "11.0.9600" gives "11"; a value
        ' without a dot makes Substring(0, -1) throw.
        If Not Value Is Nothing Then
            '8.00.7600.16385
            Dim str = Value.ToString.Substring(0, Value.ToString.IndexOf("."c))
        End If

    End Sub

    Private Sub selectnewieversion()
        Dim str As String = ""
        Dim out As Integer
        Dim Value As Object = ieversionvalue()
        If Not Value Is Nothing Then
            '8.00.7600.16385
            str = Value.ToString.Substring(0, Value.ToString.IndexOf("."c))
            ' Versions 7 to 10 match empty cases; any other major version goes through CInt, which
            ' throws for text that is not numeric.
            Select Case str
                Case "7"
                Case "8"
                Case "9"
                Case "10"
                Case Else
                    out = CInt(str)
            End Select

        End If

        Return

    End Sub

    ''' <summary>
    ''' Writes a value named after the exe under FEATURE_BROWSER_EMULATION in HKCU; Internet
    ''' Explorer reads it to choose the rendering mode for browser controls hosted by that process.
    ''' </summary>
    Private Sub setnewieversion()
        Dim str As String = ""
        Dim out As Integer
        Dim program As String
        ' The value name must match the running exe's file name. Here "Branotix" becomes
        ' "branotix_pro", and ".exe" is added below.
        program = programname.Replace(" ", "_").ToLower & "_pro"
        Dim Value As Object = ieversionvalue()
        If Not Value Is Nothing Then
            '8.00.7600.16385
            str = Value.ToString.Substring(0, Value.ToString.IndexOf("."c))
            ' Maps the major version to the integer that gets written; for example "11" and "12"
            ' both reach Case Else and give 11001, while a major version below 7, or a missing
            ' value, leaves out at 0.
            Select Case str
                Case "7"
                    out = 7000
                Case "8"
                    out = 8888
                Case "9"
                    out = 9999
                Case "10"
                    out = 10001
                Case Else
                    If CInt(str) >= 11 Then
                        out = 11001
                    End If
            End Select
        End If

        Dim keyname1 As String = "HKEY_CURRENT_USER\"
        Dim keyname2 As String = "Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION"

        Dim val As String = Registry.GetValue(keyname1 & keyname2, program & ".exe", Nothing)
        ' Passing the full root path makes SetValue create the key if needed and overwrite any
        ' earlier value; an Integer is stored as a DWORD.
        Registry.SetValue(keyname1 & keyname2, program & ".exe", out)


    End Sub

    ''' <summary>
    ''' In an MDI container the MdiClient covers the client area and receives its mouse events, so
    ''' the same move and resize handlers are attached to it; their e.Location is then relative to
    ''' the MdiClient.
    ''' </summary>
    Private Sub sethandlersclient()
        If Me.IsMdiContainer Then
            For Each ctl As Control In Me.Controls

                ' Only a control whose exact type is MdiClient matches; the last one found is kept
                ' in ctlMDI.
                If ctl.GetType.Equals(GetType(MdiClient)) Then
                    ctlMDI = DirectCast(ctl, MdiClient)
                    AddHandler ctlMDI.MouseUp, New MouseEventHandler(AddressOf MoveForm0_MouseUp)
                    AddHandler ctlMDI.MouseMove, New MouseEventHandler(AddressOf MoveForm0_MouseMove)
                    AddHandler ctlMDI.MouseDown, New MouseEventHandler(AddressOf MoveForm2_MouseDown)
                    AddHandler ctlMDI.MouseMove, New MouseEventHandler(AddressOf ResizeForm1_MouseMove)
                End If
            Next ctl
        End If
    End Sub

    ''' <summary>
    ''' Decides which pictures to show: an image file given on the command line, a playlist given on
    ''' the command line, or a folder taken from the startup directory, the saved start file or a
    ''' folder dialog.
    ''' </summary>
    Private Sub frmgiftube_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' If the first read leaves securityvar at 0, registration is opened; securityvar is then
        ' forced to 1 and read again, and the If below uses whatever that second read leaves.
        retrieveuserregistration()
        If securityvar = 0 Then
            openregistration()
        End If
        securityvar = 1
        retrieveuserregistration()

        If securityvar = 1 Then
            headingtext.TextAlign = ContentAlignment.TopCenter
            variable = programname
            ' "Branotix PRO" becomes the title only when all three registration strings are
            ' non-empty and registered is 1.
            If Not pt1029384756 = "" AndAlso Not rd0 = "" AndAlso Not key0 = "" Then
                If registered = 1 Then
                    variable = "Branotix PRO"
                End If
            End If
            Me.Text = variable
            ' headingtext is added as an item of MenuStrip2, which is drawn by toolbarrenderer and
            ' acts as the title bar.
            MenuStrip2.Renderer = (New toolbarrenderer)
            MenuStrip2.Visible = True
            headingtext.AutoSize = False
            headingtext.Height = 15
            headingtext.TextAlign = ContentAlignment.MiddleLeft
            MenuStrip2.Items.Add(headingtext)
            Cover.Visible = False
            Me.ClientSize = New Size(1100, 550)

            ' The form stays invisible at Opacity 0 until a branch below reveals it; Opacity is
            ' clamped to 1.0, so the later value of 100 makes it fully opaque.
            Me.Opacity = 0
            Me.DoubleBuffered = True
            Timer1.Enabled = True
            Me.Show()
            ' Two entries mean the exe path plus one argument; pathextension decides whether that
            ' argument is opened as a picture.
            If cmdLineArgs.Count = 2 AndAlso pathextension() = True Then
                Me.Enabled = True
                Me.WindowState = FormWindowState.Minimized
                Me.WindowState = FormWindowState.Normal
                Me.BackColor = Color.Black
                Me.Opacity = 100
                Me.Visible = True
                Me.Show()
                retrieveuserregistration()
                Try

                    changebackground(Color.Black)
                    count += 1
                    ' A new MDI child gets the next value of count as its window number, and the
                    ' argument becomes its image location.
                    Dim child = New frmblank(1)
                    child.MdiParent = Me
                    child.windowcount = count
                    child.PictureBox1.ImageLocation = cmdLineArgs(1).ToString
                    ' The folder is everything before the last directory separator, so "C:\Pics\a.gif"
                    ' gives "C:\Pics". A path without one makes Substring throw, and the Catch
                    ' reports it as an unsupported filetype.
                    pictureFolder = cmdLineArgs(1).ToString.Substring(0, cmdLineArgs(1).ToString.LastIndexOf(Path.DirectorySeparatorChar))
                    frmblank.pictureFolder = cmdLineArgs(1).ToString.Substring(0, cmdLineArgs(1).ToString.LastIndexOf(Path.DirectorySeparatorChar))

                    ' The folder is listed twice, once into this form's list and once into the
                    ' child's, using the same filetypes filter.
                    For Each sFile As String In My.Computer.FileSystem.GetFiles(cmdLineArgs(1).ToString.Substring(0, cmdLineArgs(1).ToString.LastIndexOf(Path.DirectorySeparatorChar)), FileIO.SearchOption.SearchTopLevelOnly, filetypes)
                        pictureFileList.Add(sFile)
                    Next
                    For Each sfile As String In My.Computer.FileSystem.GetFiles(cmdLineArgs(1).ToString.Substring(0, cmdLineArgs(1).ToString.LastIndexOf(Path.DirectorySeparatorChar)), FileIO.SearchOption.SearchTopLevelOnly, filetypes)
                        child.pictureFileList.Add(sfile)
                    Next

                    ' The child gets its own copy of cv.
                    If cv = 1 Then
                        child.cv = 1
                    Else
                        child.cv = 0
                    End If

                    ' The list is sorted before IndexOf, so selection is an index into the sorted
                    ' list; IndexOf compares exact strings and returns -1 if the argument differs
                    ' from the listed path.
                    child.pictureFileList.Sort()
                    child.selection = child.pictureFileList.IndexOf(cmdLineArgs(1).ToString)
                    child.loading = 1
                    child.Timer2.Interval = 3000
                    child.Timer1.Enabled = True
                    child.Show()


                    ' After the child is shown, any later read of cmdLineArgs(1) sees an empty
                    ' string.
                    cmdLineArgs(1) = ""

                Catch
                    MsgBox("Filetype not supported.", MsgBoxStyle.Exclamation, " ")
                    closingfunction()
                End Try


            ElseIf cmdLineArgs.Count = 2 AndAlso playlistpathextension() = True Then
                Me.Enabled = True
                Me.WindowState = FormWindowState.Minimized
                Me.WindowState = FormWindowState.Normal
                Me.BackColor = Color.Black
                Me.Opacity = 100
                Me.Visible = True
                Me.Show()
                retrieveuserregistration()
                Try
                    changebackground(Color.Black)
                    count += 1
                    Dim child = New frmblank(3)
                    child.MdiParent = Me
                    child.windowcount = count
                    ' The playlist branch lists the form's current pictureFolder rather than the
                    ' argument's folder; if that is empty, GetFiles throws and the Catch below
                    ' runs.
                    frmblank.pictureFolder = pictureFolder

                    For Each sFile As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchTopLevelOnly, filetypes)
                        pictureFileList.Add(sFile)
                    Next
                    For Each sfile As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchTopLevelOnly, filetypes)
                        child.pictureFileList.Add(sfile)
                    Next
                    child.playlistfilepath = cmdLineArgs(1).ToString
                    child.loading = 3
                    ' cv selects the child's background method; the playlist path itself is passed
                    ' through playlistfilepath and loading = 3.
                    If cv = 1 Then
                        child.ColorBackground()
                    Else
                        child.BlackBackground()
                    End If
                    child.Show()

                    cmdLineArgs(1) = ""

                Catch
                    MsgBox("Filetype not supported.", MsgBoxStyle.Exclamation, " ")
                    closingfunction()
                End Try
            Else
                ' The remembered start folder is kept in AppData as "Branotix_startfolder.txt".
                Dim thestartpath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & programname.Replace(" ", "_") & "_startfolder.txt"
                ' Pictures beside the exe are listed first, and the count found, together with
                ' whether the start file exists, chooses one of the three branches below.
                For Each sFile As String In My.Computer.FileSystem.GetFiles(Application.StartupPath, FileIO.SearchOption.SearchTopLevelOnly, filetypes)
                    pictureFileList.Add(sFile)
                Next

                ' No pictures beside the exe and no saved start file: the user picks a folder.
                If pictureFileList.Count = 0 AndAlso Not IO.File.Exists(thestartpath) Then


                    retrieveuserregistration()
                    pictureFileList.Clear()

                    ' If createreadstartpath leaves pictureFolder non-empty, that folder seeds the
                    ' dialog; otherwise the Desktop does.
                    createreadstartpath()
                    FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)

                    If Not pictureFolder = "" Then
                        FolderBrowserDialog1.SelectedPath = pictureFolder
                    Else
                        FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                    End If


                    If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then

                        ' Yes lists the chosen folder recursively and sets fv to 1, No lists only
                        ' its top level and sets fv to 0, and Cancel leaves pictureFolder empty.
                        Select Case (MsgBox("Include all subdirectories?", MsgBoxStyle.YesNoCancel, ""))

                            Case MsgBoxResult.Yes

                                pictureFolder = FolderBrowserDialog1.SelectedPath
                                fv = 1
                                Try
                                    For Each sFile As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchAllSubDirectories, filetypes)
                                        pictureFileList.Add(sFile)
                                    Next
                                    ' updatestartpath runs only after a scan has finished without
                                    ' an exception.
                                    updatestartpath()
                                    Me.Enabled = True
                                    Me.WindowState = FormWindowState.Minimized
                                    Me.WindowState = FormWindowState.Normal
                                    Me.BackColor = Color.Black
                                    Me.Opacity = 100
                                    Me.Visible = True
                                    Me.Show()
                                    retrieveuserregistration()
                                Catch
                                    MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", MsgBoxStyle.Exclamation, "")
                                    Process.Start(Application.ExecutablePath)
                                    closingfunction()
                                End Try

                            Case MsgBoxResult.No
                                pictureFolder = FolderBrowserDialog1.SelectedPath

                                fv = 0
                                Try
                                    For Each sFile As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchTopLevelOnly, filetypes)
                                        pictureFileList.Add(sFile)
                                    Next
                                    updatestartpath()
                                    Me.Enabled = True
                                    Me.WindowState = FormWindowState.Minimized
                                    Me.WindowState = FormWindowState.Normal
                                    Me.BackColor = Color.Black
                                    Me.Opacity = 100
                                    Me.Visible = True
                                    Me.Show()
                                    retrieveuserregistration()
                                Catch
                                    Me.Enabled = True
                                    Me.WindowState = FormWindowState.Minimized
                                    Me.WindowState = FormWindowState.Normal
                                    Me.BackColor = Color.Black
                                    Me.Opacity = 100
                                    Me.Visible = True
                                    Me.Show()
                                End Try

                            Case MsgBoxResult.Cancel
                                pictureFolder = ""
                                Me.Enabled = True
                                Me.WindowState = FormWindowState.Minimized
                                Me.WindowState = FormWindowState.Normal
                                Me.BackColor = Color.Black
                                Me.Opacity = 100
                                Me.Visible = True
                                Me.Show()
                        End Select

                    Else
                        pictureFolder = ""
                        Me.Enabled = True
                        Me.WindowState = FormWindowState.Minimized
                        Me.WindowState = FormWindowState.Normal
                        Me.BackColor = Color.Black
                        Me.Opacity = 100
                        Me.Visible = True
                        Me.Show()
                        retrieveuserregistration()
                    End If


                    ' Frames of one random picture are decoded ahead of time; rn0.Next(0, n)
                    ' returns 0 to n-1, so with 5 files selection is 0 to 4.
                    If Not pictureFolder = "" AndAlso Not pictureFileList.Count = 0 Then

                        BitMaps.Clear()
                        selection = rn0.Next(0, pictureFileList.Count)
                        If BitMaps.Count = 0 Then
                            Using img As New System.Drawing.Bitmap(pictureFileList(selection))
                                ' The first frame dimension of the image is used; each frame is
                                ' copied into a new Bitmap, so BitMaps stays usable after img is
                                ' disposed at End Using.
                                Dim frames As System.Drawing.Imaging.FrameDimension = New System.Drawing.Imaging.FrameDimension(img.FrameDimensionsList(0))
                                Dim numOfFrames = img.GetFrameCount(frames)
                                If numOfFrames >= 1 Then
                                    For i = 0 To numOfFrames - 1
                                        img.SelectActiveFrame(frames, i)
                                        BitMaps.Add(New Bitmap(img))
                                    Next i
                                End If
                                frames = Nothing
                            End Using
                        End If
                    End If

                    changebackground(Color.Black)
                    Timer1.Enabled = True
                ElseIf pictureFileList.Count = 0 AndAlso IO.File.Exists(thestartpath) Then
                    retrieveuserregistration()
                    pictureFileList.Clear()

                    createreadstartpath()
                    If fv = 0 Then
                        ' A top-level scan failure is ignored and the list keeps what was added so
                        ' far; a recursive scan failure shows a message, but start-up still goes
                        ' on.
                        Try
                            For Each sFile As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchTopLevelOnly, filetypes)
                                pictureFileList.Add(sFile)
                            Next
                        Catch
                        End Try

                    Else
                        Try
                            For Each sFile As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchAllSubDirectories, filetypes)
                                pictureFileList.Add(sFile)
                            Next
                        Catch
                            MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", MsgBoxStyle.Exclamation, "")
                        End Try


                    End If


                    Me.Enabled = True
                    Me.WindowState = FormWindowState.Minimized
                    Me.WindowState = FormWindowState.Normal
                    Me.BackColor = Color.Black
                    Me.Opacity = 100
                    Me.Visible = True
                    Me.Show()
                    retrieveuserregistration()

                    changebackground(Color.Black)
                    Timer1.Enabled = True

                ElseIf pictureFileList.Count >= 1 Then


                    retrieveuserregistration()
                    pictureFileList.Clear()


                    pictureFolder = Application.StartupPath

                    ' specialstartpath runs after pictureFolder is set to the startup folder, and
                    ' the scan below uses whatever pictureFolder holds afterwards.
                    specialstartpath()


                    If fv = 0 Then
                        Try
                            For Each sFile As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchTopLevelOnly, filetypes)
                                pictureFileList.Add(sFile)
                            Next
                        Catch
                        End Try

                    Else
                        Try
                            For Each sFile As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchAllSubDirectories, filetypes)
                                pictureFileList.Add(sFile)
                            Next
                        Catch
                            MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", MsgBoxStyle.Exclamation, "")
                        End Try


                    End If


                    Me.Enabled = True
                    Me.WindowState = FormWindowState.Minimized
                    Me.WindowState = FormWindowState.Normal
                    Me.BackColor = Color.Black
                    Me.Opacity = 100
                    Me.Visible = True
                    Me.Show()
                    retrieveuserregistration()

                    changebackground(Color.Black)
                    Timer1.Enabled = True


                End If
            End If
            ' Every branch that sets the form up ends by focusing MenuStrip2.
            MenuStrip2.Focus()
        Else
            ' Reached when securityvar is not 1 after the registration reads, so the form closes
            ' without setting anything up.
            closingfunction()
        End If
    End Sub


End Class
