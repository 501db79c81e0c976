' Manages the browser bookmark menu and builds a thumbnail grid for the files in pictureFileList.
' Each bookmark is a ToolStripMenuItem under bmlabel0: its Text is the shown name and its
' ToolTipText holds the address. Every item gets both navigatebm and removebm as click handlers,
' and the checked state of minusbutton decides which one acts, so toggling it switches the menu
' between opening and deleting. Every addition or removal ends in savebookmarks. LoadGridStructure
' sizes NewGrid first, then imagethumbs fills thumbimages in file order, places them row by row
' with file paths as tooltips, and pads the rest with a black image.
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.IO
Imports Microsoft.Win32
Imports System.Net.Sockets
Imports Gnostice.PDFOne
Imports Microsoft.Web
Imports System.Web
Imports System.Security.Permissions
Imports Microsoft.Web.WebView2.Core
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Windows.Automation
Imports System.ComponentModel
Imports Microsoft.WindowsAPICodePack.Shell

Partial Public Class frmblank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Win32 non-client hit-test value reported for a window's right sizing border.
    ''' </summary>
    Private Const HTRIGHT As Integer = 11

    ''' <summary>
    ''' Builds a bookmark for the page in the active browser, asks the user for its name, appends it
    ''' to bmlabel0 and saves. The active browser is the WebView2 control when webviewinstalled is
    ''' True and webbrowser1control otherwise. Any exception, for example from reading Source before
    ''' CoreWebView2 exists, ends the method silently.
    ''' </summary>
    Private Sub addbookmark()
        Try
            If webviewinstalled = True Then
                ' Adding a bookmark leaves remove mode, so a click on the new item opens it rather
                ' than deleting it.
                minusbutton.Checked = False
                Dim bmtitle As New ToolStripMenuItem
                If Me.wb2c.CoreWebView2.Source.ToString.IndexOf(":") = 4 Then
                    If Me.wb2c.CoreWebView2.Source.ToString.Length = 11 Then
                        bmtitle.Text = Me.wb2c.CoreWebView2.Source.ToString
                    Else
                        bmtitle.Text = Me.wb2c.CoreWebView2.Source.ToString.Substring(Me.wb2c.CoreWebView2.Source.ToString.LastIndexOf("/") + 1)
                    End If
                ElseIf Me.wb2c.CoreWebView2.Source.ToString.Contains("http") Then
                    ' Web pages are named by the title held in titledocvar rather than by their
                    ' URL.
                    bmtitle.Text = titledocvar
                ElseIf Me.wb2c.CoreWebView2.Source.ToString.Contains("about:blank") Then
                    bmtitle.Text = "Online Stream"
                Else
                    bmtitle.Text = Me.wb2c.CoreWebView2.Source.ToString
                End If
                ' The suggested name shows %20 sequences as spaces, and the user may edit it.
                Dim mybm As String = InputBox("Please enter the bookmark's name:", " ", bmtitle.Text.Replace("%20", " "))
                ' Comparing a String with Nothing treats Nothing as "", so an empty entry or
                ' Cancel (InputBox returns "") ends the method without adding anything.
                If mybm <> Nothing Then
                    bmtitle.Text = mybm
                Else
                    Exit Sub
                End If
                ' For about:blank the stored address comes from sourceurl instead of the browser's
                ' own source.
                If Me.wb2c.CoreWebView2.Source.ToString.Contains("about:blank") Then
                    bmtitle.ToolTipText = sourceurl
                Else
                    bmtitle.ToolTipText = Me.wb2c.CoreWebView2.Source.ToString
                End If
                ' Both handlers run on every click, and each checks minusbutton itself, so only
                ' one of them acts in a given mode.
                AddHandler bmtitle.Click, AddressOf navigatebm
                AddHandler bmtitle.Click, AddressOf removebm
                bmlabel0.DropDownItems.Add(bmtitle)
                savebookmarks()
            Else
                minusbutton.Checked = False
                Dim bmtitle As New ToolStripMenuItem
                ' Same naming and address rules as the WebView2 branch above, applied to the
                ' WebBrowser control's Url.
                If webbrowser1control.Url.ToString.IndexOf(":") = 4 Then
                    If webbrowser1control.Url.ToString.Length = 11 Then
                        bmtitle.Text = webbrowser1control.Url.ToString
                    Else
                        bmtitle.Text = webbrowser1control.Url.ToString.Substring(webbrowser1control.Url.ToString.LastIndexOf("/") + 1)
                    End If
                ElseIf webbrowser1control.Url.ToString.Contains("http") Then
                    bmtitle.Text = titledocvar
                ElseIf webbrowser1control.Url.ToString.Contains("about:blank") Then
                    bmtitle.Text = "Online Stream"
                Else
                    bmtitle.Text = webbrowser1control.Url.ToString
                End If
                Dim mybm As String = InputBox("Please enter the bookmark's name:", " ", bmtitle.Text.Replace("%20", " "))
                If mybm <> Nothing Then
                    bmtitle.Text = mybm
                Else
                    Exit Sub
                End If
                If webbrowser1control.Url.ToString.Contains("about:blank") Then
                    bmtitle.ToolTipText = sourceurl
                Else
                    bmtitle.ToolTipText = webbrowser1control.Url.ToString
                End If
                AddHandler bmtitle.Click, AddressOf navigatebm
                AddHandler bmtitle.Click, AddressOf removebm
                bmlabel0.DropDownItems.Add(bmtitle)
                savebookmarks()
            End If

        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Toggles remove mode: while minusbutton is checked, clicking a bookmark deletes it instead of
    ''' opening it.
    ''' </summary>
    Private Sub minusbookmark()
        Try
            If minusbutton.Checked = False Then
                minusbutton.Checked = True
            Else
                minusbutton.Checked = False
            End If

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the clicked bookmark only in remove mode, then saves the shortened list. If sender
    ''' is not among bmlabel0's items, IndexOf returns -1, the indexer throws, and the Catch drops
    ''' the click.
    ''' </summary>
    Private Sub removebm(sender As Object, e As EventArgs)
        Try
            If minusbutton.Checked = True Then
                Dim ind As Integer
                ind = bmlabel0.DropDownItems.IndexOf(sender)
                bmlabel0.DropDownItems.Remove(bmlabel0.DropDownItems(ind))
                savebookmarks()
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Adds a bookmark without prompting. A missing title or url is derived from webbrowser1control
    ''' by the same rules as addbookmark. savebookmarks runs after every single addition.
    ''' </summary>
    Private Sub addnewbookmark(ByVal title As String, ByVal url As String)
        Try
            Dim bmtitle As New ToolStripMenuItem
            ' For a String, = Nothing is also True for "", so an empty title is treated as
            ' missing.
            If title = Nothing Then
                If webbrowser1control.Url.ToString.IndexOf(":") = 4 Then
                    If webbrowser1control.Url.ToString.Length = 11 Then
                        bmtitle.Text = webbrowser1control.Url.ToString
                    Else
                        bmtitle.Text = webbrowser1control.Url.ToString.Substring(webbrowser1control.Url.ToString.LastIndexOf("/") + 1)
                    End If
                ElseIf webbrowser1control.Url.ToString.Contains("http") Then
                    bmtitle.Text = titledocvar
                ElseIf webbrowser1control.Url.ToString.Contains("about:blank") Then
                    bmtitle.Text = "Online Stream"
                Else
                    bmtitle.Text = webbrowser1control.Url.ToString
                End If
            End If
            If url = Nothing Then
                If webbrowser1control.Url.ToString.Contains("about:blank") Then
                    bmtitle.ToolTipText = sourceurl
                Else
                    bmtitle.ToolTipText = webbrowser1control.Url.ToString
                End If
            End If
            ' Explicit values are applied after the derived ones, so they always override them.
            If title <> Nothing Then
                bmtitle.Text = title
            End If
            If url <> Nothing Then
                bmtitle.ToolTipText = url
            End If
            AddHandler bmtitle.Click, AddressOf navigatebm
            AddHandler bmtitle.Click, AddressOf removebm
            bmlabel0.DropDownItems.Add(bmtitle)
            savebookmarks()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Opens the clicked bookmark's address only when remove mode is off. sender is late-bound, so
    ''' ToolTipText is resolved on the menu item at run time.
    ''' </summary>
    Private Sub navigatebm(sender As Object, e As EventArgs)
        Try
            If minusbutton.Checked = False Then
                tempurl = sender.ToolTipText
                ' Addresses with a colon at index 4, such as "file:" ones, set docvar to 1 and
                ' record the address in textstring and titleurl before navigating. All other
                ' addresses set docvar to 0 and clear textstring.
                If sender.ToolTipText.IndexOf(":") = 4 Then
                    docvar = 1
                    textstring = sender.ToolTipText
                    titleurl = sender.ToolTipText
                    navigatebrowser(sender.ToolTipText)
                Else
                    docvar = 0
                    textstring = ""
                    navigatebrowser(sender.ToolTipText)
                End If
            End If
        Catch

        End Try
    End Sub
    Private Sub enableMove()
        focuspanel()
    End Sub
    ''' <summary>
    ''' Passes through checkytplugin to loadedfocus; checkytvid below reaches the same method from a
    ''' navigating event.
    ''' </summary>
    Private Sub wbgotfocus()
        checkytplugin()
    End Sub
    Private Sub checkytplugin()
        loadedfocus()
    End Sub
    ''' <summary>
    ''' The signature matches WebBrowser.Navigating; its arguments are ignored and only the focus
    ''' logic runs.
    ''' </summary>
    Private Sub checkytvid(sender As Object, e As WebBrowserNavigatingEventArgs)
        loadedfocus()
    End Sub
    ''' <summary>
    ''' Acts only on the WebBrowser path (webviewinstalled False) and only when the selected tab's
    ''' first control is one of the two browser controls. Each case calls setvariables first. pgvar
    ''' 0 then gives focus to the page document, and pgvar 1 gives it to the panel through
    ''' focuspanel.
    ''' </summary>
    Private Sub loadedfocus()
        Try
            If webviewinstalled = False Then
                If pgvar = 0 AndAlso webbrowser1control.CanGoBack = False Then
                    If (TryCast(Tabcontrol1.SelectedTab.Controls(0), Microsoft.Web.WebView2.WinForms.WebView2) Is wb2c) OrElse (TryCast(Tabcontrol1.SelectedTab.Controls(0), CustomWebBrowser) Is webbrowser1control) Then
                        setvariables()
                        webbrowser1control.Document.Focus()
                        Exit Sub
                    End If
                End If
                ' Together with the block above, pgvar 0 focuses the document whatever the value
                ' of CanGoBack.
                If pgvar = 0 AndAlso webbrowser1control.CanGoBack = True Then
                    If (TryCast(Tabcontrol1.SelectedTab.Controls(0), Microsoft.Web.WebView2.WinForms.WebView2) Is wb2c) OrElse (TryCast(Tabcontrol1.SelectedTab.Controls(0), CustomWebBrowser) Is webbrowser1control) Then
                        setvariables()
                        webbrowser1control.Document.Focus()
                        Exit Sub
                    End If
                End If
                If pgvar = 1 Then
                    If (TryCast(Tabcontrol1.SelectedTab.Controls(0), Microsoft.Web.WebView2.WinForms.WebView2) Is wb2c) OrElse (TryCast(Tabcontrol1.SelectedTab.Controls(0), CustomWebBrowser) Is webbrowser1control) Then
                        setvariables()
                        focuspanel()
                        Exit Sub
                    End If
                End If
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Sizes NewGrid as a square large enough for all files, then calls imagethumbs to fill it.
    ''' Does nothing when pictureFolder is unset or pictureFileList is empty.
    ''' </summary>
    Public Sub LoadGridStructure()
        Try
            If pictureFolder <> Nothing AndAlso pictureFileList.Count <> 0 Then
                ' The grid is hidden while it is rebuilt. thumbimages is cleared so that its
                ' indexes line up with pictureFileList again.
                Me.NewGrid.Visible = False
                thumbimages.Clear()
                filelistlot = pictureFileList.Count
                Dim rows As Integer
                Dim col As Integer
                NewGrid.Rows.Clear()
                NewGrid.Columns.Clear()
                ' Both dimensions are floor(sqrt(n)) + 2, so 10 files give floor(3.16) + 2 = 5, a
                ' 5 x 5 grid of 25 cells. Despite the variable names, the first loop adds that
                ' many columns and the second adds that many rows.
                rows = Math.Floor(Math.Sqrt(pictureFileList.Count)) + 2
                col = Math.Floor(Math.Sqrt(pictureFileList.Count)) + 2
                For i As Integer = 0 To rows - 1
                    Dim NewCol As New DataGridViewImageColumn
                    NewGrid.Columns.Add(NewCol)
                Next
                For i As Integer = 0 To col - 1
                    NewGrid.Rows.Add()
                Next
                If NewGrid.RowCount <> 0 AndAlso NewGrid.ColumnCount <> 0 Then
                    imagethumbs()
                End If
            End If
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Builds one thumbnail per file, in pictureFileList order, into thumbimages and writes them
    ''' into NewGrid row by row. It then fills leftover cells with a black image, brings the overlay
    ''' controls forward and shows flpGridPanel.
    ''' </summary>
    Private Sub imagethumbs()
        Try
            Dim myvarcol As Integer
            Dim myvarrow As Integer
            Dim sizer As Integer
            Dim siz As Integer
            ' sizer is the number of thumbnails per row: n divided by floor(sqrt(n)), rounded to
            ' the nearest even number on conversion to Integer. 10 files give 10/3 = 3.33, so 3; 5
            ' files give 2.5, so 2; 7 files give 3.5, so 4.
            sizer = pictureFileList.Count / (Math.Floor(Math.Pow(pictureFileList.Count, (1 / 2))))
            siz = pictureFileList.Count / (Math.Floor(Math.Pow(pictureFileList.Count, (1 / 2))))
            For i As Integer = 0 To pictureFileList.Count - 1
                Dim selectedImage As System.Drawing.Image = Nothing 'reset variable to show another image
                Dim selectedImage0 As System.Drawing.Image = Nothing
                Try
                    ' The thumbnail comes from the Windows shell, so any file type the shell can
                    ' preview gets one.
                    Using shellFile As ShellFile = ShellFile.FromFilePath(pictureFileList.Item(i))
                        selectedImage = shellFile.Thumbnail.MediumBitmap
                    End Using
                    ' If the shell returns no bitmap, reading Width throws and the Catch adds the
                    ' placeholder.
                    Dim varwidth As Integer = selectedImage.Width
                    Dim varheight As Integer = selectedImage.Height
                    If selectedImage IsNot Nothing Then
                        If selectedImage.Width > selectedImage.Height Then
                            selectedImage0 = selectedImage.GetThumbnailImage(selectedImage.Width, selectedImage.Height, Nothing, IntPtr.Zero)
                        Else
                            selectedImage0 = selectedImage.GetThumbnailImage(selectedImage.Width, selectedImage.Height, Nothing, IntPtr.Zero)
                        End If
                        ' A separate Bitmap copy is passed to setimagefile0, because
                        ' selectedImage0 is disposed right after.
                        Using bmpCopy As New Bitmap(selectedImage0)
                            thumbimages.Add(setimagefile0(bmpCopy))
                        End Using
                        selectedImage0.Dispose()
                        selectedImage.Dispose()
                    End If
                Catch
                    If selectedImage0 IsNot Nothing Then selectedImage0.Dispose()
                    If selectedImage IsNot Nothing Then selectedImage.Dispose()
                    ' A failed file still gets an entry, which keeps thumbimages aligned index by
                    ' index with pictureFileList; the placement loop relies on that alignment.
                    thumbimages.Add(My.Resources.black)
                End Try
            Next
            ' Cells are filled left to right, wrapping after sizer columns, so 10 files with sizer
            ' 3 fill rows of 3, 3, 3 and 1. Cell indexes past the file count are skipped.
            For I As Integer = 0 To NewGrid.ColumnCount * NewGrid.RowCount - 1
                If I < pictureFileList.Count Then
                    NewGrid.Rows(myvarrow).Cells(myvarcol).ReadOnly = True
                    NewGrid.Rows(myvarrow).Cells(myvarcol).Value = thumbimages(I)
                    ' The file path in the tooltip marks a cell as used; the next loop treats an
                    ' empty tooltip as an unused cell.
                    NewGrid.Rows(myvarrow).Cells(myvarcol).ToolTipText = pictureFileList.Item(I)
                    If myvarcol = sizer - 1 Then
                        myvarrow = myvarrow + 1
                        myvarcol = 0
                    Else
                        myvarcol = myvarcol + 1
                    End If
                End If
            Next
            For myrow As Integer = 0 To NewGrid.RowCount - 1
                For mycol As Integer = 0 To NewGrid.ColumnCount - 1
                    ' Unfilled cells still hold the default empty tooltip, which = Nothing
                    ' matches, so they receive the black image.
                    If NewGrid.Rows(myrow).Cells(mycol).ToolTipText = Nothing Then
                        NewGrid.Rows(myrow).Cells(mycol).ReadOnly = True
                        NewGrid.Rows(myrow).Cells(mycol).Value = My.Resources.black
                    End If
                Next
            Next
            If Me.NewGrid.RowCount <> 0 AndAlso NewGrid.ColumnCount <> 0 Then
                Me.AxWindowsMediaPlayer1.BringToFront()
                Me.Label5.BringToFront()
                Me.Label6.BringToFront()
                Me.Label7.BringToFront()
                Me.Label8.BringToFront()
                Me.Label2.BringToFront()
                Me.Label3.BringToFront()
                Me.Label1.BringToFront()
                Me.Label4.BringToFront()
                Me.PictureBox1.BringToFront()
                ' totalfilecount and selection both record the file count for the rest of the
                ' form.
                totalfilecount = pictureFileList.Count
                resizeformcontrols()
                flpGridPanel.Visible = True
                flpGridPanel.BringToFront()
                selection = pictureFileList.Count
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Me.NewGrid.Focus()
                focuspanel()
            End If
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Returns a new bitmap the same size as the input, with the image drawn from the top-left
    ''' corner at 99% scale. For a 160 x 120 input, neww becomes 120 and newh becomes 120*160/120 =
    ''' 160, giving a 160 x 120 bitmap. The drawing covers 158.4 x 118.8, leaving a thin undrawn
    ''' strip at the right and bottom.
    ''' </summary>
    Public Function setimagefile0(imagefile As System.Drawing.Bitmap) As System.Drawing.Bitmap
        Dim neww As Integer = imagefile.Width
        Dim newh As Integer = imagefile.Height
        Dim imagefile1 As System.Drawing.Bitmap
        If neww > newh Then
            neww = newh
            ' The "/" operator yields a Double that is rounded back to Integer. With neww now
            ' equal to the height, this recovers the original width, so the swapped constructor
            ' arguments give width x height. Square and tall images take the Else branch with the
            ' same outcome.
            newh = (newh * imagefile.Width) / neww
            imagefile1 = New System.Drawing.Bitmap(newh, neww)
        Else
            newh = neww
            neww = (neww * imagefile.Height) / newh
            imagefile1 = New System.Drawing.Bitmap(newh, neww)
        End If
        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(imagefile1)
            g.DrawImage(imagefile, 0, 0, CSng(0.99 * imagefile1.Width), CSng(0.99 * imagefile1.Height))
        End Using

        Return imagefile1
    End Function

End Class
