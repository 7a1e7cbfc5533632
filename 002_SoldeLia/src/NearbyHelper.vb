''' <summary>
''' The program's one AirNearbyDevices, shared by the nearby views.
''' </summary>
Public NotInheritable Class NearbyHelper

    Private Shared ReadOnly mNearby As New AirNearbyDevices()

    ''' <summary>
    ''' Raised when a device is found or answers again.
    ''' </summary>
    Public Shared Event OnNearbyItemsAdded As EventHandler

    ''' <summary>
    ''' Raised when a file a nearby device offered has joined the transfer list's queue.
    ''' </summary>
    Public Shared Event OnNearbyFileAccepted As EventHandler(Of AirFileArgs)

    Shared Sub New()
        AddHandler mNearby.OnNearbyDevicesChanged, AddressOf OnChanged
        AddHandler mNearby.OnNearbyFileOffered, AddressOf OnFileOffered
    End Sub

    ''' <summary>
    ''' Accepts a file a nearby device offers: its download from the device joins the download
    ''' queue (shown by the nearby transfer list) and is written to the receive folder.
    ''' </summary>
    Private Shared Sub OnFileOffered(sender As Object, e As AirFileArgs)
        Dim info As New quameVik.CoreFoundation.MultiThreadDownloadItemInfo With {
            .ItemID = e.ID, .FileGuid = e.Device.DeviceID, .ItemName = e.Name, .Url = e.CloudURL,
            .DirectoryName = AirSetting.ReceiveFileFolder, .FileName = e.Name,
            .ResourceSize = e.TotalSize, .Sender = e.Device.Name}
        info.SelfDefineInfomation.EnumTaskSource = quameVik.CoreFoundation.TaskSource.AirDroid
        quameVik.CoreFoundation.MultiThreadDownload.Instance().NewTask(info)
        RaiseEvent OnNearbyFileAccepted(sender, e)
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
