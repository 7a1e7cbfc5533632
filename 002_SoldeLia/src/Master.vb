''' <summary>
''' The signed-in session of the program: the account socket and the user it signed in. The
''' sign-in window sets both; the windows that serve the user read them.
''' </summary>
Public NotInheritable Class Master

    Private Sub New()
    End Sub

    Private Shared mSocket As AirSocket

    ''' <summary>The account socket; files its phones send open the receive window (frmFileReceive.Watch).</summary>
    Public Shared Property Socket As AirSocket
        Get
            Return mSocket
        End Get
        Set(value As AirSocket)
            mSocket = value
            If value IsNot Nothing Then frmFileReceive.Watch(value)
        End Set
    End Property

    Public Shared Property User As AirUser

End Class
