' Keeps the MDI child windows (frmblank) in step with this main form and runs screen capture.
' Picking folders rebuilds pictureFileList and gives each child its own sorted copies. Playlist,
' volume and frame-scan commands loop over MdiChildren, and most of them act only on the child
' whose Panel1 has focus. Button1 starts a capture and Button2 stops it, as an animated GIF
' through GIF or as an MP4 through ScreenRecorder, which cmdRecord sets up. Timer4 runs while a
' capture is active, and Timer5 is paused while a capture is being stopped.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports CSScreenRecorder
Imports CSScreenAudioRecorder
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Security.AccessControl
Imports System.Net.Sockets
Imports Gnostice.Pdf
Imports Microsoft.Web.WebView2.WinForms
Imports Microsoft.Web.WebView2.Core
Imports System.Security.Cryptography
Imports System.Windows.Forms.Png
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports Microsoft.WindowsAPICodePack.Shell
Imports PVS.MediaPlayer
Imports WMPLib
Partial Public Class frmmp4tube
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks how many folders to pick, then shows the folder dialog up to that many times. Empty
    ''' input, such as a cancelled InputBox, does nothing. A count of 0 or less shows the
    ''' numeric-value message. Text that CInt cannot convert throws, and the outer Catch shows the
    ''' same message.
    ''' </summary>
    Sub multipleyes()
        Dim cc As Integer = 0
        Dim folderLocations As Integer = 0
        Dim pictures = pictureFolder

        Dim filepaths As New List(Of String)
        Dim filepaths1 As String
        Dim filepaths2 As String
        Dim folderLocationTotal = 0
        ' Each dialog opens at the current pictureFolder rather than at the folder picked in the
        ' previous pass.
        FolderBrowserDialog3.SelectedPath = pictureFolder
        Dim howmany As String = InputBox("How many folders would you like to select?", " ", "5")


        Try
            ' AndAlso keeps CInt from running on an empty string.
            If howmany <> "" AndAlso CInt(howmany) > 0 Then

                For cc = 0 To CInt(howmany) - 1

                    If FolderBrowserDialog3.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' Only the first accepted folder clears the list, so the picks replace the
                        ' old list and later folders add to it.
                        If cc = 0 Then
                            pictureFileList.Clear()
                        End If

                        Select Case MsgBox("Include all subdirectories?",
                        MsgBoxStyle.YesNoCancel, "")

                            Case MsgBoxResult.Yes
                                ' Every pass that reaches either Yes or No adds exactly one path,
                                ' so filepaths(cc) is the folder just chosen.
                                filepaths.Add(FolderBrowserDialog3.SelectedPath)
                                Try
                                    ' This first walk keeps nothing. It only checks whether a full
                                    ' recursive listing throws. A failure sets the shared ec flag,
                                    ' and the second walk below is then skipped.
                                    For Each filepaths1 In My.Computer.FileSystem.GetFiles(filepaths(cc), FileIO.SearchOption.SearchAllSubDirectories, filetypes)
                                    Next
                                Catch
                                    MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", MsgBoxStyle.Exclamation, "")
                                    ec = 1
                                End Try



                                If ec = 0 Then
                                    ' A second, identical walk collects the files once the first
                                    ' walk has succeeded.
                                    For Each filepaths2 In My.Computer.FileSystem.GetFiles(filepaths(cc), FileIO.SearchOption.SearchAllSubDirectories, filetypes)
                                        pictureFileList.Add(filepaths2)
                                    Next

                                    ' With no child windows open, the files stay in
                                    ' pictureFileList on this form.
                                    If Me.MdiChildren.Count = 0 Then
                                        Exit Select
                                    Else
                                        For Each child As frmblank In Me.MdiChildren
                                            ' Children in loading state 4 or 5 are left untouched.
                                            If child.loading = 4 OrElse child.loading = 5 Then
                                            Else
                                                frmblank.pictureFolder = pictureFolder

                                                ' ToList gives each child two new lists. Sorting
                                                ' them does not reorder this form's pictureFileList,
                                                ' which stays in the order the files were found.
                                                child.pictureFileList = pictureFileList.ToList()
                                                child.pictureFileList2 = pictureFileList.ToList()

                                                child.pictureFileList.Sort()
                                                child.pictureFileList2.Sort()

                                                child.pictureFolder3 = pictureFolder
                                                child.picturefolder00 = pictureFolder
                                                ' Clearing both combo boxes, playlistfilepath and
                                                ' selection resets the child's previous playlist so
                                                ' it works from the new file list.
                                                child.ToolStripComboBox1.Items.Clear()
                                                child.ToolStripComboBox2.Items.Clear()
                                                child.playlistfilepath = Nothing

                                                child.selection = -1

                                            End If
                                        Next
                                        Exit Select
                                    End If
                                End If

                                filepaths.Remove(cc)
                                Exit Select

                            Case MsgBoxResult.No
                                filepaths.Add(FolderBrowserDialog3.SelectedPath)
                                Try

                                    ' Only the chosen folder itself is searched here, with no
                                    ' subfolders.
                                    For Each filepaths2 In My.Computer.FileSystem.GetFiles(filepaths(cc), FileIO.SearchOption.SearchTopLevelOnly, filetypes)
                                        pictureFileList.Add(filepaths2)
                                    Next

                                Catch
                                    ' Unlike the Yes branch, a failure here shows no message. The
                                    ' child windows are simply not updated.
                                    ec = 1
                                End Try
                                If ec = 0 Then
                                    If Me.MdiChildren.Count = 0 Then
                                        Exit Select
                                    Else
                                        For Each child As frmblank In Me.MdiChildren
                                            If child.loading = 4 OrElse child.loading = 5 Then
                                            Else
                                                frmblank.pictureFolder = pictureFolder

                                                child.pictureFileList = pictureFileList.ToList()
                                                child.pictureFileList2 = pictureFileList.ToList()

                                                child.pictureFileList.Sort()
                                                child.pictureFileList2.Sort()

                                                child.pictureFolder3 = pictureFolder
                                                child.picturefolder00 = pictureFolder
                                                child.ToolStripComboBox1.Items.Clear()
                                                child.ToolStripComboBox2.Items.Clear()
                                                child.playlistfilepath = Nothing

                                                child.selection = -1

                                            End If
                                        Next
                                        Exit Select
                                    End If
                                Else
                                    filepaths.Remove(cc)
                                End If

                            ' Setting cc to the last index makes Next step past the upper bound,
                            ' so Cancel ends the loop after this pass.
                            Case MsgBoxResult.Cancel
                                cc = CInt(howmany) - 1
                                Exit Select
                        End Select

                    Else
                        ' Closing the folder dialog without OK ends the loop the same way.
                        cc = CInt(howmany) - 1
                    End If
                    ' ec is cleared after each pass, so one unreadable folder does not block the
                    ' folders picked after it.
                    ec = 0
                Next
            ElseIf howmany <> "" Then
                MsgBox("Please only enter valid numerical values.", MsgBoxStyle.Exclamation, " ")
            End If
        Catch
            MsgBox("Please only enter valid numerical values.", MsgBoxStyle.Exclamation, " ")
        End Try
    End Sub

    ''' <summary>
    ''' Calls loadplaylist on each child whose Panel1 has focus and whose playlistmode is 0, 1 or 2.
    ''' All three branches make the same call, and a child in any other mode is skipped.
    ''' </summary>
    Public Sub loadplaylist()
        If Me.MdiChildren.Count > 0 Then
            For Each child As frmblank In Me.MdiChildren
                If child.playlistmode = 0 AndAlso child.Panel1.Focused Then
                    child.loadplaylist()
                ElseIf child.playlistmode = 1 AndAlso child.Panel1.Focused Then
                    child.loadplaylist()
                ElseIf child.playlistmode = 2 AndAlso child.Panel1.Focused Then
                    child.loadplaylist()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Toggles Timer3 on every child, using the menu item's check state as the switch. When the
    ''' menu is unchecked, the build that passes the tier and registration test asks for an
    ''' interval; any other build uses a fixed 500 ms. When the menu is checked, every Timer3 is
    ''' stopped and its interval is reset to 500. Any error is swallowed by the outer Catch.
    ''' </summary>
    Public Sub playrandomframes()
        Try
            If ScanFramesOnToolStripMenuItem.Checked = False Then
                If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then
                    Dim seconds As String = InputBox("Please enter the global random frame refresh rate interval in seconds:", " ", "0.5")
                    Try


                        ' Entering "0", or a cancelled box that returns nothing, leaves the timers
                        ' off.
                        If seconds <> "0" AndAlso seconds <> Nothing Then
                            ' The string is converted to a number implicitly. For example, "0.5"
                            ' gives 500 ms and "1.25" gives 1250 ms. Text that is not a number
                            ' throws and reaches the message below. A value that rounds to 0 ms
                            ' fails when it is set as Interval, and it reaches the same message.
                            Dim passvar As Integer = seconds * 1000
                            For Each child As frmblank In Me.MdiChildren
                                child.Timer3.Interval = passvar
                                child.Timer3.Enabled = True
                                ' The check mark is set inside the loop, so with no children open
                                ' the menu stays unchecked.
                                ScanFramesOnToolStripMenuItem.Checked = True
                            Next
                        End If
                    Catch
                        MsgBox("Please only enter valid numerical values.", MsgBoxStyle.Exclamation, " ")
                    End Try
                Else
                    Dim passvar As Integer = 500
                    For Each child As frmblank In Me.MdiChildren
                        child.Timer3.Interval = passvar
                        child.Timer3.Enabled = True
                        ScanFramesOnToolStripMenuItem.Checked = True
                    Next
                End If
            Else
                For Each child As frmblank In Me.MdiChildren
                    child.Timer3.Interval = 500
                    child.Timer3.Enabled = False
                    ScanFramesOnToolStripMenuItem.Checked = False
                Next
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when the extension of cmdLineArgs(1) is found in any entry of
    ''' playlistfiletypes0. The return value defaults to False when nothing matches or the list is
    ''' empty. cmdLineArgs must hold at least two entries. For example, an argument ending in ".m"
    ''' would match an entry ".m3u".
    ''' </summary>
    Public Function playlistpathextension() As Boolean

        For i As Integer = 0 To playlistfiletypes0.Count - 1
            ' The match is a case-insensitive substring test, not an equality test. An argument
            ' with no extension gives an empty string, which never counts as a match.
            If Path.GetExtension(cmdLineArgs(1).ToString()) <> "" AndAlso playlistfiletypes0(i).IndexOf(Path.GetExtension(cmdLineArgs(1).ToString()), 0, StringComparison.CurrentCultureIgnoreCase) > -1 Then
                playlistpathextension = True
                Exit For
            End If
        Next
    End Function




    ''' <summary>
    ''' Runs the same substring test as playlistpathextension, but against filetypes2. For example,
    ''' an argument ending in ".mp" matches an entry ".mp4".
    ''' </summary>
    Public Function pathextension() As Boolean

        For i As Integer = 0 To filetypes2.Count - 1
            If Path.GetExtension(cmdLineArgs(1).ToString()) <> "" AndAlso filetypes2(i).IndexOf(Path.GetExtension(cmdLineArgs(1).ToString()), 0, StringComparison.CurrentCultureIgnoreCase) > -1 Then
                pathextension = True
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Sets every child to full volume. volvar becomes 2 while Hold Mix All Volumes is checked,
    ''' otherwise 0. mutevolumes reads those states.
    ''' </summary>
    Sub mixvolumes()
        For Each child As frmblank In Me.MdiChildren
            If HoldMixAllVolumesToolStripMenuItem.Checked = True Then
                child.volvar = 2
                child.volume = 100
                child.AxWindowsMediaPlayer1.settings.volume = 100
            Else
                child.volvar = 0
                child.volume = 100
                child.AxWindowsMediaPlayer1.settings.volume = 100
            End If
        Next
    End Sub
    ''' <summary>
    ''' Saves the playlist of the child whose Panel1 has focus. If no child has focus, nothing
    ''' happens.
    ''' </summary>
    Private Sub saveplaylistToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles saveplaylistToolStripMenuItem1.Click
        For Each child As frmblank In Me.MdiChildren
            If child.Panel1.Focused Then
                child.saveplaylist()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Jumps to a track in the focused child only, in the same way as saving.
    ''' </summary>
    Private Sub jumptotrackToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles jumptotrackToolStripMenuItem1.Click
        For Each child As frmblank In Me.MdiChildren
            If child.Panel1.Focused Then
                child.jumptotrack()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Steps each child's volvar one state. 0 mutes the child and becomes 1. 2 also mutes, becomes
    ''' 1 and unchecks the Hold menu. 1 unmutes, but only for the focused child, which goes back to
    ''' its stored volume. For example, three unmuted children are all muted by one call, and the
    ''' next call unmutes only the focused one.
    ''' </summary>
    Sub mutevolumes()
        For Each child As frmblank In Me.MdiChildren
            If child.volvar = 0 Then
                child.volvar = 1
                child.AxWindowsMediaPlayer1.settings.volume = 0
            ElseIf child.volvar = 1 Then

                If child.Panel1.Focused Then
                    child.volvar = 0
                    child.AxWindowsMediaPlayer1.settings.volume = child.volume
                End If
            ElseIf child.volvar = 2 Then
                child.volvar = 1
                child.AxWindowsMediaPlayer1.settings.volume = 0
                HoldMixAllVolumesToolStripMenuItem.Checked = False
            End If
        Next
    End Sub
    Private Sub openfolderexplorerToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles openfolderexplorerToolStripMenuItem3.Click
        opengrid()

    End Sub

    ''' <summary>
    ''' On every resize, the handler first clicks ToolStripMenuItem5a. It then sets each child's
    ''' four labels by uimode, sizes the heading and refreshes the cover, borders and aspect ratios.
    ''' </summary>
    Private Sub frmgiftube_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ToolStripMenuItem5a.PerformClick()

        Try
            ' For Each with As frmblank throws if any MDI child is another form type; the empty
            ' Catch then skips the rest of the label updates.
            For Each child As frmblank In Me.MdiChildren
                If child.uimode = 1 Then


                    child.Label1.Visible = True
                    child.Label2.Visible = True
                    child.Label3.Visible = True
                    child.Label4.Visible = True


                Else
                    child.Label1.Visible = False
                    child.Label2.Visible = False
                    child.Label3.Visible = False
                    child.Label4.Visible = False


                End If
            Next
        Catch
        End Try
        ' headingtext fills what the four menu items leave, less a 10-pixel margin. For example,
        ' an 800-pixel strip with four 60-pixel items gives 550.
        headingtext.Width = MenuStrip2.Width - ToolStripMenuItem6.Width - ToolStripMenuItem5.Width - ToolStripMenuItem4.Width - ToolStripMenuItem3.Width - 10

        Try

            ' Errors from setcover are ignored, so the borders and aspect ratios below are still
            ' refreshed.
            setcover()


        Catch
        End Try

        refreshborders()
        setaspectratiorefresh()
        randomaspectratiorefresh()
    End Sub

    ''' <summary>
    ''' The tray icon is hidden and disposed before the form, so the icon does not stay in the
    ''' notification area after exit.
    ''' </summary>
    Private Sub frmmp4tube_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        NotifyIcon1.Visible = False
        NotifyIcon1.Dispose()
        Me.Visible = False
        MyBase.Dispose()
        Exit Sub


    End Sub
    ''' <summary>
    ''' Starts a capture, but only when all the registration fields are filled in. recordvar is set
    ''' to 1 before either capture mode is tried. When ToolStrip2 is showing, the current work is
    ''' saved and the cover refreshed first.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If pt1029384756 <> "" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then
            recordvar = 1
            If ToolStrip2.Visible = True Then
                save()
                setcover()
            End If

            If GIFToolStripMenuItem.Checked = True Then
                ' A GIF capture needs a finished selection whose end point is right of and below
                ' its start point. Otherwise nothing is captured.
                If IsSelecting Then
                ElseIf StartPt.X >= EndPt.X OrElse StartPt.Y >= EndPt.Y Then
                Else

                    GIF.MetadataComment.Add("")
                    If Button4.Checked = True Then
                        GIF.CaptureCursor = True
                    Else
                        GIF.CaptureCursor = False

                    End If
                    GIF.CaptureSize = SelectedRectangle.Size
                    GIF.CaptureLocation = SelectedRectangle.Location

                    ' Disabling Button4 after start keeps the cursor option fixed for the whole
                    ' capture.
                    GIF.FrameRate = 100
                    Try
                        GIF.StartCapturing()
                        Timer4.Enabled = True
                        Timer4.Start()

                        Button2.Enabled = True
                        Button1.Enabled = False
                        Button4.Enabled = False
                    Catch
                        MsgBox("Please allow the application to proceed and try again.", MsgBoxStyle.Exclamation, " ")
                    End Try

                End If
            ElseIf AVIToolStripMenuItem.Checked = True Then
                Button3.Enabled = False
                ' Slashes and colons in the current time become dots so the text can be used in a
                ' file name.
                filename0 = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\rec_" + Now.ToString.Replace("/", ".").Replace(":", ".") & ".mp4"
                Try
                    ' cmdRecord passes its exceptions on, so the buttons and timer below are
                    ' switched over only when recording started.
                    cmdRecord()
                    Timer4.Enabled = True
                    Timer4.Start()
                    Button2.Enabled = True
                    Button1.Enabled = False
                    Button4.Enabled = False
                    Button6.Enabled = False
                    ToolStripComboBox3.Enabled = False
                Catch
                    recordvar = 0
                    ' Any failure in cmdRecord lands here. recordvar is cleared, and the user is
                    ' offered the public FFmpeg download page.
                    Dim result As MsgBoxResult = MsgBox("Please install FFmpeg in order to encode MP4 files.", MsgBoxStyle.YesNo, " ")
                    If (result = MsgBoxResult.Yes) Then
                        System.Diagnostics.Process.Start("https://ffmpeg.org/")
                    End If
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stops the active capture, again gated on the registration fields. Timer5 is held off while
    ''' stopping and enabled again afterwards. In the GIF branch, the frames are encoded to a
    ''' time-stamped file on the Desktop. gifsaved only decides whether the success message appears,
    ''' and filecount grows either way.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If pt1029384756 <> "" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 AndAlso securityvar = 1 Then
            If GIFToolStripMenuItem.Checked = True Then
                Timer5.Enabled = False
                Try
                    GIF.StopCapturing()
                Catch
                    MsgBox("Please allow the application to proceed and try again.", MsgBoxStyle.Exclamation, " ")
                End Try

                Timer4.Stop()
                Timer4.Enabled = False

                secondcount = 0
                Button3.Enabled = False
                Button2.Enabled = False
                Button1.Enabled = False


                Dim gifsaved As Boolean = True
                Try
                    GIF.EncodeAnimatedGif(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\rec_" + Now.ToString.Replace("/", ".").Replace(":", ".") & ".gif")
                Catch
                    gifsaved = False
                    MsgBox("Please allow the application to proceed and try again.", MsgBoxStyle.Exclamation, " ")
                End Try

                filecount += 1

                recordvar = 0
                If gifsaved Then MsgBox("Saved GIF file to Desktop.", MsgBoxStyle.Information + vbOKOnly, "")
                ' The GIF buffer is cleared and the object disposed after encoding.
                GIF.ClearBuffer()
                GIF.Dispose()
                Button1.Enabled = True
                Button3.Enabled = True
                Button4.Enabled = True
                Timer5.Enabled = True
            ElseIf AVIToolStripMenuItem.Checked = True Then
                Timer5.Enabled = False
                Try
                    ' Errors from Stop are ignored. The controls are still reset and the message
                    ' below is still shown.
                    ScreenRecorder.Stop()
                Catch

                End Try
                Timer4.Stop()
                Timer4.Enabled = False

                secondcount = 0
                Button3.Enabled = False
                Button2.Enabled = False
                Button1.Enabled = False
                ' Button6 and the codec box are enabled again, since Button1 disabled them for the
                ' whole recording.
                Button6.Enabled = True
                ToolStripComboBox3.Enabled = True
                Timer5.Enabled = True
                recordvar = 0
                MsgBox("Saved MP4 file to Desktop.", MsgBoxStyle.Information + vbOKOnly, "")
            End If

        End If


    End Sub
    ''' <summary>
    ''' Configures ScreenRecorder from the form's controls and then starts it. The empty handlers
    ''' subscribe to every recorder event without acting on any of them.
    ''' </summary>
    Private Sub cmdRecord()

        ' Every exception in this method is passed on to the caller, which shows a message.
        Try


            Dim barnewindex As Integer = 0


            Dim frameCount As Integer = 100


            Dim currentFrame As Integer = 0

            Dim color As SolidBrush = Brushes.Black
            Dim text As String = ""


            AddHandler ScreenRecorder.OnStartRecord, Sub(sender1 As CSScreenRecorder.ScreenRecorder)
                                                     End Sub
            AddHandler ScreenRecorder.OnPauseRecord, Sub(sender1 As CSScreenRecorder.ScreenRecorder)
                                                     End Sub
            AddHandler ScreenRecorder.OnUnPauseRecord, Sub(sender1 As CSScreenRecorder.ScreenRecorder)
                                                       End Sub
            AddHandler ScreenRecorder.OnProgress, Sub(sender1 As CSScreenRecorder.ScreenRecorder, i As Integer)
                                                  End Sub
            AddHandler ScreenRecorder.OnDoneRecord, Sub(sender1 As CSScreenRecorder.ScreenRecorder)
                                                    End Sub
            AddHandler ScreenRecorder.OnStopRecord, Sub(sender1 As CSScreenRecorder.ScreenRecorder)
                                                    End Sub
            AddHandler ScreenRecorder.OnPreview, Sub(sender1 As CSScreenRecorder.ScreenRecorder, bmp As Bitmap)
                                                 End Sub
            AddHandler ScreenRecorder.OnError, Sub(sender1 As CSScreenRecorder.ScreenRecorder, ErrorMessage As String, ErrorNumber As Integer)
                                               End Sub

            ScreenRecorder.VideoFPS = HTBOTTOM
            ScreenRecorder.VideoEncoderQuality = 100  'Quality from 1 to 100 - 50 is default fit for most

            ScreenRecorder.AudioRecorder = True
            ' Button6 chooses the audio mode: checked parses member 3, unchecked parses member 2.
            ' When Button6 is disabled, AudioMode keeps its earlier value.
            If Button6.Checked = True AndAlso Button6.Enabled = True Then
                ScreenRecorder.AudioDeviceIndex = 0    'Index on DefaultDevice AudioDeviceIndex
                ScreenRecorder.AudioMode = [Enum].Parse(GetType(Mode), 3)
            ElseIf Button6.Checked = False AndAlso Button6.Enabled = True Then
                ScreenRecorder.AudioDeviceIndex = 0    'Index on DefaultDevice AudioDeviceIndex
                ScreenRecorder.AudioMode = [Enum].Parse(GetType(Mode), 2)

            End If
            ' The audio format is fixed at 44100 Hz, 16-bit, two channels, MP3 at 192. Each string
            ' must name a member of its enum; otherwise Parse throws and the caller's FFmpeg
            ' message is shown.
            ScreenRecorder.AudioSamplerate = [Enum].Parse(GetType(Samplerate), "44100")
            ScreenRecorder.AudioBits = [Enum].Parse(GetType(Bits), "16")
            ScreenRecorder.AudioChannels = [Enum].Parse(GetType(Channels), "2")
            ScreenRecorder.AudioFormat = [Enum].Parse(GetType(Format), "MP3")
            ScreenRecorder.AudioBitrate = [Enum].Parse(GetType(Bitrate), "192")

            If Button4.Checked = True Then
                ScreenRecorder.TrackMouse = True
            Else
                ScreenRecorder.TrackMouse = False

            End If

            ScreenRecorder.Rotate = 0
            ' The watermark text is empty, set in black Arial 16.
            ScreenRecorder.WatermarkFont = New Font("Arial", 16, FontStyle.Regular)
            ScreenRecorder.WatermarkFontColor = color
            ScreenRecorder.WatermarkText = text
            ' The file name is built again here from the clock rather than reused from filename0,
            ' so the two names can differ if the time changes between the calls.
            ScreenRecorder.FileName = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\rec_" + Now.ToString.Replace("/", ".").Replace(":", ".") & ".mp4"
            ScreenRecorder.VideoCodecIndex = ToolStripComboBox3.SelectedIndex

            ' The selected region (srx, sry, srw, srh) is used only when the selection has
            ' positive size and the codec name does not contain Xvid. Otherwise the whole primary
            ' screen from 0,0 is recorded. For example, a selection from (100,50) to (400,300) is
            ' recorded as a region with a non-Xvid codec and as the full screen with Xvid.
            If StartPt <> EndPt AndAlso StartPt.X < EndPt.X AndAlso StartPt.Y < EndPt.Y Then

                If ToolStripComboBox3.Text.Contains("Xvid") = False AndAlso ToolStripComboBox3.Text.Contains("xvid") = False Then
                    ScreenRecorder.RecordScreenHeight = Integer.Parse(srh.ToString())

                    ScreenRecorder.RecordScreenWidth = Integer.Parse(srw.ToString())
                    ScreenRecorder.RecordScreenTop = Integer.Parse((1 * sry).ToString())

                    ScreenRecorder.RecordScreenLeft = Integer.Parse((1 * srx).ToString())
                Else
                    ScreenRecorder.RecordScreenHeight = Integer.Parse(Screen.PrimaryScreen.Bounds.Height.ToString())

                    ScreenRecorder.RecordScreenWidth = Integer.Parse(Screen.PrimaryScreen.Bounds.Width.ToString())
                    ScreenRecorder.RecordScreenTop = Integer.Parse("0")

                    ScreenRecorder.RecordScreenLeft = Integer.Parse("0")
                End If

            Else
                ScreenRecorder.RecordScreenHeight = Integer.Parse(Screen.PrimaryScreen.Bounds.Height.ToString())

                ScreenRecorder.RecordScreenWidth = Integer.Parse(Screen.PrimaryScreen.Bounds.Width.ToString())
                ScreenRecorder.RecordScreenTop = Integer.Parse("0")

                ScreenRecorder.RecordScreenLeft = Integer.Parse("0")

            End If
            ' Record is called only after every setting above is in place.
            ScreenRecorder.Record()
        Catch
            ' Throw rethrows with the original stack, so Button1 can reset recordvar and show its
            ' message.
            Throw
        End Try
    End Sub

End Class
