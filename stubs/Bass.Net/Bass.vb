' Stand-in for the BASS audio library and its .NET wrapper Bass.Net (Un4seen), which no registry
' serves. There is no sound card here: the output device is a clock that moves each playing
' channel on in real time at the stream's own rate. Files are decoded by NLayer, NVorbis and
' NAudio.Core. Only the members that TheMediaMan calls are here.
Imports System.Collections.Generic

''' <summary>The flags of BASS_Init; the stand-in has one device and reads none of them.</summary>
Public Enum BASSInit
    BASS_DEVICE_DEFAULT = 0
End Enum

''' <summary>The flags of BASS_StreamCreateFile; a stream is always decoded to 16-bit PCM.</summary>
Public Enum BASSFlag
    BASS_DEFAULT = 0
End Enum

''' <summary>A sample's settings. TheMediaMan only creates one.</summary>
Public Class BASS_SAMPLE
End Class

''' <summary>The wrapper's licence registration. The stand-in accepts no key and registers nothing.</summary>
Public NotInheritable Class BassNet
    Public Shared Sub Registration(ByVal email As String, ByVal registrationKey As String)
    End Sub
End Class

Public NotInheritable Class Bass
    Private Shared deviceOpen As Boolean
    Private Shared ReadOnly streams As New Dictionary(Of Integer, Channel)
    Private Shared lastHandle As Integer

    ''' <summary>Opens the output device; False when it is open already.</summary>
    Public Shared Function BASS_Init(ByVal device As Integer, ByVal freq As Integer, ByVal flags As BASSInit, ByVal win As IntPtr, ByVal clsid As Guid) As Boolean
        If deviceOpen Then Return False
        deviceOpen = True
        Return True
    End Function

    ''' <summary>Closes the device and every stream on it.</summary>
    Public Shared Function BASS_Free() As Boolean
        For Each c As Channel In streams.Values
            c.Dispose()
        Next
        streams.Clear()
        Dim wasOpen As Boolean = deviceOpen
        deviceOpen = False
        Return wasOpen
    End Function

    ''' <summary>The output volume, 0 to 1; the clock that stands in for the device has no sound to
    ''' scale.</summary>
    Public Shared Function BASS_SetVolume(ByVal value As Single) As Boolean
        Return value >= 0 AndAlso value <= 1
    End Function

    ''' <summary>A new non-zero handle, or 0 when the device is closed, the file is missing or no
    ''' decoder reads it.</summary>
    Public Shared Function BASS_StreamCreateFile(ByVal file As String, ByVal offset As Long, ByVal length As Long, ByVal flags As BASSFlag) As Integer
        If Not deviceOpen Then Return 0
        Try
            Dim c As New Channel(file)
            lastHandle += 1
            streams(lastHandle) = c
            Return lastHandle
        Catch
            Return 0
        End Try
    End Function

    Friend Shared Function GetChannel(ByVal handle As Integer) As Channel
        Dim c As Channel = Nothing
        streams.TryGetValue(handle, c)
        Return c
    End Function

    ''' <summary>Closes a stream and its file; False for an unknown handle.</summary>
    Public Shared Function BASS_StreamFree(ByVal handle As Integer) As Boolean
        Dim c As Channel = GetChannel(handle)
        If c Is Nothing Then Return False
        c.Dispose()
        Return streams.Remove(handle)
    End Function

    Public Shared Function BASS_ChannelPlay(ByVal handle As Integer, ByVal restart As Boolean) As Boolean
        Dim c As Channel = GetChannel(handle)
        If c Is Nothing Then Return False
        If restart Then c.Frame = 0
        c.Run()
        Return True
    End Function

    Public Shared Function BASS_ChannelPause(ByVal handle As Integer) As Boolean
        Dim c As Channel = GetChannel(handle)
        If c Is Nothing Then Return False
        c.Hold()
        Return True
    End Function

    Public Shared Function BASS_ChannelStop(ByVal handle As Integer) As Boolean
        Return BASS_ChannelPause(handle)
    End Function

    ''' <summary>Bytes of 16-bit PCM at the file's own rate and channels; -1 for an unknown handle.</summary>
    Public Shared Function BASS_ChannelGetLength(ByVal handle As Integer) As Long
        Dim c As Channel = GetChannel(handle)
        If c Is Nothing Then Return -1
        Return c.Frames * c.Channels * 2
    End Function

    Public Shared Function BASS_ChannelGetPosition(ByVal handle As Integer) As Long
        Dim c As Channel = GetChannel(handle)
        If c Is Nothing Then Return -1
        Return c.Frame * c.Channels * 2
    End Function

    Public Shared Function BASS_ChannelSetPosition(ByVal handle As Integer, ByVal pos As Long) As Boolean
        Dim c As Channel = GetChannel(handle)
        If c Is Nothing OrElse pos < 0 OrElse pos > BASS_ChannelGetLength(handle) Then Return False
        c.Frame = pos \ (c.Channels * 2)
        Return True
    End Function

    ''' <summary>A stream has no MOD music name.</summary>
    Public Shared Function BASS_ChannelGetMusicName(ByVal handle As Integer) As String
        Return Nothing
    End Function
End Class
