' Stand-in for the Gnostice document viewer (Gnostice.Controls.WinForms.DocumentViewer), which is
' not served here: a plain control that opens a document, knows its page count (read with PDFsharp
' for PDF files, 1 for other files) and the current page, and paints a blank page with the
' document's name and page number. It is a stand-in for the renderer: page contents are not drawn.

Imports PdfSharp.Pdf.IO

Namespace Gnostice.Core.Viewer

    Public Enum Visibility
        Visible
        Hidden
    End Enum

End Namespace

Namespace Gnostice.Controls.WinForms

    Public Class ViewerNavigationPane
        Public Property Visibility As Gnostice.Core.Viewer.Visibility = Gnostice.Core.Viewer.Visibility.Visible
    End Class

    Public Class ViewerPageLayout
        ''' <summary>How pages are laid out; the program steps it through 0, 1 and 2.</summary>
        Public Property LayoutMode As Integer
    End Class

    Public Class DocumentViewer
        Inherits Control

        Private _fileName As String
        Private _zoom As Double = 1

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            BackColor = Color.Gray
        End Sub

        Public ReadOnly Property NavigationPane As New ViewerNavigationPane()
        Public ReadOnly Property PageLayout As New ViewerPageLayout()
        Public ReadOnly Property PageCount As Integer
        Public ReadOnly Property CurrentPage As Integer

        ''' <summary>Opens a document; a PDF that PDFsharp cannot read counts as one page.</summary>
        Public Sub LoadDocument(fileName As String, password As String)
            Dim pages As Integer = 1
            If ExtensionOf(fileName) = ".pdf" Then
                Try
                    Using document = If(String.IsNullOrEmpty(password),
                                        PdfReader.Open(fileName, PdfDocumentOpenMode.Import),
                                        PdfReader.Open(fileName, password, PdfDocumentOpenMode.Import))
                        pages = document.PageCount
                    End Using
                Catch ex As Exception
                    pages = 1
                End Try
            End If
            _fileName = fileName
            _PageCount = pages
            _CurrentPage = If(pages > 0, 1, 0)
            Invalidate()
        End Sub

        ''' <summary>Shows a page; numbers outside the document go to its first or last page.</summary>
        Public Sub GoToPage(pageNumber As Integer)
            If PageCount = 0 Then Return
            _CurrentPage = Math.Max(1, Math.Min(PageCount, pageNumber))
            Invalidate()
        End Sub

        Public Sub ZoomIn()
            _zoom = Math.Min(4, _zoom * 1.25)
            Invalidate()
        End Sub

        Public Sub ZoomOut()
            _zoom = Math.Max(0.25, _zoom / 1.25)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _fileName Is Nothing Then Return
            ' A blank page of A4 shape, fitted to the height and scaled by the zoom.
            Dim height As Integer = CInt((ClientSize.Height - 20) * _zoom)
            Dim width As Integer = CInt(height / Math.Sqrt(2))
            If width <= 0 OrElse height <= 0 Then Return
            Dim page As New Rectangle((ClientSize.Width - width) \ 2, 10, width, height)
            e.Graphics.FillRectangle(Brushes.White, page)
            Dim text As String = Path.GetFileName(_fileName) & Environment.NewLine & "Page " & CurrentPage & " of " & PageCount
            Using format As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                e.Graphics.DrawString(text, Font, Brushes.Black, page, format)
            End Using
        End Sub
    End Class

End Namespace
