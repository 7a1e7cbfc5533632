''' <summary>
''' A computer running this program that AirNearbyDevices found on the local network.
''' </summary>
Public Class NearbyDevice

    Public Property ID As String
    Public Property Name As String
    Public Property Address As String
    Public Property Selected As Boolean
    Public Property LastSeen As DateTime

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
