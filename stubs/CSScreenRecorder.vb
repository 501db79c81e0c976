' Stand-in for the CSScreenRecorder and CSScreenAudioRecorder libraries (MP4 screen capture),
' which are not served here: a plain recorder that keeps the settings it is given and raises its
' events (Record raises OnStartRecord; Stop raises OnStopRecord and OnDoneRecord). It is a
' stand-in for the encoder: nothing is captured or written, and it offers no video codecs.

Namespace CSScreenAudioRecorder

    Public Enum Mode
        Speakers = 2
        MicrophoneAndSpeakers = 3
    End Enum

    Public Enum Samplerate
        Hz44100 = 44100
    End Enum

    Public Enum Bits
        Bits16 = 16
    End Enum

    Public Enum Channels
        Stereo = 2
    End Enum

    Public Enum Format
        MP3
    End Enum

    Public Enum Bitrate
        Kbps192 = 192
    End Enum

End Namespace

Namespace CSScreenRecorder

    Public Class ScreenRecorder
        Implements IDisposable

        Private ReadOnly _name As String
        Private ReadOnly _key As String
        Private _recording As Boolean

        Public Class Codecs
            Public Property CodecName As String
        End Class

        Public Event OnStartRecord(sender As ScreenRecorder)
        Public Event OnPauseRecord(sender As ScreenRecorder)
        Public Event OnUnPauseRecord(sender As ScreenRecorder)
        Public Event OnProgress(sender As ScreenRecorder, progress As Integer)
        Public Event OnDoneRecord(sender As ScreenRecorder)
        Public Event OnStopRecord(sender As ScreenRecorder)
        Public Event OnPreview(sender As ScreenRecorder, preview As Bitmap)
        Public Event OnError(sender As ScreenRecorder, ErrorMessage As String, ErrorNumber As Integer)

        ''' <summary>The two texts are kept and otherwise unused.</summary>
        Public Sub New(name As String, key As String)
            _name = name
            _key = key
        End Sub

        Public Property FileName As String
        Public Property VideoFPS As Integer
        Public Property VideoEncoderQuality As Integer
        Public Property VideoCodecIndex As Integer
        Public Property AudioRecorder As Boolean
        Public Property AudioDeviceIndex As Integer
        Public Property AudioMode As CSScreenAudioRecorder.Mode
        Public Property AudioSamplerate As CSScreenAudioRecorder.Samplerate
        Public Property AudioBits As CSScreenAudioRecorder.Bits
        Public Property AudioChannels As CSScreenAudioRecorder.Channels
        Public Property AudioFormat As CSScreenAudioRecorder.Format
        Public Property AudioBitrate As CSScreenAudioRecorder.Bitrate
        Public Property TrackMouse As Boolean
        Public Property Rotate As Integer
        Public Property WatermarkFont As Font
        Public Property WatermarkFontColor As Brush
        Public Property WatermarkText As String
        Public Property RecordScreenLeft As Integer
        Public Property RecordScreenTop As Integer
        Public Property RecordScreenWidth As Integer
        Public Property RecordScreenHeight As Integer

        ''' <summary>The video codecs that can be used: none, as nothing is encoded.</summary>
        Public Function GetCodecs() As List(Of Codecs)
            Return New List(Of Codecs)()
        End Function

        Public Sub Record()
            If _recording Then Return
            _recording = True
            RaiseEvent OnStartRecord(Me)
        End Sub

        Public Sub [Stop]()
            If Not _recording Then Return
            _recording = False
            RaiseEvent OnStopRecord(Me)
            RaiseEvent OnDoneRecord(Me)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            [Stop]()
        End Sub
    End Class

End Namespace
