Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Finds the other computers on the local network that run this program, and offers them files.
''' Each copy listens on the nearby port (INI key NearbyPort, default 47631), shared by all copies
''' of a machine, and speaks from a port of its own. It sends HELLO to the nearby address (INI key
''' NearbyAddress: the network's broadcast address; by default 127.255.255.255, which reaches every
''' copy on this machine), answers a HELLO with HERE to the asker's own port, and sends BYE when it
''' stops. OFFER names files that the receiver fetches over HTTP from the sender. Devices holds
''' what was heard; every few seconds the copy asks again, and a device that did not answer the
''' last asking leaves the list.
''' </summary>
Public Class AirNearbyDevices

    Private Const Magic As String = "NEARBY1"
    Private Const DefaultPort As Integer = 47631
    Private Const AskEverySeconds As Integer = 5

    Private ReadOnly mLock As New Object()
    Private ReadOnly mDevices As New List(Of NearbyDevice)
    Private mClient As UdpClient
    Private mOwn As UdpClient
    Private ReadOnly mOffered As New Dictionary(Of String, String)
    Private mServer As HttpListener
    Private mServerPort As Integer
    Private mAskTimer As Threading.Timer
    Private mAsked As DateTime = DateTime.MaxValue

    Public Event OnNearbyDevicesChanged As EventHandler(Of AirNearbyDevicesChangedEventArgs)
    Public Event OnNearbyDevicesCleared As EventHandler
    Public Event OnNearbyDevicesRefreshed As EventHandler
    Public Event OnNearbyDevicesError As EventHandler(Of AirNearbyDevicesErrorEventArgs)
    ''' <summary>
    ''' Raised for each file a nearby device offers: Device, Name, TotalSize, and CloudURL to fetch it.
    ''' </summary>
    Public Event OnNearbyFileOffered As EventHandler(Of AirFileArgs)

    Public Sub New()
        LocalID = Guid.NewGuid().ToString("N")
        LocalName = AirSetting.DeviceName
        Dim intPort As Integer
        If Not Integer.TryParse(Config.GetValue("NearbyPort", ""), intPort) Then intPort = DefaultPort
        Port = intPort
        Dim addr As IPAddress = Nothing
        If Not IPAddress.TryParse(Config.GetValue("NearbyAddress", ""), addr) Then addr = New IPAddress(New Byte() {127, 255, 255, 255})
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
    ''' Binds the nearby port and this copy's own port, and says HELLO. False when a port can't be
    ''' had (another program, or the firewall); OnNearbyDevicesError is raised then.
    ''' </summary>
    Public Function Start() As Boolean
        SyncLock mLock
            If mClient Is Nothing Then
                Dim client As UdpClient = Nothing
                Dim own As UdpClient = Nothing
                Try
                    client = New UdpClient()
                    client.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
                    client.Client.Bind(New IPEndPoint(IPAddress.Any, Port))
                    own = New UdpClient(New IPEndPoint(IPAddress.Any, 0))
                    own.EnableBroadcast = True
                Catch ex As SocketException
                    If client IsNot Nothing Then client.Close()
                    If own IsNot Nothing Then own.Close()
                    RaiseEvent OnNearbyDevicesError(Me, New AirNearbyDevicesErrorEventArgs())
                    Return False
                End Try
                mClient = client
                mOwn = own
                client.BeginReceive(AddressOf OnReceive, client)
                own.BeginReceive(AddressOf OnReceive, own)
                mAskTimer = New Threading.Timer(AddressOf AskAgain, Nothing, AskEverySeconds * 1000, AskEverySeconds * 1000)
            End If
        End SyncLock
        Refresh()
        Return True
    End Function

    ''' <summary>
    ''' Starts the list afresh and asks the network again; the answers come in through
    ''' OnNearbyDevicesChanged.
    ''' </summary>
    Public Sub Refresh()
        Forget(Devices)
        If Ask() Then
            RaiseEvent OnNearbyDevicesRefreshed(Me, EventArgs.Empty)
        End If
    End Sub

    Private Function Ask() As Boolean
        mAsked = DateTime.Now
        Return Send(New IPEndPoint(Address, Port), "HELLO")
    End Function

    ''' <summary>
    ''' The timer's round: the devices not heard since the last asking leave, the others are asked again.
    ''' </summary>
    Private Sub AskAgain(state As Object)
        Dim asked = mAsked
        Forget(Devices.FindAll(Function(o) o.LastSeen < asked))
        Ask()
    End Sub

    Private Sub Forget(gone As List(Of NearbyDevice))
        For Each device In gone
            SyncLock mLock
                If Not mDevices.Remove(device) Then Continue For
            End SyncLock
            RaiseEvent OnNearbyDevicesChanged(Me, New AirNearbyDevicesChangedEventArgs(device, True))
        Next
    End Sub

    ''' <summary>
    ''' Says BYE and closes the ports in one step under the lock that Send takes, so nothing goes out after the BYE.
    ''' </summary>
    Public Sub [Stop]()
        SyncLock mLock
            If mClient Is Nothing Then Return
            Send(New IPEndPoint(Address, Port), "BYE")
            If mAskTimer IsNot Nothing Then mAskTimer.Dispose()
            mAskTimer = Nothing
            If mClient IsNot Nothing Then mClient.Close()
            If mOwn IsNot Nothing Then mOwn.Close()
            mClient = Nothing
            mOwn = Nothing
            mDevices.Clear()
        End SyncLock
        RaiseEvent OnNearbyDevicesCleared(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Offers the files to the device: each is served over HTTP from this copy until it ends, and
    ''' the device is told its name, size and address. Folders and missing files are left out.
    ''' </summary>
    Public Function SendFiles(device As NearbyDevice, strFiles As IEnumerable(Of String)) As Boolean
        Dim fields As New List(Of String)
        For Each strFile In strFiles
            If Not IO.File.Exists(strFile) Then Continue For
            Dim token = Guid.NewGuid().ToString("N")
            SyncLock mOffered
                mOffered(token) = strFile
            End SyncLock
            fields.AddRange({token, IO.Path.GetFileName(strFile), New IO.FileInfo(strFile).Length.ToString()})
        Next
        If fields.Count = 0 OrElse Not StartServer() Then Return False
        fields.Insert(0, mServerPort.ToString())
        Return Send(New IPEndPoint(IPAddress.Parse(device.Address), device.Port), "OFFER", fields.ToArray())
    End Function

    Private Function StartServer() As Boolean
        SyncLock mOffered
            If mServer IsNot Nothing Then Return True
            Try
                Dim probe As New TcpListener(IPAddress.Any, 0)
                probe.Start()
                mServerPort = CType(probe.LocalEndpoint, IPEndPoint).Port
                probe.Stop()
                mServer = New HttpListener()
                mServer.Prefixes.Add("http://*:" & mServerPort & "/")
                mServer.Start()
            Catch ex As Exception
                mServer = Nothing
                RaiseEvent OnNearbyDevicesError(Me, New AirNearbyDevicesErrorEventArgs())
                Return False
            End Try
            mServer.BeginGetContext(AddressOf OnRequest, mServer)
        End SyncLock
        Return True
    End Function

    ''' <summary>
    ''' Serves GET /token with the file offered under that token.
    ''' </summary>
    Private Sub OnRequest(ar As IAsyncResult)
        Dim server = CType(ar.AsyncState, HttpListener)
        Dim context As HttpListenerContext
        Try
            context = server.EndGetContext(ar)
            server.BeginGetContext(AddressOf OnRequest, server)
        Catch ex As Exception
            Return
        End Try
        Dim strFile As String = Nothing
        SyncLock mOffered
            mOffered.TryGetValue(context.Request.Url.AbsolutePath.Trim("/"c), strFile)
        End SyncLock
        Try
            If strFile Is Nothing OrElse Not IO.File.Exists(strFile) Then
                context.Response.StatusCode = 404
            Else
                Using fs = IO.File.OpenRead(strFile)
                    context.Response.ContentLength64 = fs.Length
                    fs.CopyTo(context.Response.OutputStream)
                End Using
            End If
            context.Response.Close()
        Catch ex As Exception
            context.Response.Abort()
        End Try
    End Sub

    Private Function Send(target As IPEndPoint, kind As String, ParamArray fields As String()) As Boolean
        Dim parts As New List(Of String) From {Magic, kind, LocalID, If(LocalName, "").Replace(vbTab, " ")}
        parts.AddRange(fields)
        Dim data = Encoding.UTF8.GetBytes(String.Join(vbTab, parts))
        Try
            SyncLock mLock
                If mOwn Is Nothing Then Return False
                mOwn.Send(data, data.Length, target)
            End SyncLock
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

        ' A listener's fault must not end discovery: the next datagram is awaited whatever happens.
        Try
            If data IsNot Nothing Then Handle(Encoding.UTF8.GetString(data).Split(CChar(vbTab)), remote)
        Finally
            Try
                If client Is mClient OrElse client Is mOwn Then client.BeginReceive(AddressOf OnReceive, client)
            Catch ex As ObjectDisposedException
            End Try
        End Try
    End Sub

    Private Sub Handle(parts As String(), remote As IPEndPoint)
        If parts.Length < 4 OrElse parts(0) <> Magic OrElse parts(2) = LocalID Then Return

        Dim device As NearbyDevice
        Dim removed As Boolean = False
        SyncLock mLock
            device = mDevices.Find(Function(o) o.DeviceID = parts(2))
            Select Case parts(1)
                Case "HELLO", "HERE", "OFFER"
                    If device Is Nothing Then
                        device = New NearbyDevice With {.DeviceID = parts(2)}
                        mDevices.Add(device)
                    End If
                    device.Name = parts(3)
                    device.Address = remote.Address.ToString()
                    device.Port = remote.Port
                    device.LastSeen = DateTime.Now
                Case "BYE"
                    If device Is Nothing Then Return
                    mDevices.Remove(device)
                    removed = True
                Case Else
                    Return
            End Select
        End SyncLock

        If parts(1) = "HELLO" Then Send(remote, "HERE")
        RaiseEvent OnNearbyDevicesChanged(Me, New AirNearbyDevicesChangedEventArgs(device, removed))

        If parts(1) = "OFFER" AndAlso parts.Length >= 8 Then
            For i = 5 To parts.Length - 3 Step 3
                Dim size As Long
                Long.TryParse(parts(i + 2), size)
                RaiseEvent OnNearbyFileOffered(Me, New AirFileArgs(device) With {
                    .ID = parts(i), .Name = parts(i + 1), .TotalSize = size, .IsLAN = True,
                    .CloudURL = String.Format("http://{0}:{1}/{2}", device.Address, parts(4), parts(i))})
            Next
        End If
    End Sub

End Class
