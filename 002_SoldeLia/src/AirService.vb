''' <summary>
''' Requests the program makes of a phone on the user's behalf.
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

End Class
