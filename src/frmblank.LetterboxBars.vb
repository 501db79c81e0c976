' Sizes four labels as bars around the video in the Windows Media Player control, so the area
' outside the scaled picture is covered. It also offers a create-blank-or-load-existing PDF flow
' that shows the result in a WebView2 control or a WebBrowser control, and it hides a companion
' form. setborders reads the current media's source size and the player's display area, then
' writes sizes and positions into Label5 to Label8 and into the shared field scalevar.
' openpdffilesub picks the browser from webviewinstalled. When a file is opened, it resets pgvar
' and docvar and stores the path in tempurl, titleurl and textstring. Each method wraps its work
' in Try blocks so exceptions do not escape to the caller.
Imports Gnostice
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports System.Windows.Forms.ListViewItem
Imports WMPLib
Imports Microsoft.Win32
Imports Branotix.frmblank
Imports System.Drawing.Imaging
Imports PVS
Imports PVS.MediaPlayer
Imports Microsoft.Web.WebView2
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms

Partial Public Class frmblank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bar sizes come from the source aspect ratio scalevar = width / height. The left and right
    ''' bars each get half the width left over when the picture fills the height. The top and bottom
    ''' bars each get half the height left over when it fills the width. For a given shape only one
    ''' pair comes out positive; the other pair's formula gives zero or less.
    ''' </summary>
    Private Sub setborders()
        Try
            ' The player is hidden while the labels are rearranged and shown again at the end of
            ' both the Try and the Catch, so an exception cannot leave it hidden.
            Me.AxWindowsMediaPlayer1.Visible = False
            If Me.Created Then
                ' This test always passes because the line above has just hidden the player; the
                ' layout work is actually gated by Me.Created, PictureBox1 being hidden, and the
                ' play state.
                If Not Me.AxWindowsMediaPlayer1.Visible Then
                    If Not PictureBox1.Visible Then
                        ' Bars are laid out only when the play state is playing, paused or
                        ' stopped, since the source dimensions are read from currentMedia.
                        If AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsPlaying OrElse AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsPaused OrElse AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsStopped Then
                            ' uimode 0 measures the space from the player's DisplayRectangle. Any
                            ' other value measures the picture area as the player's Height less
                            ' Label3's height, and gives the side bars a height of the form's
                            ' Height less 63.
                            If (uimode = 0) Then
                                ' Both orientation branches, and both display-width branches
                                ' inside them, run the same formulas. Two integers always satisfy
                                ' either >= or <=, so one branch always runs and the nesting does
                                ' not change the result.
                                If AxWindowsMediaPlayer1.currentMedia.imageSourceWidth >= AxWindowsMediaPlayer1.currentMedia.imageSourceHeight Then
                                    If Me.AxWindowsMediaPlayer1.DisplayRectangle.Width >= AxWindowsMediaPlayer1.currentMedia.imageSourceWidth Then
                                        ' "/" on the two integer source sizes gives a Double; for
                                        ' a 1920x1080 source scalevar is about 1.778. A source
                                        ' height of zero gives an infinite or NaN ratio, and
                                        ' converting the resulting widths to a Size then throws,
                                        ' which lands in the Catch.
                                        scalevar = AxWindowsMediaPlayer1.currentMedia.imageSourceWidth / AxWindowsMediaPlayer1.currentMedia.imageSourceHeight
                                        ' Worked example with a 1920x1080 source in an 800x600
                                        ' display: (800 - 600 * 1.778) / 2 is about -133, while
                                        ' the top and bottom bars below get (600 - 800 / 1.778) /
                                        ' 2 = 75, so only those two cover real space. The Double
                                        ' results are rounded to Integer when passed to Size.
                                        Label5.Size = New System.Drawing.Size((Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - Me.AxWindowsMediaPlayer1.DisplayRectangle.Height * scalevar) / 2, Me.AxWindowsMediaPlayer1.DisplayRectangle.Height)
                                        Label5.Location = New System.Drawing.Point(0, 0)
                                        Label6.Size = New System.Drawing.Size((Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - Me.AxWindowsMediaPlayer1.DisplayRectangle.Height * scalevar) / 2, Me.AxWindowsMediaPlayer1.DisplayRectangle.Height)
                                        ' The right bar is placed by subtracting its own width
                                        ' from the display width, so Label6's Size must be set
                                        ' before this line reads Label6.Width.
                                        Label6.Location = New System.Drawing.Point(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - Label6.Width, 0)
                                        ' 1 / scalevar is height over width, so
                                        ' DisplayRectangle.Width * (1 / scalevar) is the picture
                                        ' height when the picture fills the width.
                                        Label7.Size = New System.Drawing.Size(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width, (Me.AxWindowsMediaPlayer1.DisplayRectangle.Height - Me.AxWindowsMediaPlayer1.DisplayRectangle.Width * (1 / scalevar)) / 2)
                                        Label7.Location = New System.Drawing.Point(0, 0)
                                        Label8.Size = New System.Drawing.Size(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width, (Me.AxWindowsMediaPlayer1.DisplayRectangle.Height - Me.AxWindowsMediaPlayer1.DisplayRectangle.Width * (1 / scalevar)) / 2)
                                        ' Like the right bar, the bottom bar's position depends on
                                        ' the height just assigned to Label8, so the order of
                                        ' these two lines matters.
                                        Label8.Location = New System.Drawing.Point(0, Me.AxWindowsMediaPlayer1.DisplayRectangle.Height - Label8.Height)
                                    ElseIf Me.AxWindowsMediaPlayer1.DisplayRectangle.Width <= AxWindowsMediaPlayer1.currentMedia.imageSourceWidth Then
                                        scalevar = AxWindowsMediaPlayer1.currentMedia.imageSourceWidth / AxWindowsMediaPlayer1.currentMedia.imageSourceHeight
                                        Label5.Size = New System.Drawing.Size((Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - Me.AxWindowsMediaPlayer1.DisplayRectangle.Height * scalevar) / 2, Me.AxWindowsMediaPlayer1.DisplayRectangle.Height)
                                        Label5.Location = New System.Drawing.Point(0, 0)
                                        Label6.Size = New System.Drawing.Size((Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - Me.AxWindowsMediaPlayer1.DisplayRectangle.Height * scalevar) / 2, Me.AxWindowsMediaPlayer1.DisplayRectangle.Height)
                                        Label6.Location = New System.Drawing.Point(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - Label6.Width, 0)
                                        Label7.Size = New System.Drawing.Size(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width, (Me.AxWindowsMediaPlayer1.DisplayRectangle.Height - Me.AxWindowsMediaPlayer1.DisplayRectangle.Width * (1 / scalevar)) / 2)
                                        Label7.Location = New System.Drawing.Point(0, 0)
                                        Label8.Size = New System.Drawing.Size(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width, (Me.AxWindowsMediaPlayer1.DisplayRectangle.Height - Me.AxWindowsMediaPlayer1.DisplayRectangle.Width * (1 / scalevar)) / 2)
                                        Label8.Location = New System.Drawing.Point(0, Me.AxWindowsMediaPlayer1.DisplayRectangle.Height - Label8.Height)
                                    End If
                                ElseIf AxWindowsMediaPlayer1.currentMedia.imageSourceWidth <= AxWindowsMediaPlayer1.currentMedia.imageSourceHeight Then
                                    If Me.AxWindowsMediaPlayer1.DisplayRectangle.Width >= AxWindowsMediaPlayer1.currentMedia.imageSourceWidth Then
                                        scalevar = AxWindowsMediaPlayer1.currentMedia.imageSourceWidth / AxWindowsMediaPlayer1.currentMedia.imageSourceHeight
                                        Label5.Size = New System.Drawing.Size((Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - Me.AxWindowsMediaPlayer1.DisplayRectangle.Height * scalevar) / 2, Me.AxWindowsMediaPlayer1.DisplayRectangle.Height)
                                        Label5.Location = New System.Drawing.Point(0, 0)
                                        Label6.Size = New System.Drawing.Size((Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - Me.AxWindowsMediaPlayer1.DisplayRectangle.Height * scalevar) / 2, Me.AxWindowsMediaPlayer1.DisplayRectangle.Height)
                                        Label6.Location = New System.Drawing.Point(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - Label6.Width, 0)
                                        Label7.Size = New System.Drawing.Size(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width, (Me.AxWindowsMediaPlayer1.DisplayRectangle.Height - Me.AxWindowsMediaPlayer1.DisplayRectangle.Width * (1 / scalevar)) / 2)
                                        Label7.Location = New System.Drawing.Point(0, 0)
                                        Label8.Size = New System.Drawing.Size(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width, (Me.AxWindowsMediaPlayer1.DisplayRectangle.Height - Me.AxWindowsMediaPlayer1.DisplayRectangle.Width * (1 / scalevar)) / 2)
                                        Label8.Location = New System.Drawing.Point(0, Me.AxWindowsMediaPlayer1.DisplayRectangle.Height - Label8.Height)
                                    ElseIf Me.AxWindowsMediaPlayer1.DisplayRectangle.Width <= AxWindowsMediaPlayer1.currentMedia.imageSourceWidth Then
                                        scalevar = AxWindowsMediaPlayer1.currentMedia.imageSourceWidth / AxWindowsMediaPlayer1.currentMedia.imageSourceHeight
                                        Label5.Size = New System.Drawing.Size((Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - Me.AxWindowsMediaPlayer1.DisplayRectangle.Height * scalevar) / 2, Me.AxWindowsMediaPlayer1.DisplayRectangle.Height)
                                        Label5.Location = New System.Drawing.Point(0, 0)
                                        Label6.Size = New System.Drawing.Size((Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - Me.AxWindowsMediaPlayer1.DisplayRectangle.Height * scalevar) / 2, Me.AxWindowsMediaPlayer1.DisplayRectangle.Height)
                                        Label6.Location = New System.Drawing.Point(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - Label6.Width, 0)
                                        Label7.Size = New System.Drawing.Size(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width, (Me.AxWindowsMediaPlayer1.DisplayRectangle.Height - Me.AxWindowsMediaPlayer1.DisplayRectangle.Width * (1 / scalevar)) / 2)
                                        Label7.Location = New System.Drawing.Point(0, 0)
                                        Label8.Size = New System.Drawing.Size(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width, (Me.AxWindowsMediaPlayer1.DisplayRectangle.Height - Me.AxWindowsMediaPlayer1.DisplayRectangle.Width * (1 / scalevar)) / 2)
                                        Label8.Location = New System.Drawing.Point(0, Me.AxWindowsMediaPlayer1.DisplayRectangle.Height - Label8.Height)
                                    End If
                                End If
                            Else
                                ' Same layout as the uimode 0 branch, but with the different
                                ' measure of available height described at the uimode test.
                                If AxWindowsMediaPlayer1.currentMedia.imageSourceWidth >= AxWindowsMediaPlayer1.currentMedia.imageSourceHeight Then
                                    If Me.AxWindowsMediaPlayer1.DisplayRectangle.Width >= AxWindowsMediaPlayer1.currentMedia.imageSourceWidth Then
                                        scalevar = AxWindowsMediaPlayer1.currentMedia.imageSourceWidth / AxWindowsMediaPlayer1.currentMedia.imageSourceHeight
                                        ' Here the picture height is AxWindowsMediaPlayer1.Height
                                        ' minus Label3.Height, while the bar's own height is
                                        ' Me.Height - 63, so the side bars' height follows the
                                        ' form rather than the player.
                                        Label5.Size = New System.Drawing.Size((Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - (Me.AxWindowsMediaPlayer1.Height - Label3.Height) * scalevar) / 2, (Me.Height - 63))
                                        Label5.Location = New System.Drawing.Point(0, 0)
                                        Label6.Size = New System.Drawing.Size((Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - (Me.AxWindowsMediaPlayer1.Height - Label3.Height) * scalevar) / 2, (Me.Height - 63))
                                        Label6.Location = New System.Drawing.Point(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - Label6.Width, 0)
                                        ' The top bar's height uses the same reduced player height
                                        ' as the side bars' width formula above, so both pairs
                                        ' measure against the same area.
                                        Label7.Size = New System.Drawing.Size(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width, (Me.AxWindowsMediaPlayer1.Height - Label3.Height - Me.AxWindowsMediaPlayer1.DisplayRectangle.Width * (1 / scalevar)) / 2)
                                        Label7.Location = New System.Drawing.Point(0, 0)
                                        ' The bottom bar is one pixel taller than the top bar and,
                                        ' in the next line, placed one pixel higher. Its lower
                                        ' edge therefore sits at the player's Height less Label3's
                                        ' height, less one.
                                        Label8.Size = New System.Drawing.Size(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width, (Me.AxWindowsMediaPlayer1.Height - Label3.Height - Me.AxWindowsMediaPlayer1.DisplayRectangle.Width * (1 / scalevar)) / 2 + 1)
                                        Label8.Location = New System.Drawing.Point(0, Me.AxWindowsMediaPlayer1.Height - Label3.Height - Label8.Height - 1)
                                    ElseIf Me.AxWindowsMediaPlayer1.DisplayRectangle.Width <= AxWindowsMediaPlayer1.currentMedia.imageSourceWidth Then
                                        scalevar = AxWindowsMediaPlayer1.currentMedia.imageSourceWidth / AxWindowsMediaPlayer1.currentMedia.imageSourceHeight
                                        Label5.Size = New System.Drawing.Size((Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - (Me.AxWindowsMediaPlayer1.Height - Label3.Height) * scalevar) / 2, (Me.Height - 63))
                                        Label5.Location = New System.Drawing.Point(0, 0)
                                        Label6.Size = New System.Drawing.Size((Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - (Me.AxWindowsMediaPlayer1.Height - Label3.Height) * scalevar) / 2, (Me.Height - 63))
                                        Label6.Location = New System.Drawing.Point(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - Label6.Width, 0)
                                        Label7.Size = New System.Drawing.Size(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width, (Me.AxWindowsMediaPlayer1.Height - Label3.Height - Me.AxWindowsMediaPlayer1.DisplayRectangle.Width * (1 / scalevar)) / 2)
                                        Label7.Location = New System.Drawing.Point(0, 0)
                                        Label8.Size = New System.Drawing.Size(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width, (Me.AxWindowsMediaPlayer1.Height - Label3.Height - Me.AxWindowsMediaPlayer1.DisplayRectangle.Width * (1 / scalevar)) / 2 + 1)
                                        Label8.Location = New System.Drawing.Point(0, Me.AxWindowsMediaPlayer1.Height - Label3.Height - Label8.Height - 1)
                                    End If
                                ElseIf AxWindowsMediaPlayer1.currentMedia.imageSourceWidth <= AxWindowsMediaPlayer1.currentMedia.imageSourceHeight Then
                                    If Me.AxWindowsMediaPlayer1.DisplayRectangle.Width >= AxWindowsMediaPlayer1.currentMedia.imageSourceWidth Then
                                        scalevar = AxWindowsMediaPlayer1.currentMedia.imageSourceWidth / AxWindowsMediaPlayer1.currentMedia.imageSourceHeight
                                        Label5.Size = New System.Drawing.Size((Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - (Me.AxWindowsMediaPlayer1.Height - Label3.Height) * scalevar) / 2, (Me.Height - 63))
                                        Label5.Location = New System.Drawing.Point(0, 0)
                                        Label6.Size = New System.Drawing.Size((Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - (Me.AxWindowsMediaPlayer1.Height - Label3.Height) * scalevar) / 2, (Me.Height - 63))
                                        Label6.Location = New System.Drawing.Point(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - Label6.Width, 0)
                                        Label7.Size = New System.Drawing.Size(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width, (Me.AxWindowsMediaPlayer1.Height - Label3.Height - Me.AxWindowsMediaPlayer1.DisplayRectangle.Width * (1 / scalevar)) / 2)
                                        Label7.Location = New System.Drawing.Point(0, 0)
                                        Label8.Size = New System.Drawing.Size(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width, (Me.AxWindowsMediaPlayer1.Height - Label3.Height - Me.AxWindowsMediaPlayer1.DisplayRectangle.Width * (1 / scalevar)) / 2 + 1)
                                        Label8.Location = New System.Drawing.Point(0, Me.AxWindowsMediaPlayer1.Height - Label3.Height - Label8.Height - 1)
                                    ElseIf Me.AxWindowsMediaPlayer1.DisplayRectangle.Width <= AxWindowsMediaPlayer1.currentMedia.imageSourceWidth Then
                                        scalevar = AxWindowsMediaPlayer1.currentMedia.imageSourceWidth / AxWindowsMediaPlayer1.currentMedia.imageSourceHeight
                                        Label5.Size = New System.Drawing.Size((Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - (Me.AxWindowsMediaPlayer1.Height - Label3.Height) * scalevar) / 2, (Me.Height - 63))
                                        Label5.Location = New System.Drawing.Point(0, 0)
                                        Label6.Size = New System.Drawing.Size((Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - (Me.AxWindowsMediaPlayer1.Height - Label3.Height) * scalevar) / 2, (Me.Height - 63))
                                        Label6.Location = New System.Drawing.Point(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width - Label6.Width, 0)
                                        Label7.Size = New System.Drawing.Size(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width, (Me.AxWindowsMediaPlayer1.Height - Label3.Height - Me.AxWindowsMediaPlayer1.DisplayRectangle.Width * (1 / scalevar)) / 2)
                                        Label7.Location = New System.Drawing.Point(0, 0)
                                        Label8.Size = New System.Drawing.Size(Me.AxWindowsMediaPlayer1.DisplayRectangle.Width, (Me.AxWindowsMediaPlayer1.Height - Label3.Height - Me.AxWindowsMediaPlayer1.DisplayRectangle.Width * (1 / scalevar)) / 2 + 1)
                                        Label8.Location = New System.Drawing.Point(0, Me.AxWindowsMediaPlayer1.Height - Label3.Height - Label8.Height - 1)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Reached after the layout or when any gate above fails, so every normal exit shows
            ' the player again.
            Me.AxWindowsMediaPlayer1.Visible = True
        Catch
            ' Any exception, for example from a missing currentMedia or a ratio that cannot be
            ' converted to a size, still shows the player again. The labels keep whatever sizes
            ' were set before the failure.
            Me.AxWindowsMediaPlayer1.Visible = True
        End Try
    End Sub
    ''' <summary>
    ''' Asks whether to create a blank PDF or load an existing one. It navigates WebView2 (wb2c)
    ''' when webviewinstalled is set, otherwise webbrowser1control. Choosing Cancel at the first
    ''' prompt, or No at both prompts, does nothing.
    ''' </summary>
    Private Sub openpdffilesub()
        Try
            Dim result3 As MsgBoxResult = MsgBox("Create a blank PDF document?", MsgBoxStyle.YesNoCancel, " ")
            Select Case result3
                Case MsgBoxResult.Yes
                    ' InputBox returns an empty string when cancelled, and the check below then
                    ' skips creation without any message.
                    Dim numpages As String = InputBox("Please enter the number of blank pages to create:", " ", "1")
                    Try
                        ' A String compared with Nothing is compared with the empty string, so an
                        ' empty entry stops here. The two CInt tests together require a positive
                        ' count, so 0 or -3 are ignored silently and "2.6" rounds to 3. Text such
                        ' as "abc" throws and reaches the Catch below; And evaluates both sides,
                        ' converting the entry twice.
                        If numpages <> Nothing AndAlso (CInt(numpages) <> 0 And CInt(numpages) > 0) Then
                            ' The returned value is used directly as the navigation target;
                            ' Nothing or an empty string means nothing is shown. Unlike the load
                            ' branch, this branch leaves pgvar, docvar and the stored path fields
                            ' unchanged.
                            Dim storedpath1 As String = PDFinsertblank(CInt(numpages))
                            If storedpath1 <> Nothing Then
                                ' The same webviewinstalled flag decides the browser in both
                                ' branches of this method, so the created and the loaded documents
                                ' appear in the same control.
                                If webviewinstalled Then
                                    wb2c.CoreWebView2.Navigate(storedpath1)
                                Else
                                    webbrowser1control.Navigate(storedpath1)
                                End If
                            End If
                        End If
                    Catch
                        ' Any exception from the conversion, from creating the document or from
                        ' navigating ends with this message, not only a badly typed number.
                        MsgBox("Please enter only valid numerical values.", MsgBoxStyle.Exclamation, " ")
                    End Try
                Case MsgBoxResult.No
                    ' Only Yes at this second prompt opens the dialog; No returns without action.
                    Dim result1 As MsgBoxResult = MsgBox("Load an existing PDF document?", MsgBoxStyle.YesNo, " ")
                    If result1 = MsgBoxResult.Yes Then
                        ' FileName is cleared so the dialog does not preselect the previous
                        ' choice. The starting folder and the filter come from the form's
                        ' pictureFolder and pdffiles fields.
                        OpenFileDialog5.FileName = ""
                        OpenFileDialog5.Title = "Open"
                        OpenFileDialog5.InitialDirectory = pictureFolder
                        OpenFileDialog5.Filter = pdffiles.ToString
                        Try
                            ' Cancelling the dialog leaves the current document and all the state
                            ' fields as they were.
                            If OpenFileDialog5.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                If webviewinstalled Then
                                    ' Any navigation in progress is stopped before the chosen file
                                    ' is loaded.
                                    wb2c.Stop()
                                    wb2c.CoreWebView2.Navigate(OpenFileDialog5.FileName.ToString)
                                    ' Opening a file resets pgvar to 0 and docvar to 1 and stores
                                    ' its path in tempurl, titleurl and textstring. The WebBrowser
                                    ' branch below does the same, so the two must be changed
                                    ' together.
                                    pgvar = 0
                                    docvar = 1
                                    tempurl = OpenFileDialog5.FileName.ToString
                                    titleurl = OpenFileDialog5.FileName.ToString
                                    textstring = OpenFileDialog5.FileName.ToString
                                Else
                                    ' Same steps as the WebView2 branch, applied to the WebBrowser
                                    ' control; exceptions from either are swallowed by the empty
                                    ' Catch with no message.
                                    webbrowser1control.Stop()
                                    webbrowser1control.Navigate(OpenFileDialog5.FileName.ToString)
                                    pgvar = 0
                                    docvar = 1
                                    tempurl = OpenFileDialog5.FileName.ToString
                                    titleurl = OpenFileDialog5.FileName.ToString
                                    textstring = OpenFileDialog5.FileName.ToString
                                End If
                            End If
                        Catch
                        End Try
                    End If
            End Select
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Hides the frmmp4tube form. Setting Visible to False and calling Hide have the same effect on
    ''' it, and any exception from accessing the form is ignored.
    ''' </summary>
    Private Sub minimizeall()
        Try
            frmmp4tube.Visible = False
            frmmp4tube.Hide()
        Catch

        End Try
    End Sub
End Class
