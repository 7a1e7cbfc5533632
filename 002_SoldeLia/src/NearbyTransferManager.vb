''' <summary>
''' Starts and stops nearby discovery for the transfer list, and hides the no-device guide when
''' the list takes its place.
''' </summary>
Public NotInheritable Class NearbyTransferManager

    Public Shared ReadOnly Property Instance As New NearbyTransferManager()

    Private Sub New()
    End Sub

    Public Sub StartDiscovery()
        NearbyHelper.Nearby.Start()
    End Sub

    Public Sub StopDiscovery()
        NearbyHelper.Nearby.Stop()
    End Sub

    Public Sub HideGuide()
        NearbyDeviceManager.Instance.HideGuide()
    End Sub

End Class
