''' <summary>
''' Requests the program makes on the user's behalf, of a phone and of the account server.
''' </summary>
Public NotInheritable Class AirService

    Public Shared ReadOnly Property Instance As New AirService()

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Asks the phone (Android 5 and later) to let this program write to its external SD card: the
    ''' phone opens its own permission screen, where the user picks the card.
    ''' </summary>
    Public Sub RequestExtSDAuth(dev As AirDevice)
        If dev Is Nothing Then Return
        Dim json As New quameVik.CoreFoundation.JsonObject()
        json("cmd") = "request_ext_sd_auth"
        dev.SendSocketCommand(json)
    End Sub

    ''' <summary>Whether an account is signed in.</summary>
    Public ReadOnly Property IsUserLogin As Boolean
        Get
            Return AirSocket.Instance.User IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Has the account server send the signed-in account's verification mail again; False when
    ''' it could not.
    ''' </summary>
    Public Function ReSendVerifyEamil() As Boolean
        Return AirSocket.Instance.ReSendVerifyEmail()
    End Function

End Class
