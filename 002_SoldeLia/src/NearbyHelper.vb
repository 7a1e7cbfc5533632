''' <summary>
''' The program's one AirNearbyDevices, shared by the nearby views.
''' </summary>
Public NotInheritable Class NearbyHelper

    Private Shared ReadOnly mNearby As New AirNearbyDevices()

    ''' <summary>
    ''' Raised when a device is found or answers again.
    ''' </summary>
    Public Shared Event OnNearbyItemsAdded As EventHandler

    Shared Sub New()
        AddHandler mNearby.OnNearbyDevicesChanged, AddressOf OnChanged
    End Sub

    Private Sub New()
    End Sub

    Private Shared Sub OnChanged(sender As Object, e As AirNearbyDevicesChangedEventArgs)
        If Not e.Removed Then RaiseEvent OnNearbyItemsAdded(sender, e)
    End Sub

    Public Shared ReadOnly Property Nearby As AirNearbyDevices
        Get
            Return mNearby
        End Get
    End Property

    Public Shared ReadOnly Property Devices As List(Of NearbyDevice)
        Get
            Return mNearby.Devices
        End Get
    End Property

    ''' <summary>
    ''' Whether discovery may use the network: starts it if needed, False when the port is refused.
    ''' </summary>
    Public Shared ReadOnly Property HadPermission As Boolean
        Get
            Return mNearby.IsRunning OrElse mNearby.Start()
        End Get
    End Property

    ''' <summary>
    ''' Scans the local network again.
    ''' </summary>
    Public Shared Sub RescanNatGateway()
        If mNearby.IsRunning Then
            mNearby.Refresh()
        Else
            mNearby.Start()
        End If
    End Sub

End Class
