''' <summary>
''' A computer running this program that AirNearbyDevices found on the local network: its
''' DeviceID, Name, and the Address and Port it speaks from.
''' </summary>
Public Class NearbyDevice
    Inherits AirDevice

    Public Property Selected As Boolean
    Public Property LastSeen As DateTime

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
