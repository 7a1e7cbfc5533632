''' <summary>
''' Raised by AirNearbyDevices when a device is found or says goodbye.
''' </summary>
Public Class AirNearbyDevicesChangedEventArgs
    Inherits EventArgs

    Public Sub New(device As NearbyDevice, removed As Boolean)
        Me.Device = device
        Me.Removed = removed
    End Sub

    Public ReadOnly Property Device As NearbyDevice
    Public ReadOnly Property Removed As Boolean

End Class
