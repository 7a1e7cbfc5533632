''' <summary>
''' The device the user works with now: the one selected in the main window's device panel.
''' </summary>
Public Class DeviceTracker

    Public ReadOnly Property Device As AirDevice
        Get
            Dim panel As AirDeviceControl = frmMain.DeviceControl
            Return If(panel Is Nothing, Nothing, panel.GetSelectedDevice())
        End Get
    End Property

End Class
