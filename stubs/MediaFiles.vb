' Helpers shared by the stand-ins for the Windows Media Player control (AxWMPLib/WMPLib),
' PVS.MediaPlayer and the Windows API Code Pack shell thumbnails, which are not served here:
' telling pictures from other media by extension, loading a picture without locking its file,
' and reading the length and picture size from the headers of MP4/MOV files. Nothing is decoded.

Friend Module MediaFiles

    Private ReadOnly PictureExtensions As String() = {".bmp", ".gif", ".jpg", ".jpeg", ".jpe", ".png", ".tif", ".tiff", ".ico", ".emf", ".wmf"}
    Private ReadOnly Mp4Extensions As String() = {".mp4", ".m4v", ".m4a", ".mov", ".3gp", ".3gpp", ".3g2", ".3gp2"}

    ' The lower-case extension of a path, or "" when it has none or is not a valid path.
    Public Function ExtensionOf(path As String) As String
        Try
            Return IO.Path.GetExtension(If(path, "")).ToLowerInvariant()
        Catch ex As ArgumentException
            Return ""
        End Try
    End Function

    Public Function IsPicture(path As String) As Boolean
        Return Array.IndexOf(PictureExtensions, ExtensionOf(path)) >= 0
    End Function

    ' A copy of the picture in a file, so the file stays free; Nothing when it cannot be read.
    Public Function LoadPicture(path As String) As Bitmap
        Try
            Using stream As New MemoryStream(File.ReadAllBytes(path)), picture As Image = Image.FromStream(stream)
                Return New Bitmap(picture)
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ' The size of the picture in a file, read from its header; empty when it cannot be read.
    Public Function PictureSize(path As String) As Size
        Try
            Using stream As FileStream = File.OpenRead(path), picture As Image = Image.FromStream(stream, False, False)
                Return picture.Size
            End Using
        Catch ex As Exception
            Return Size.Empty
        End Try
    End Function

    ' Length and picture size of a media file, as far as its headers tell cheaply:
    ' MP4/MOV files give the movie length and the first picture track's size; others give zeros.
    Public Sub ReadMediaInfo(path As String, ByRef seconds As Double, ByRef size As Size)
        seconds = 0
        size = Size.Empty
        If Array.IndexOf(Mp4Extensions, ExtensionOf(path)) < 0 OrElse Not File.Exists(path) Then Return
        Try
            Using reader As New BinaryReader(File.OpenRead(path))
                ReadBoxes(reader, 0, reader.BaseStream.Length, seconds, size)
            End Using
        Catch ex As Exception
            ' A damaged file simply tells what was read before the damage.
        End Try
    End Sub

    ' Walks the MP4 boxes between two offsets, going into "moov" and "trak".
    Private Sub ReadBoxes(reader As BinaryReader, start As Long, finish As Long, ByRef seconds As Double, ByRef size As Size)
        Dim position As Long = start
        While position + 8 <= finish
            reader.BaseStream.Position = position
            Dim boxSize As Long = ReadNumber(reader, 4)
            Dim kind As String = System.Text.Encoding.ASCII.GetString(reader.ReadBytes(4))
            Dim headerSize As Integer = 8
            If boxSize = 1 Then
                boxSize = ReadNumber(reader, 8)
                headerSize = 16
            ElseIf boxSize = 0 Then
                boxSize = finish - position
            End If
            If boxSize < headerSize Then Return

            Dim content As Long = position + headerSize
            Select Case kind
                Case "moov", "trak"
                    ReadBoxes(reader, content, position + boxSize, seconds, size)
                Case "mvhd"
                    ' version, flags, creation and change times, then time scale and length
                    Dim version As Integer = reader.ReadByte()
                    Dim timeBytes As Integer = If(version = 1, 8, 4)
                    reader.BaseStream.Position = content + 4 + 2 * timeBytes
                    Dim timeScale As Long = ReadNumber(reader, 4)
                    Dim length As Long = ReadNumber(reader, timeBytes)
                    If timeScale > 0 Then seconds = length / timeScale
                Case "tkhd"
                    ' width and height (16.16 fixed point) follow the times, ids, layer, volume and matrix
                    Dim version As Integer = reader.ReadByte()
                    reader.BaseStream.Position = content + If(version = 1, 88, 76)
                    Dim width As Integer = CInt(ReadNumber(reader, 4) >> 16)
                    Dim height As Integer = CInt(ReadNumber(reader, 4) >> 16)
                    If size.IsEmpty AndAlso width > 0 AndAlso height > 0 Then size = New Size(width, height)
            End Select
            position += boxSize
        End While
    End Sub

    ' A big-endian unsigned number of the given byte count.
    Private Function ReadNumber(reader As BinaryReader, byteCount As Integer) As Long
        Dim value As Long = 0
        For Each b As Byte In reader.ReadBytes(byteCount)
            value = (value << 8) Or b
        Next
        Return value
    End Function

End Module
