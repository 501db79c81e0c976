' Handles this form's mouse-button shortcuts, the YouTube hand-off for the legacy browser, its
' first-show setup, a diagonal gradient bitmap, bookmark persistence and a set of PdfSharp
' operations on the PDF currently shown. Each PDF operation turns the active browser's file URL
' into a local path, opens it in Import mode, copies pages into a new PdfDocument, saves the
' result to the Desktop under a timestamped name, and then navigates WebView2 (wb2c) or the legacy
' WebBrowser, chosen by webviewinstalled. refreshpdfsize must run before PDFinserttext and
' PDFinsertimage, because both size their output from the first-page width and height it stores in
' hscroll0 and vscroll0. radiocheck picks the scale, and the shared field pdfdoc holds the last
' document built.
Imports System.IO

Partial Public Class frmblank
    Inherits System.Windows.Forms.Form

    Private Sub pdfmaximize(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' Only the middle button maximizes; every other button is ignored here.
        If e.Button = MouseButtons.Middle Then maximize()
    End Sub
    ''' <summary>
    ''' XButton1 clicks a menu item on frmmp4tube. XButton2 sets closevar to 1 before Close, so the
    ''' close path can see that this button closed the form.
    ''' </summary>
    Private Sub tcmc(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.XButton1 Then
            frmmp4tube.ToolStripMenuItem1a.PerformClick()
        End If
        If e.Button = MouseButtons.XButton2 Then
            closevar = 1
            Close()
        End If
    End Sub
    ''' <summary>
    ''' Acts only while focus is in Panel1 or the legacy browser, WebView2 is absent, both linkvar
    ''' and pluginvar are set, the context menu is hidden, the page is not the html template, and
    ''' statusvar contains linkvar. Any exception is swallowed, for example when the browser has no
    ''' Document yet.
    ''' </summary>
    Private Sub ytsetvariables()
        Try
            If Panel1.Focused OrElse webbrowser1control.Document.Focused OrElse webbrowser1control.Focused Then
                If webviewinstalled = False AndAlso linkvar <> Nothing AndAlso pluginvar <> Nothing AndAlso
                ContextMenuStrip3.Visible = False AndAlso webbrowser1control.Visible = True AndAlso
                webbrowser1control.DocumentText <> html AndAlso statusvar.Contains(linkvar) Then
                    ' Three URL forms are accepted: a plain watch link, one whose "?" and "=" are
                    ' percent-encoded, and a shorts link.
                    If linkvar.Contains("youtube.com/watch?v=") OrElse linkvar.Contains("youtube.com/watch%3Fv%3D") OrElse linkvar.Contains("youtube.com/shorts/") Then
                        ' The element under the cursor loses focus and loading stops before the
                        ' page is cleared. pluginvar is then set to Nothing so the same plugin is
                        ' loaded once per value.
                        webbrowser1control.Document.GetElementFromPoint(webbrowser1control.PointToClient(Control.MousePosition)).RemoveFocus()
                        webbrowser1control.Stop()
                        clearbrowser()
                        loadytplugin(pluginvar)
                        pluginvar = Nothing
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Only a Yes answer starts the download page through the shell; No and any failure do nothing.
    ''' </summary>
    Private Sub upgradeavailablesub()
        Try
            Dim result As MsgBoxResult = MsgBox("Please download and install the latest version of Microsoft Edge WebView2 Runtime Environment for optimized web browsing." + vbCrLf + vbCrLf + "Download the Evergreen installer now?", MsgBoxStyle.YesNo, " ")
            If result = MsgBoxResult.Yes Then
                Process.Start("https://go.microsoft.com/fwlink/p/?LinkId=2124703")
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Both branches copy permurl into tempurl and navigate to it, so pgvar does not change the
    ''' result.
    ''' </summary>
    Private Sub gohome()
        Try
            If pgvar = 0 Then
                tempurl = permurl
                navigatebrowser(tempurl)
            Else
                tempurl = permurl
                navigatebrowser(tempurl)
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The bitmap takes its size from r, but the line geometry comes from the primary screen's
    ''' bounds. Lines that fall outside r are simply clipped.
    ''' </summary>
    Public Function Gradient2D(ByVal r As System.Drawing.Rectangle) As System.Drawing.Bitmap
        ' Create a new Bitmap
        Dim bmp As New System.Drawing.Bitmap(r.Width, r.Height)
        ' Create a new Graphics object
        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
            ' Disable smoothingMode if it is not needed
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None
            ' ratiowh maps a horizontal step to a vertical one, so every line runs between
            ' proportional points on two edges. On a 1920x1080 screen it is 0.5625, and i = 960
            ' gives y = 540.
            Dim wh As Rectangle = Screen.PrimaryScreen.Bounds
            Dim w As Integer = wh.Width
            Dim ratiowh As Single = wh.Height / w
            ' Define a single LinearGradientBrush and use it
            ' for all Graphics operations.
            Dim gradBrush As New System.Drawing.Drawing2D.LinearGradientBrush(Screen.PrimaryScreen.Bounds, System.Drawing.Color.Empty, System.Drawing.Color.Empty, 90.0F)
            ' The four colours are placed in the order 1, 3, 2, 4. A GDI+ ColorBlend needs as many
            ' positions as colours, running from 0 to 1, and the brush's 90-degree angle spreads
            ' them top to bottom.
            Dim cbState As New System.Drawing.Drawing2D.ColorBlend
            cbState.Colors = New System.Drawing.Color() {frmmp4tube.randomcolorvar1, frmmp4tube.randomcolorvar3, frmmp4tube.randomcolorvar2, frmmp4tube.randomcolorvar4}
            cbState.Positions = New Single() {0.0F, 0.07F, 0.6F, 1.0F}
            gradBrush.InterpolationColors = cbState
            ' Use this LinearGradientBrush to create a cPen which draws with that gradient
            Dim gradPen As New System.Drawing.Pen(gradBrush)
            ' Now draw a whole series of lines using the gradient pen
            For i As Integer = 0 To w
                ' Draw to the Graphics object here
                g.DrawLine(gradPen, 0, (i * ratiowh), w - i, 0)
                ' Each of the four DrawLine calls sweeps a family of chords across one corner. For
                ' example, at i = 0 the first call draws the top edge from (0,0) to (w,0), and at
                ' i = w it draws the left edge.
                g.DrawLine(gradPen, 0, (w - i) * ratiowh, (w - i), w * ratiowh)
                g.DrawLine(gradPen, w - i, (0 * ratiowh), w, (w - i) * ratiowh)
                g.DrawLine(gradPen, (w - i), w * ratiowh, w, i * ratiowh)
            Next
            ' The pen and brush sit outside the Using block, so they are disposed here. The bitmap
            ' is returned undisposed, and the caller owns it.
            gradPen.Dispose()
            gradBrush.Dispose()
        End Using
        ' Return the Bitmap
        Return bmp
    End Function
    ''' <summary>
    ''' Sets var1 to 1 and hides the browser, PDF viewer, grid panel and media player. It then
    ''' restacks the labels and buttons above the picture area and clears the player's playlist, the
    ''' player's URL and the picture. Errors are swallowed.
    ''' </summary>
    Private Sub preload()
        Try
            var1 = 1
            hidebrowser()
            AxAcroPDF1.SendToBack()
            AxAcroPDF1.Visible = False
            flpGridPanel.SendToBack()
            flpGridPanel.Visible = False
            AxWindowsMediaPlayer1.Enabled = False
            AxWindowsMediaPlayer1.Visible = False
            ' BringToFront changes only the z-order; the player stays disabled and invisible.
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
            AxWindowsMediaPlayer1.Visible = False
            AxWindowsMediaPlayer1.currentPlaylist.clear()
            AxWindowsMediaPlayer1.URL = Nothing
            PictureBox1.ImageLocation = Nothing
            PictureBox1.Visible = True
            ' selection and totalfilecount both start equal to the number of picture files, not
            ' zero.
            selection = pictureFileList.Count
            totalfilecount = pictureFileList.Count
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' A loading value of 7 runs preload and then shiftbrowser. A value of 5 opens the disc player
    ''' and focuses the form itself. Every other value, and also 7, ends with focuspanel.
    ''' </summary>
    Private Sub frmblank_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If loading = 7 Then
            preload()
            shiftbrowser()
        Else
            If loading = 5 Then
                opendiscplayer()
            End If
        End If
        If loading <> 5 Then
            focuspanel()
        Else
            Me.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Shared, so it touches no instance state. Yes builds portrait pages and No builds landscape
    ''' pages; for example, pagenum 3 with Yes gives three portrait pages. Cancel or closing the box
    ''' falls through and returns Nothing.
    ''' </summary>
    Public Shared Function PDFinsertblank(ByVal pagenum As Integer) As String
        Try
            Dim result As MsgBoxResult = MsgBox("Please select the page layout:" + vbCrLf + "Yes: Portrait" + vbCrLf + "No: Landscape", MsgBoxStyle.YesNoCancel, " ")
            Select Case result
                Case MsgBoxResult.Yes
                    Dim doc As PdfSharp.Pdf.PdfDocument = New PdfSharp.Pdf.PdfDocument()
                    For i As Integer = 0 To pagenum - 1
                        Dim lpage As PdfSharp.Pdf.PdfPage = doc.AddPage()
                        lpage.Orientation = PdfSharp.PageOrientation.Portrait
                    Next
                    ' The Desktop path is joined with "document_" and the current date-time
                    ' string, with "/" and ":" replaced by "." so the name is a valid file name.
                    Dim savefilepath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\document_" + DateAndTime.Now.ToString().Replace("/", ".").Replace(":", ".") + ".pdf"
                    doc.Save(savefilepath)
                    Return savefilepath
                Case MsgBoxResult.No
                    Dim doc As PdfSharp.Pdf.PdfDocument = New PdfSharp.Pdf.PdfDocument()
                    For i As Integer = 0 To pagenum - 1
                        Dim lpage As PdfSharp.Pdf.PdfPage = doc.AddPage()
                        lpage.Orientation = PdfSharp.PageOrientation.Landscape
                    Next
                    Dim savefilepath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\document_" + DateAndTime.Now.ToString().Replace("/", ".").Replace(":", ".") + ".pdf"
                    doc.Save(savefilepath)
                    Return savefilepath
            End Select
        Catch
        End Try
        ' Reached on Cancel or on any exception from building or saving.
        Return Nothing
    End Function
    ''' <summary>
    ''' The default is "1". CInt throws on non-numeric text and on the empty string that Cancel
    ''' returns, so both show the message below. Zero and negative counts are silently ignored.
    ''' </summary>
    Private Sub reloadnewfileblank()
        Dim result As String = InputBox("Please enter the number of blank pages to create:", " ", "1")
        Try
            If CInt(result) <> 0 And CInt(result) > 0 AndAlso result <> Nothing Then
                Dim newfile As String = PDFinsertblank(CInt(result))
                ' Nothing here means the layout prompt was cancelled or the save failed, so
                ' nothing is navigated.
                If newfile <> Nothing Then
                    ' webviewinstalled chooses between wb2c.CoreWebView2 and webbrowser1control;
                    ' every PDF action in this class follows the same split.
                    If webviewinstalled Then
                        wb2c.CoreWebView2.Navigate(newfile)
                    Else
                        webbrowser1control.Navigate(newfile)
                    End If
                End If
            End If
        Catch
            MsgBox("Please enter only valid numerical values.", MsgBoxStyle.Exclamation, " ")
        End Try
    End Sub
    ''' <summary>
    ''' Opens frmcaption without blocking and passes in previousxvaltxt and previousyvaltxt.
    ''' </summary>
    Private Sub reloadnewfilewithtext()
        Dim formnewcapture As New frmcaption
        formnewcapture.prevxvaltxt = previousxvaltxt
        formnewcapture.prevyvaltxt = previousyvaltxt
        formnewcapture.Show()
    End Sub
    ''' <summary>
    ''' Same as the text variant, but opens frmcaption2 with the picture coordinates.
    ''' </summary>
    Private Sub reloadnewfilewithimage()
        Dim formnewcapture As New frmcaption2
        formnewcapture.prevxvalpic = previousxvalpic
        formnewcapture.prevyvalpic = previousyvalpic
        formnewcapture.Show()
    End Sub
    ''' <summary>
    ''' Runs only when the visible browser's URL contains ".pdf" or ".PDF"; other casings such as
    ''' ".Pdf" are skipped. It stores the first page's width and height in points, for example 612
    ''' and 792 for US Letter, in hscroll0 and vscroll0.
    ''' </summary>
    Private Sub refreshpdfsize()
        Try
            If webviewinstalled Then
                If wb2c.Visible = True Then
                    If _
                    wb2c.CoreWebView2.Source.ToString().Contains(".pdf") OrElse _
                    wb2c.CoreWebView2.Source.ToString().Contains(".PDF") Then
                        Dim doc As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(wb2c.CoreWebView2.Source.ToString().Replace("file:///", "").Replace("/", "\").Replace("%20", " "), PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
                        hscroll0 = CInt(doc.Pages(0).Width.Point)
                        vscroll0 = CInt(doc.Pages(0).Height.Point)
                    End If
                End If
            Else
                If webbrowser1control.Visible = True Then
                    If _
                    webbrowser1control.Url.ToString().Contains(".pdf") OrElse _
                    webbrowser1control.Url.ToString().Contains(".PDF") Then
                        Dim doc As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(webbrowser1control.Url.ToString().Replace("file:///", "").Replace("/", "\"), PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
                        hscroll0 = CInt(doc.Pages(0).Width.Point)
                        vscroll0 = CInt(doc.Pages(0).Height.Point)
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Pages are appended in the order FileNames lists the files, then in page order within each
    ''' file. Import mode is what allows PdfSharp to copy pages into another document. Any failure
    ''' abandons the whole join without a message.
    ''' </summary>
    Private Sub joinpages()
        OpenFileDialog6.FileName = ""
        OpenFileDialog6.Title = "Load PDF Documents"
        OpenFileDialog6.InitialDirectory = pictureFolder
        ' The filter string comes from pdffiles.
        OpenFileDialog6.Filter = pdffiles.ToString()
        Try
            If OpenFileDialog6.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim result As String() = OpenFileDialog6.FileNames
                Dim doc As PdfSharp.Pdf.PdfDocument = New PdfSharp.Pdf.PdfDocument()
                For Each pdfFile As String In result
                    Dim inputDoc As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(pdfFile, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
                    For currentPage As Integer = 0 To inputDoc.PageCount - 1
                        Dim page As PdfSharp.Pdf.PdfPage = inputDoc.Pages(currentPage)
                        doc.AddPage(page)
                    Next
                Next
                Dim savefilepath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\document_" + DateAndTime.Now.ToString().Replace("/", ".").Replace(":", ".") + ".pdf"
                doc.Save(savefilepath)
                If webviewinstalled Then
                    wb2c.CoreWebView2.Navigate(savefilepath)
                Else
                    webbrowser1control.Navigate(savefilepath)
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Input 4 on a 10-page file saves pages 1–4 as "document1_" and pages 5–10 as "document2_",
    ''' then shows the first part. Input 1 saves only the first page as "document_". Non-numeric
    ''' input or input out of range makes CInt throw or the range check fail, and nothing happens.
    ''' </summary>
    Private Sub splitpages()
        Try
            ' This empty document is replaced at once by the one the reader opens.
            Dim doc As PdfSharp.Pdf.PdfDocument = New PdfSharp.Pdf.PdfDocument()
            If webviewinstalled Then
                doc = PdfSharp.Pdf.IO.PdfReader.Open(wb2c.CoreWebView2.Source.ToString().Replace("file:///", "").Replace("/", "\").ToString().Replace("%20", " "), PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            Else
                doc = PdfSharp.Pdf.IO.PdfReader.Open(webbrowser1control.Url.ToString().Replace("file:///", "").Replace("/", "\").ToString().Replace("%20", " "), PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            End If
            Dim outputDoc1 As PdfSharp.Pdf.PdfDocument = New PdfSharp.Pdf.PdfDocument()
            Dim outputDoc2 As PdfSharp.Pdf.PdfDocument = New PdfSharp.Pdf.PdfDocument()
            Dim totalPgCount As Integer = doc.PageCount
            Dim input As String = InputBox("Please enter the final page number you wish to include before the split." + vbCrLf + "Total number of pages: " & totalPgCount, " ", "")
            ' The upper bound lets the user put every page in the first part.
            If CInt(input) > 0 AndAlso CInt(input) <= totalPgCount Then
                If CDbl(input) = 1 Then
                    For index As Integer = 0 To CDbl(input) - 1
                        ' The If falls back to a blank page only if index passes the source page
                        ' count.
                        Dim lPage As PdfSharp.Pdf.PdfPage = If((doc.PageCount > index), doc.Pages(index), New PdfSharp.Pdf.PdfPage())
                        lPage = outputDoc1.AddPage(lPage)
                    Next
                    Dim newpath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\document_" + DateAndTime.Now.ToString().Replace("/", ".").Replace(":", ".") + ".pdf"
                    outputDoc1.Save(newpath)
                    If webviewinstalled Then
                        wb2c.CoreWebView2.Navigate(newpath)
                    Else
                        webbrowser1control.Navigate(newpath)
                    End If
                Else
                    For index As Integer = 0 To CDbl(input) - 1
                        Dim lPage As PdfSharp.Pdf.PdfPage = If((doc.PageCount > index), doc.Pages(index), New PdfSharp.Pdf.PdfPage())
                        lPage = outputDoc1.AddPage(lPage)
                    Next
                    Dim newpath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\document1_" + DateAndTime.Now.ToString().Replace("/", ".").Replace(":", ".") + ".pdf"
                    outputDoc1.Save(newpath)

                    ' The second loop starts at the zero-based index equal to the input, which is
                    ' the first page not copied into part one.
                    For index As Integer = CInt(input) To totalPgCount - 1
                        Dim lPage As PdfSharp.Pdf.PdfPage = If((doc.PageCount > index), doc.Pages(index), New PdfSharp.Pdf.PdfPage())
                        lPage = outputDoc2.AddPage(lPage)
                    Next
                    Dim newpath2 As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\document2_" + DateAndTime.Now.ToString().Replace("/", ".").Replace(":", ".") + ".pdf"
                    outputDoc2.Save(newpath2)

                    If webviewinstalled Then
                        wb2c.CoreWebView2.Navigate(newpath)
                    Else
                        webbrowser1control.Navigate(newpath)
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Copies every page of the shown PDF into a new document carrying the entered Title and
    ''' Author, saves it and shows the copy. Nothing happens unless the active browser's URL
    ''' contains ".pdf" or ".PDF".
    ''' </summary>
    Public Sub pdfinsertheadingsub()
        Try
            If (webviewinstalled AndAlso (wb2c.CoreWebView2.Source.ToString().Contains(".pdf") OrElse _
            wb2c.CoreWebView2.Source.ToString().Contains(".PDF"))) OrElse _
            (Not webviewinstalled AndAlso (webbrowser1control.Url.ToString().Contains(".pdf") OrElse _
            webbrowser1control.Url.ToString().Contains(".PDF"))) Then
                Dim result1 As String = InputBox("Please enter the Title of the document:", " ", "")
                Dim result2 As String = InputBox("Please enter the Author of the document:", " ", "")
                ' In VB, comparing a String with Nothing treats "" as Nothing. Blank or cancelled
                ' prompts therefore count as empty, and the save goes ahead if either field has
                ' text.
                If result1 <> Nothing OrElse result2 <> Nothing Then
                    Dim doc As PdfSharp.Pdf.PdfDocument = New PdfSharp.Pdf.PdfDocument()
                    If webviewinstalled Then
                        doc = PdfSharp.Pdf.IO.PdfReader.Open(wb2c.CoreWebView2.Source.ToString().Replace("file:///", "").Replace("/", "\").Replace("%20", " "), PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
                    Else
                        doc = PdfSharp.Pdf.IO.PdfReader.Open(webbrowser1control.Url.ToString().Replace("file:///", "").Replace("/", "\").Replace("%20", " "), PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
                    End If
                    Dim page3 As Integer = doc.PageCount
                    ' pdfdoc is a shared field, overwritten here and in PDFinserttext and
                    ' PDFinsertimage, so it always holds the last document built.
                    pdfdoc = New PdfSharp.Pdf.PdfDocument()
                    pdfdoc.Info.Title = result1
                    pdfdoc.Info.Author = result2
                    For index As Integer = 0 To page3 - 1
                        Dim lpage As PdfSharp.Pdf.PdfPage = If((doc.PageCount > index), doc.Pages(index), New PdfSharp.Pdf.PdfPage())
                        lpage = pdfdoc.AddPage(lpage)
                    Next
                    If webviewinstalled Then
                        Dim savefilepath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\document_" + DateAndTime.Now.ToString().Replace("/", ".").Replace(":", ".") + ".pdf"
                        pdfdoc.Save(savefilepath)
                        wb2c.CoreWebView2.Navigate(savefilepath)
                    Else
                        Dim savefilepath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\document_" + DateAndTime.Now.ToString().Replace("/", ".").Replace(":", ".") + ".pdf"
                        pdfdoc.Save(savefilepath)
                        webbrowser1control.Navigate(savefilepath)
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' pagenum0 is one-based (pagenum0 - 1 is used). The style order is strikeout, then underline,
    ''' then bold/italic combinations, and only one XFontStyle is applied.
    ''' </summary>
    Public Function PDFinserttext(ByVal margins0 As Double, ByVal pagenum0 As Integer, ByVal color0 As System.Drawing.Color, ByVal font0 As System.Drawing.Font, ByVal source As String, ByVal text As String, ByVal x As Double, ByVal y As Double) As String
        Try
            Dim doc As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(source, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            Dim page3 As Integer = doc.PageCount
            pdfdoc = New PdfSharp.Pdf.PdfDocument()
            For index As Integer = 0 To page3 - 1
                Dim lpage As PdfSharp.Pdf.PdfPage = If(doc.PageCount > index, doc.Pages(index), New PdfSharp.Pdf.PdfPage())
                lpage = pdfdoc.AddPage(lpage)
            Next
            Dim xgraphics As PdfSharp.Drawing.XGraphics = PdfSharp.Drawing.XGraphics.FromPdfPage(pdfdoc.Pages(pagenum0 - 1))
            Dim xfont As PdfSharp.Drawing.XFont
            If font0.Strikeout Then
                ' FontFamily.ToString() gives "[FontFamily: Name=Arial]". Removing "]" and taking
                ' the text after "=" leaves "Arial", and the index stays valid because the "]" is
                ' the last character.
                xfont = New PdfSharp.Drawing.XFont(font0.FontFamily.ToString().Replace("]", "").Substring(font0.FontFamily.ToString().IndexOf("=") + 1).ToString(), CSng(font0.Size), PdfSharp.Drawing.XFontStyle.Strikeout)
            ElseIf font0.Underline Then
                xfont = New PdfSharp.Drawing.XFont(font0.FontFamily.ToString().Replace("]", "").Substring(font0.FontFamily.ToString().IndexOf("=") + 1).ToString(), CSng(font0.Size), PdfSharp.Drawing.XFontStyle.Underline)
            ElseIf font0.Bold AndAlso Not font0.Italic Then
                xfont = New PdfSharp.Drawing.XFont(font0.FontFamily.ToString().Replace("]", "").Substring(font0.FontFamily.ToString().IndexOf("=") + 1).ToString(), CSng(font0.Size), PdfSharp.Drawing.XFontStyle.Bold)
            ElseIf font0.Bold AndAlso font0.Italic Then
                xfont = New PdfSharp.Drawing.XFont(font0.FontFamily.ToString().Replace("]", "").Substring(font0.FontFamily.ToString().IndexOf("=") + 1).ToString(), CSng(font0.Size), PdfSharp.Drawing.XFontStyle.BoldItalic)
            ElseIf Not font0.Bold AndAlso font0.Italic Then
                xfont = New PdfSharp.Drawing.XFont(font0.FontFamily.ToString().Replace("]", "").Substring(font0.FontFamily.ToString().IndexOf("=") + 1).ToString(), CSng(font0.Size), PdfSharp.Drawing.XFontStyle.Italic)
            Else
                xfont = New PdfSharp.Drawing.XFont(font0.FontFamily.ToString().Replace("]", "").Substring(font0.FontFamily.ToString().IndexOf("=") + 1).ToString(), CSng(font0.Size), PdfSharp.Drawing.XFontStyle.Regular)
            End If
            Dim xpos As New PdfSharp.Drawing.Layout.XTextFormatter(xgraphics)
            ' radiocheck 0, 1 and 2 give a frame a quarter, half or the full hscroll0 width, less
            ' margins0, and a height of size × length divided by 25, 50 or 75. For example, 12 pt
            ' with 100 characters at radiocheck 0 on a 612-point page with margin 20 gives 133 ×
            ' 48.
            If radiocheck = 0 Then
                Dim frame As New PdfSharp.Drawing.XRect(x, y, (hscroll0 / 4) - margins0, font0.SizeInPoints * text.Length / 25)
                ' Colour goes through ToArgb, so the alpha channel is kept.
                Dim xbrush As PdfSharp.Drawing.XBrush = New PdfSharp.Drawing.XSolidBrush(PdfSharp.Drawing.XColor.FromArgb(color0.ToArgb()))
                xpos.DrawString(text.ToString(), xfont, xbrush, frame, PdfSharp.Drawing.XStringFormats.TopLeft)
            ElseIf radiocheck = 1 Then
                Dim frame As New PdfSharp.Drawing.XRect(x, y, (hscroll0 / 2) - margins0, font0.SizeInPoints * text.Length / 50)
                Dim xbrush As PdfSharp.Drawing.XBrush = New PdfSharp.Drawing.XSolidBrush(PdfSharp.Drawing.XColor.FromArgb(color0.ToArgb()))
                xpos.DrawString(text.ToString(), xfont, xbrush, frame, PdfSharp.Drawing.XStringFormats.TopLeft)
            ElseIf radiocheck = 2 Then
                Dim frame As New PdfSharp.Drawing.XRect(x, y, hscroll0 - margins0, font0.SizeInPoints * text.Length / 75)
                Dim xbrush As PdfSharp.Drawing.XBrush = New PdfSharp.Drawing.XSolidBrush(PdfSharp.Drawing.XColor.FromArgb(color0.ToArgb()))
                xpos.DrawString(text.ToString(), xfont, xbrush, frame, PdfSharp.Drawing.XStringFormats.TopLeft)
            End If
            ' Any failure in reading, font creation or saving skips to the final Return Nothing.
            Dim savefilepath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\document_" + DateAndTime.Now.ToString().Replace("/", ".").Replace(":", ".") + ".pdf"
            pdfdoc.Save(savefilepath)
            Return savefilepath
        Catch
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' text is the path of the image file.
    ''' </summary>
    Private Function PDFinsertimage(ByVal margins0 As Double, ByVal pagenum0 As Integer, ByVal color0 As System.Drawing.Color, ByVal font0 As System.Drawing.Font, ByVal source As String, ByVal text As String, ByVal x As Double, ByVal y As Double) As String
        Try
            Dim doc As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(source, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            Dim page3 As Integer = doc.PageCount
            pdfdoc = New PdfSharp.Pdf.PdfDocument()
            For index As Integer = 0 To page3 - 1
                Dim lpage As PdfSharp.Pdf.PdfPage = If(doc.PageCount > index, doc.Pages(index), New PdfSharp.Pdf.PdfPage())
                lpage = pdfdoc.AddPage(lpage)
            Next
            Dim xgraphics As PdfSharp.Drawing.XGraphics = PdfSharp.Drawing.XGraphics.FromPdfPage(pdfdoc.Pages(pagenum0 - 1))
            Dim ximage As PdfSharp.Drawing.XImage = PdfSharp.Drawing.XImage.FromFile(text)
            If radiocheck = 0 Then
                ' Strictly wider images are scaled from hscroll0, and all others from vscroll0,
                ' keeping the aspect ratio. margins0 is taken off both sides. For example,
                ' radiocheck 1, an 800×400 image and a 612-point width with margin 10 draw at 296
                ' × 143.
                If ximage.PointWidth > ximage.PointHeight Then
                    xgraphics.DrawImage(ximage, x, y, (hscroll0 * 0.25) - margins0, ((hscroll0 * ximage.PointHeight / ximage.PointWidth) * 0.25) - margins0)
                Else
                    xgraphics.DrawImage(ximage, x, y, ((vscroll0 * 0.25 * ximage.PointWidth) / ximage.PointHeight) - margins0, (vscroll0 * 0.25) - margins0)
                End If
            ElseIf radiocheck = 1 Then
                If ximage.PointWidth > ximage.PointHeight Then
                    xgraphics.DrawImage(ximage, x, y, (hscroll0 * 0.5) - margins0, ((hscroll0 * ximage.PointHeight / ximage.PointWidth) * 0.5) - margins0)
                Else
                    xgraphics.DrawImage(ximage, x, y, ((vscroll0 * 0.5 * ximage.PointWidth) / ximage.PointHeight) - margins0, (vscroll0 * 0.5) - margins0)
                End If
            ElseIf radiocheck = 2 Then
                If ximage.PointWidth > ximage.PointHeight Then
                    ' At full size, HTLEFT is also subtracted from the width of wide images, and a
                    ' fixed 10 from the width of tall ones.
                    xgraphics.DrawImage(ximage, x, y, (hscroll0 - HTLEFT) - margins0, ((hscroll0 * ximage.PointHeight / ximage.PointWidth)) - margins0)
                Else
                    xgraphics.DrawImage(ximage, x, y, (((vscroll0 * ximage.PointWidth) / ximage.PointHeight) - 10) - margins0, (vscroll0) - margins0)
                End If
            End If
            Dim savefilepath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\document_" + DateAndTime.Now.ToString().Replace("/", ".").Replace(":", ".") + ".pdf"
            pdfdoc.Save(savefilepath)
            Return savefilepath
        Catch
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Only resets statusvarint to 0.
    ''' </summary>
    Private Sub refreshstatus()
        statusvarint = 0
    End Sub
    ''' <summary>
    ''' The file sits in AppData under programname with spaces turned into underscores. Each
    ''' bookmark is written as "*~*text*~*tooltip" on its own line, overwriting the file. If the
    ''' file does not exist yet, only an empty file is created on this call.
    ''' </summary>
    Private Sub savebookmarks()
        Try
            Dim bookmarksfile = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) + "\" + programname.Replace(" ", "_") + "_bookmarks.txt"
            If File.Exists(bookmarksfile) Then
                Dim filepath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                Dim writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(bookmarksfile, False)
                For i As Integer = 0 To bmlabel0.DropDownItems.Count - 1
                    writer.Write("*~*" + bmlabel0.DropDownItems(i).Text + "*~*" + bmlabel0.DropDownItems(i).ToolTipText + vbNewLine)
                Next
                writer.Close()
            Else
                Dim filepath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                Dim writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(bookmarksfile, False)
                writer.Write("")
                writer.Close()
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Text is read from just after the first "*~*" to the last one, and the tooltip from after the
    ''' last one. For example, "*~*Docs*~*C:\a.pdf" gives start 3 and length 7 - 3 = 4, which is
    ''' "Docs", and tooltip "C:\a.pdf". The length is right only because savebookmarks puts the
    ''' first marker at position 0.
    ''' </summary>
    Private Sub loadbookmarks()
        Try
            Dim bookmarksfile = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) + "\" + programname.Replace(" ", "_") + "_bookmarks.txt"
            If File.Exists(bookmarksfile) Then
                Dim Lines() As String = File.ReadAllLines(bookmarksfile)
                ' A malformed line throws inside the loop, and the outer Catch stops the lines
                ' after it from loading.
                For i As Integer = 0 To Lines.Count() - 1
                    addnewbookmark(Lines(i).Substring(Lines(i).IndexOf("*~*") + 3, Lines(i).LastIndexOf("*~*") - 3), Lines(i).Substring(Lines(i).LastIndexOf("*~*") + 3))
                Next
            Else
                ' A missing file is created empty, so the next load finds it.
                Dim filepath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                Dim writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(bookmarksfile, False)
                writer.Write("")
                writer.Close()
            End If
        Catch
        End Try
    End Sub
End Class
