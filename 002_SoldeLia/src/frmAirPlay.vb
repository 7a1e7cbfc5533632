''' <summary>
''' Keeps the mirroring windows of iOS devices that are being listened to; a window leaves the
''' list when it closes.
''' </summary>
Public NotInheritable Class frmAirPlay

    Private Shared ReadOnly mListening As New List(Of frmVNC)()

    Private Sub New()
    End Sub

    Public Shared Sub AddIOSListeningVNC(ByVal vnc As frmVNC)
        If vnc Is Nothing Then Return
        SyncLock mListening
            If mListening.Contains(vnc) Then Return
            mListening.Add(vnc)
        End SyncLock
        AddHandler vnc.FormClosed, AddressOf OnVNCClosed
    End Sub

    Private Shared Sub OnVNCClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        Dim vnc As frmVNC = TryCast(sender, frmVNC)
        If vnc Is Nothing Then Return
        RemoveHandler vnc.FormClosed, AddressOf OnVNCClosed
        SyncLock mListening
            mListening.Remove(vnc)
        End SyncLock
    End Sub

End Class
