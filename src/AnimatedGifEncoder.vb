Imports System.Drawing.Imaging
''' <summary>
''' Writes an animated GIF89a of the added frames. Each frame is encoded on its own by
''' System.Drawing's GIF encoder; Save then joins those single-frame GIFs into one stream, with
''' each frame's colour table moved into a local colour table.
''' </summary>
Friend Class AnimatedGifEncoder
#Region "Declaration"

    ''' <summary>
    ''' One complete single-frame GIF file per added frame, in the order they were added.
    ''' </summary>
    Private FrameBytes As New List(Of Byte())

    Public Property Repeat As Boolean = True
    Public Property FrameRate As Integer = 200 'Number In Milisecond
    ''' <summary>
    ''' Each entry is written as a comment extension after the looping block.
    ''' </summary>
    Public Property MetadataString As New List(Of String)

#End Region

    ''' <summary>
    ''' The frame is encoded at once, so the bitmap may be disposed after this call. FrameRate
    ''' and Repeat are only read by Save, so they can be set before or after the frames.
    ''' </summary>
    Public Sub AddFrame(ByVal Frame As Bitmap)
        Dim ms As New MemoryStream()
        Frame.Save(ms, ImageFormat.Gif)
        FrameBytes.Add(ms.ToArray())
        ms.Close()
    End Sub

    ''' <summary>
    ''' Writes the whole GIF to Output and leaves the stream open. The logical screen is the size
    ''' of the first frame, and the file carries no global colour table.
    ''' </summary>
    Public Sub Save(ByVal Output As Stream)
        Dim first As Byte() = FrameBytes(0)
        ' Header.
        WriteText(Output, "GIF89a")
        ' Logical screen descriptor: width and height copied from the first frame, then a packed
        ' byte of 0x70 (no global colour table, 8 bits of colour resolution), background index 0
        ' and no aspect ratio.
        Output.Write(first, 6, 4)
        Output.WriteByte(&H70)
        Output.WriteByte(0)
        Output.WriteByte(0)

        If Repeat Then
            ' NETSCAPE2.0 application extension with a loop count of 0, which loops forever.
            Output.WriteByte(&H21)
            Output.WriteByte(&HFF)
            Output.WriteByte(11)
            WriteText(Output, "NETSCAPE2.0")
            Output.WriteByte(3)
            Output.WriteByte(1)
            WriteShort(Output, 0)
            Output.WriteByte(0)
        End If

        For Each comment As String In MetadataString
            ' Comment extension: the text in sub-blocks of at most 255 bytes, then a 0 terminator.
            Dim text As Byte() = System.Text.Encoding.ASCII.GetBytes(comment)
            Output.WriteByte(&H21)
            Output.WriteByte(&HFE)
            For offset As Integer = 0 To text.Length - 1 Step 255
                Dim count As Integer = Math.Min(255, text.Length - offset)
                Output.WriteByte(CByte(count))
                Output.Write(text, offset, count)
            Next
            Output.WriteByte(0)
        Next

        ' Delays are stored in hundredths of a second.
        Dim delay As Integer = FrameRate \ 10
        For Each gif As Byte() In FrameBytes
            WriteFrame(Output, gif, delay)
        Next

        ' Trailer.
        Output.WriteByte(&H3B)
    End Sub

    ''' <summary>
    ''' Copies the first image of a single-frame GIF, preceded by a graphic control extension
    ''' with the delay. A transparent colour set by the source's own graphic control extension
    ''' is kept.
    ''' </summary>
    Private Sub WriteFrame(ByVal Output As Stream, ByVal gif As Byte(), ByVal delay As Integer)
        ' The packed byte of the logical screen descriptor is at offset 10. Bit 7 flags a global
        ' colour table of 3 * 2 ^ (n + 1) bytes, where n is the low three bits.
        Dim screenpacked As Integer = gif(10)
        Dim pos As Integer = 13
        Dim globaltable As Integer = 0
        Dim globaloffset As Integer = pos
        If (screenpacked And &H80) <> 0 Then
            globaltable = 3 * (1 << ((screenpacked And 7) + 1))
            pos += globaltable
        End If

        Dim transparent As Boolean = False
        Dim transparentindex As Byte = 0
        ' Extensions before the image are skipped, apart from reading a transparent colour from
        ' a graphic control extension.
        While gif(pos) = &H21
            If gif(pos + 1) = &HF9 Then
                transparent = (gif(pos + 3) And 1) <> 0
                transparentindex = gif(pos + 6)
            End If
            pos += 2
            While gif(pos) <> 0
                pos += gif(pos) + 1
            End While
            pos += 1
        End While

        ' Graphic control extension. Disposal 1 leaves each frame in place under the next; with
        ' a transparent colour, disposal 2 clears the frame instead, so nothing shows through
        ' from the frame before.
        Output.WriteByte(&H21)
        Output.WriteByte(&HF9)
        Output.WriteByte(4)
        If transparent Then
            Output.WriteByte(CByte((2 << 2) Or 1))
        Else
            Output.WriteByte(CByte(1 << 2))
        End If
        WriteShort(Output, delay)
        Output.WriteByte(transparentindex)
        Output.WriteByte(0)

        ' Image descriptor: the separator 0x2C, left, top, width and height, then a packed byte.
        Dim imagepacked As Integer = gif(pos + 9)
        Output.Write(gif, pos, 9)
        pos += 10
        If (imagepacked And &H80) <> 0 Then
            ' The image already has a local colour table, which is copied as it is.
            Dim localtable As Integer = 3 * (1 << ((imagepacked And 7) + 1))
            Output.WriteByte(CByte(imagepacked))
            Output.Write(gif, pos, localtable)
            pos += localtable
        Else
            ' The global colour table becomes the local one: the local flag is set, the
            ' interlace bit is kept and the size bits are those of the global table.
            Output.WriteByte(CByte(&H80 Or (imagepacked And &H40) Or (screenpacked And 7)))
            Output.Write(gif, globaloffset, globaltable)
        End If

        ' Image data: the LZW minimum code size, then sub-blocks up to and including the 0
        ' terminator.
        Dim datastart As Integer = pos
        pos += 1
        While gif(pos) <> 0
            pos += gif(pos) + 1
        End While
        pos += 1
        Output.Write(gif, datastart, pos - datastart)
    End Sub

    Private Sub WriteShort(ByVal Output As Stream, ByVal value As Integer)
        ' GIF stores 16-bit values low byte first.
        Output.WriteByte(CByte(value And &HFF))
        Output.WriteByte(CByte((value >> 8) And &HFF))
    End Sub

    Private Sub WriteText(ByVal Output As Stream, ByVal text As String)
        Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(text)
        Output.Write(bytes, 0, bytes.Length)
    End Sub

End Class
