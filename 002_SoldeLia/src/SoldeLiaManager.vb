''' <summary>
''' The program's phones that are connected on USB and the windows that show them.
''' </summary>
Public Module SoldeLiaManager

    ''' <summary>The window listing the AirPlay devices while one is open; Nothing otherwise.</summary>
    Public Property frmAirPlayList As Object

    ''' <summary>How many phones are connected on USB.</summary>
    Public ReadOnly Property DeviceCount As Integer
        Get
            Return UsbDeviceControl.UsbDeviceManager.GetSharedInstance().GetConnectedDevices().Count
        End Get
    End Property

    Public ReadOnly Property HasDevice As Boolean
        Get
            Return DeviceCount > 0
        End Get
    End Property

    ''' <summary>Hides every open window that match picks.</summary>
    Public Sub HideAllView(match As Func(Of Form, Boolean))
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(match).ToList()
            f.Hide()
        Next
    End Sub

End Module
