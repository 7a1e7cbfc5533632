' Plays short notification sounds from embedded audio. The static constructor copies four resource
' byte arrays into shared memory streams once. PlayStartTransfile (through PlayFileBlock),
' PlayEndTransfile, PlayMessage and PlayCall each queue a thread-pool item. That item, under
' _PlayLock, rewinds its stream, hands it to the one shared SoundPlayer and starts it. A newer
' sound therefore replaces the one playing, and StopPlayCall silences any of them. PlayFile and
' StopPlayFile use separate players, found by file name in _pend or built from a resource named
' after the file.
Imports System.IO
Imports System.Threading

Public Class AirAudioPlayer
    ''' <summary>
    ''' One player is shared by the four fixed sounds, so assigning a new Stream and calling Play
    ''' cuts off the previous sound.
    ''' </summary>
    Shared _MediaPlayer As Media.SoundPlayer = New Media.SoundPlayer()
    Private _mintCount As Integer               '计数器
    Private _mintGroupTimes As Integer          '需要反复播放几次
    Private _Audio As Microsoft.VisualBasic.Devices.Audio
    Private Shared _InnerFileExists As Boolean = False
    Private Shared _StartTransfile As MemoryStream = New MemoryStream()
    Private Shared _EndTransfile As MemoryStream = New MemoryStream()
    Private Shared _Message As MemoryStream = New MemoryStream()
    Private Shared _Call As MemoryStream = New MemoryStream()
    ''' <summary>
    ''' Players are keyed by the exact string passed to PlayFile and StopPlayFile, so the same file
    ''' written with another path or letter case is a different key.
    ''' </summary>
    Private Shared _pend As New Dictionary(Of String, Media.SoundPlayer)
    Private Shared ReadOnly _PlayLock As New Object()
    Shared Sub New()
        _MediaPlayer = New Media.SoundPlayer
        ' Write leaves each stream's position at its end, which is why every play method seeks
        ' back to 0 before handing the stream to the player.
        _StartTransfile.Write(My.Resources.audio_transfer_start, 0, My.Resources.audio_transfer_start.Length)
        _EndTransfile.Write(My.Resources.audio_transfer_end, 0, My.Resources.audio_transfer_end.Length)
        _Message.Write(My.Resources.audio_message, 0, My.Resources.audio_message.Length)
        _Call.Write(My.Resources.audio_incoming_call, 0, My.Resources.audio_incoming_call.Length)

    End Sub
    Shared Sub PlayStartTransfile()

        ThreadPool.QueueUserWorkItem(AddressOf PlayFileBlock, Path.Combine(quameVik.CoreFoundation.Folder.ApplicationDataFolder, "start.wav"))
    End Sub
    Shared Sub PlayFile(ByVal strFileName As String)

        If _pend.ContainsKey(strFileName) Then


            ThreadPool.QueueUserWorkItem(Sub(state)
                                             _pend(strFileName).Play()
                                         End Sub)
        Else
            ' The file must exist on disk even though the sound itself comes from resources; a
            ' missing file returns silently.
            If Not File.Exists(strFileName) Then
                Exit Sub
            End If
            ' The resource is looked up by the bare file name: "C:\sounds\audio_message.wav" gives
            ' the key "audio_message". A Byte() resource is wrapped in a MemoryStream; any other
            ' object goes through TryCast to Stream, which yields Nothing if it is not a stream.
            Dim _res As Object = My.Resources.ResourceManager.GetObject(Path.GetFileNameWithoutExtension(strFileName))
            Dim _p As New Media.SoundPlayer(If(TypeOf _res Is Byte(), New MemoryStream(DirectCast(_res, Byte())), TryCast(_res, IO.Stream)))
            ThreadPool.QueueUserWorkItem(Sub(state)
                                             _p.Play()
                                         End Sub)
        End If
    End Sub
    Shared Sub PlayFileBlock(ByVal strFileName As String)
        ThreadPool.QueueUserWorkItem(Sub(state)
                                         ' The lock stops two worker threads from swapping the
                                         ' shared player's Stream between another thread's Seek
                                         ' and Play; Play returns at once because SoundPlayer
                                         ' plays asynchronously.
                                         SyncLock _PlayLock
                                             _StartTransfile.Seek(0, SeekOrigin.Begin)
                                             _MediaPlayer.Stream = _StartTransfile
                                             _MediaPlayer.Play()
                                         End SyncLock
                                     End Sub)
    End Sub
    Shared Sub PlayEndTransfile()
        ThreadPool.QueueUserWorkItem(Sub(state)
                                         SyncLock _PlayLock
                                             _EndTransfile.Seek(0, SeekOrigin.Begin)
                                             _MediaPlayer.Stream = _EndTransfile
                                             _MediaPlayer.Play()
                                         End SyncLock
                                     End Sub)

    End Sub
    Shared Sub PlayMessage()
        ThreadPool.QueueUserWorkItem(Sub(state)
                                         SyncLock _PlayLock
                                             _Message.Seek(0, SeekOrigin.Begin)
                                             _MediaPlayer.Stream = _Message
                                             _MediaPlayer.Play()
                                         End SyncLock
                                     End Sub)
    End Sub
    Shared Sub PlayCall()
        ThreadPool.QueueUserWorkItem(Sub(state)
                                         SyncLock _PlayLock
                                             _Call.Seek(0, SeekOrigin.Begin)
                                             _MediaPlayer.Stream = _Call
                                             _MediaPlayer.Play()
                                         End SyncLock
                                     End Sub)
    End Sub
    Shared Sub StopPlayCall()
        ' Stops whatever the shared player is playing, which may be a transfer or message sound
        ' rather than the call.
        _MediaPlayer.Stop()
    End Sub

    Shared Sub StopPlayFile(ByVal strFileName As String)
        If _pend.ContainsKey(strFileName) Then


            ThreadPool.QueueUserWorkItem(Sub(state)
                                             ' Stops only the cached player for this exact name; a
                                             ' name not in _pend does nothing.
                                             _pend(strFileName).Stop()
                                         End Sub)
        End If
    End Sub

End Class
