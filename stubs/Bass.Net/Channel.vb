' Part of the stand-in for Bass.Net/BASS: one stream, with its open decoder and the clock that
' stands in for the output device.
Imports System.Diagnostics
Imports NAudio.Wave
Imports NLayer
Imports NVorbis

''' <summary>
''' Holds one open file decoder and a stopwatch that Frame reads as the playing position: heldFrame
''' plus elapsed seconds times Rate. A 44100 Hz stream playing for 2 s from frame 1000 is therefore
''' at frame 89200, and it stops by itself at Frames. Unlike BASS, nothing is sent to an output
''' device, and Read decodes at any frame apart from playback.
''' </summary>
Friend Class Channel
    Implements IDisposable

    Public ReadOnly Channels As Integer
    Public ReadOnly Rate As Integer
    Public ReadOnly Frames As Long
    Private ReadOnly mpeg As MpegFile
    Private ReadOnly vorbis As VorbisReader
    Private ReadOnly wave As WaveStream
    Private ReadOnly samples As ISampleProvider
    Private heldFrame As Long
    Private clock As Stopwatch

    Public Sub New(ByVal file As String)
        Dim extension As String = IO.Path.GetExtension(file).ToLowerInvariant()
        Select Case extension
            Case ".mp3", ".mp2", ".mp1"
                mpeg = New MpegFile(file)
                Channels = mpeg.Channels
                Rate = mpeg.SampleRate
                Frames = mpeg.Length \ (4 * Channels)
            Case ".ogg"
                vorbis = New VorbisReader(file)
                Channels = vorbis.Channels
                Rate = vorbis.SampleRate
                Frames = vorbis.TotalSamples
            Case ".wav", ".aiff", ".aif"
                If extension = ".wav" Then
                    wave = New WaveFileReader(file)
                Else
                    wave = New AiffFileReader(file)
                End If
                samples = wave.ToSampleProvider()
                Channels = wave.WaveFormat.Channels
                Rate = wave.WaveFormat.SampleRate
                Frames = wave.Length \ wave.BlockAlign
            Case Else
                Throw New NotSupportedException(file)
        End Select
        If Frames <= 0 Then
            Dispose()
            Throw New IO.InvalidDataException(file)
        End If
    End Sub

    ''' <summary>The frame the device has reached. A playing channel stops at its end.</summary>
    Public Property Frame() As Long
        Get
            If clock Is Nothing Then Return heldFrame
            Dim f As Long = heldFrame + CLng(clock.Elapsed.TotalSeconds * Rate)
            If f < Frames Then Return f
            heldFrame = Frames
            clock = Nothing
            Return Frames
        End Get
        Set(ByVal value As Long)
            heldFrame = Math.Min(value, Frames)
            If clock IsNot Nothing Then clock = Stopwatch.StartNew()
        End Set
    End Property

    Public Sub Run()
        If clock Is Nothing Then clock = Stopwatch.StartNew()
    End Sub

    Public Sub Hold()
        heldFrame = Frame
        clock = Nothing
    End Sub

    ''' <summary>Decodes interleaved samples from frame on into buffer; returns how many were read.</summary>
    Public Function Read(ByVal fromFrame As Long, ByVal buffer() As Single) As Integer
        If mpeg IsNot Nothing Then
            ' After a seek NLayer needs a few MPEG frames (1152 samples each) to refill its bit
            ' reservoir, so decoding starts four frames early.
            Dim early As Long = Math.Min(fromFrame, 4 * 1152)
            mpeg.Position = (fromFrame - early) * 4 * Channels
            If early > 0 Then
                Dim preroll(CInt(early) * Channels - 1) As Single
                mpeg.ReadSamples(preroll, 0, preroll.Length)
            End If
            Return mpeg.ReadSamples(buffer, 0, buffer.Length)
        ElseIf vorbis IsNot Nothing Then
            vorbis.SamplePosition = fromFrame
            Return vorbis.ReadSamples(buffer, 0, buffer.Length)
        End If
        wave.Position = fromFrame * wave.BlockAlign
        Return samples.Read(buffer, 0, buffer.Length)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If mpeg IsNot Nothing Then mpeg.Dispose()
        If vorbis IsNot Nothing Then vorbis.Dispose()
        If wave IsNot Nothing Then wave.Dispose()
    End Sub
End Class
