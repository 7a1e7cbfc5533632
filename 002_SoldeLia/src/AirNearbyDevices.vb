Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Finds the other computers on the local network that run this program. Each one sends a HELLO
''' datagram to the nearby address (INI key NearbyAddress: the network's broadcast address, by
''' default this machine, 127.0.0.1) on the nearby port (INI key NearbyPort, default 47631),
''' answers a HELLO with HERE, and sends BYE when it stops. Devices holds what was heard.
''' </summary>
Public Class AirNearbyDevices

    Private Const Magic As String = "NEARBY1"
    Private Const DefaultPort As Integer = 47631

    Private ReadOnly mLock As New Object()
    Private ReadOnly mDevices As New List(Of NearbyDevice)
    Private mClient As UdpClient

    Public Event OnNearbyDevicesChanged As EventHandler(Of AirNearbyDevicesChangedEventArgs)
    Public Event OnNearbyDevicesCleared As EventHandler
    Public Event OnNearbyDevicesRefreshed As EventHandler
    Public Event OnNearbyDevicesError As EventHandler(Of AirNearbyDevicesErrorEventArgs)

    Public Sub New()
        LocalID = Guid.NewGuid().ToString("N")
        LocalName = Environment.MachineName
        Dim intPort As Integer
        If Not Integer.TryParse(Config.GetValue("NearbyPort", ""), intPort) Then intPort = DefaultPort
        Port = intPort
        Dim addr As IPAddress = Nothing
        If Not IPAddress.TryParse(Config.GetValue("NearbyAddress", ""), addr) Then addr = IPAddress.Loopback
        Address = addr
    End Sub

    Public ReadOnly Property LocalID As String
    Public Property LocalName As String
    Public ReadOnly Property Port As Integer
    Public ReadOnly Property Address As IPAddress

    Public ReadOnly Property IsRunning As Boolean
        Get
            Return mClient IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' A copy, since the receive thread changes the list.
    ''' </summary>
    Public ReadOnly Property Devices As List(Of NearbyDevice)
        Get
            SyncLock mLock
                Return New List(Of NearbyDevice)(mDevices)
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' Binds the nearby port and says HELLO. False when the port can't be had (another program,
    ''' or the firewall); OnNearbyDevicesError is raised then.
    ''' </summary>
    Public Function Start() As Boolean
        Dim client As UdpClient = Nothing
        SyncLock mLock
            If mClient Is Nothing Then
                Try
                    client = New UdpClient()
                    client.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
                    client.Client.Bind(New IPEndPoint(IPAddress.Any, Port))
                    client.EnableBroadcast = True
                    mClient = client
                Catch ex As SocketException
                    If client IsNot Nothing Then client.Close()
                    client = Nothing
                End Try
                If client Is Nothing Then
                    RaiseEvent OnNearbyDevicesError(Me, New AirNearbyDevicesErrorEventArgs())
                    Return False
                End If
                client.BeginReceive(AddressOf OnReceive, client)
            End If
        End SyncLock
        Refresh()
        Return True
    End Function

    ''' <summary>
    ''' Asks the network again; the answers come in through OnNearbyDevicesChanged.
    ''' </summary>
    Public Sub Refresh()
        If Send("HELLO", New IPEndPoint(Address, Port)) Then
            RaiseEvent OnNearbyDevicesRefreshed(Me, EventArgs.Empty)
        End If
    End Sub

    Public Sub [Stop]()
        If mClient Is Nothing Then Return
        Send("BYE", New IPEndPoint(Address, Port))
        SyncLock mLock
            If mClient IsNot Nothing Then mClient.Close()
            mClient = Nothing
            mDevices.Clear()
        End SyncLock
        RaiseEvent OnNearbyDevicesCleared(Me, EventArgs.Empty)
    End Sub

    Private Function Send(kind As String, target As IPEndPoint) As Boolean
        Dim client = mClient
        If client Is Nothing Then Return False
        Dim data = Encoding.UTF8.GetBytes(String.Join(vbTab, Magic, kind, LocalID, If(LocalName, "").Replace(vbTab, " ")))
        Try
            client.Send(data, data.Length, target)
            Return True
        Catch ex As ObjectDisposedException
            Return False
        Catch ex As SocketException
            RaiseEvent OnNearbyDevicesError(Me, New AirNearbyDevicesErrorEventArgs())
            Return False
        End Try
    End Function

    Private Sub OnReceive(ar As IAsyncResult)
        Dim client = CType(ar.AsyncState, UdpClient)
        Dim remote As New IPEndPoint(IPAddress.Any, 0)
        Dim data As Byte()
        Try
            data = client.EndReceive(ar, remote)
        Catch ex As ObjectDisposedException
            Return
        Catch ex As SocketException
            data = Nothing
        End Try

        If data IsNot Nothing Then Handle(Encoding.UTF8.GetString(data).Split(CChar(vbTab)), remote)

        Try
            If client Is mClient Then client.BeginReceive(AddressOf OnReceive, client)
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Sub Handle(parts As String(), remote As IPEndPoint)
        If parts.Length < 4 OrElse parts(0) <> Magic OrElse parts(2) = LocalID Then Return

        Dim device As NearbyDevice
        Dim removed As Boolean = False
        SyncLock mLock
            device = mDevices.Find(Function(o) o.ID = parts(2))
            Select Case parts(1)
                Case "HELLO", "HERE"
                    If device Is Nothing Then
                        device = New NearbyDevice With {.ID = parts(2)}
                        mDevices.Add(device)
                    End If
                    device.Name = parts(3)
                    device.Address = remote.Address.ToString()
                    device.LastSeen = DateTime.Now
                Case "BYE"
                    If device Is Nothing Then Return
                    mDevices.Remove(device)
                    removed = True
                Case Else
                    Return
            End Select
        End SyncLock

        If parts(1) = "HELLO" Then Send("HERE", New IPEndPoint(remote.Address, Port))
        RaiseEvent OnNearbyDevicesChanged(Me, New AirNearbyDevicesChangedEventArgs(device, removed))
    End Sub

End Class
