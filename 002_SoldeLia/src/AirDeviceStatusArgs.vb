''' <summary>
''' Tells that the link state of a device changed: the device and its new status.
''' </summary>
Public Class AirDeviceStatusArgs
    Inherits EventArgs

    Public Sub New(device As AirDevice, status As AirDeviceStatus)
        Me.Device = device
        Me.Status = status
    End Sub

    Public ReadOnly Property Device As AirDevice
    Public ReadOnly Property Status As AirDeviceStatus
End Class
