' Stand-in for the Windows API Code Pack shell library (Microsoft.WindowsAPICodePack.Shell), which
' is not served here: a file's shell thumbnail is its own picture, scaled to fit within 256x256,
' for picture files, and a blank (black) 256x256 picture for other files.

Namespace Microsoft.WindowsAPICodePack.Shell

    Public Class ShellFile
        Implements IDisposable

        Private Sub New(path As String)
            Me.Path = path
            Thumbnail = New ShellThumbnail(path)
        End Sub

        Public ReadOnly Property Path As String
        Public ReadOnly Property Thumbnail As ShellThumbnail

        Public Shared Function FromFilePath(path As String) As ShellFile
            Return New ShellFile(path)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ShellThumbnail
        Private Const Largest As Integer = 256
        Private ReadOnly _path As String

        Friend Sub New(path As String)
            _path = path
        End Sub

        ''' <summary>A new thumbnail picture each time it is read.</summary>
        Public ReadOnly Property MediumBitmap As Bitmap
            Get
                Dim picture As Bitmap = If(IsPicture(_path), LoadPicture(_path), Nothing)
                If picture Is Nothing Then
                    Dim blank As New Bitmap(Largest, Largest)
                    Using g As Graphics = Graphics.FromImage(blank)
                        g.Clear(Color.Black)
                    End Using
                    Return blank
                End If
                Using picture
                    Dim scale As Double = Math.Min(1, Math.Min(Largest / picture.Width, Largest / picture.Height))
                    Dim thumbnail As New Bitmap(Math.Max(1, CInt(picture.Width * scale)), Math.Max(1, CInt(picture.Height * scale)))
                    Using g As Graphics = Graphics.FromImage(thumbnail)
                        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                        g.DrawImage(picture, 0, 0, thumbnail.Width, thumbnail.Height)
                    End Using
                    Return thumbnail
                End Using
            End Get
        End Property
    End Class

End Namespace
