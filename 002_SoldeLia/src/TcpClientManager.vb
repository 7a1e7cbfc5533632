''' <summary>
''' Tells the program's connections to the phones (over the ports adb forwards) that they must
''' connect again, after a phone came up on USB: whoever holds such a connection listens to
''' Reconnected.
''' </summary>
Public Class TcpClientManager

    Private Shared ReadOnly mManager As New TcpClientManager()

    Public Shared ReadOnly Property Manager As TcpClientManager
        Get
            Return mManager
        End Get
    End Property

    Public Event Reconnected As EventHandler

    Public Sub TcpClientReconnected()
        RaiseEvent Reconnected(Me, EventArgs.Empty)
    End Sub

End Class
