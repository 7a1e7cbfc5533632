' A WinForms control that lists the account's devices in a grid, connects a device when its row is
' clicked, and sends files dropped on a row to that device, showing the transfer's progress in a
' drag-and-drop line. A caller constructs it, calls setAirSocket, then InitNew. InitNew wires the
' device list, the friends menu item and file transfer, and its first server refresh goes through
' mSocket. Rows carry their AirDevice in Tag, which is how selection, hit testing, badges and row
' updates find a device, and work arriving from other threads is marshalled back with BeginInvoke.
' An optional nearby part lists the computers NearbyHelper discovers and takes dropped files as
' well.
Imports System.Threading
Imports quameVik.Components
Imports quameVik.Core
Imports quameVik.Android
Imports quameVik.CoreFoundation
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32

''' <summary>
''' 手机设备选择列表
''' </summary>
''' <remarks></remarks>
Public Class AirDeviceControl
    Inherits System.Windows.Forms.UserControl

#Region "变量定义"

    ''' <summary>
    ''' Created once by InitNew; RefreshDeviceList shows it over the grid when the account has no
    ''' devices and the control is not mirroring.
    ''' </summary>
    Private pnlNoDevice As ucNoBindingDevice
    Private floatingEmptyGuide As frmFloatingEmptyGuide
    Private m_bIsShowEmptyGuide As Boolean
    Private ucNeighBerWindow_top As frmNeighborInfo
    ''' <summary>
    ''' Window for the discovery error notice, reused while open and recreated once disposed.
    ''' </summary>
    Private ucNeighBerWindow_bottom As frmNeighborInfo
    Private ucNeighBerWindow_Right As frmNeighborInfo
    ''' <summary>
    ''' One friends window per control, recreated by the menu item after it has been closed and
    ''' disposed.
    ''' </summary>
    Private ucFriendWindow As frmFriends
    Private deviceListLastHeight As Integer
    ''' <summary>
    ''' Stays Nothing until InitNearbyDevices first runs; once set, later calls return early, so the
    ''' nearby controls and event subscriptions are created only once.
    ''' </summary>
    Private currentNearbyDevices As AirNearbyDevices
    Private language As LanguageInterface
    Private DeviceViewName As tbRadioButton
    Private DeviceViewTile As tbRadioButton
    Private DeviceViewContact As tbRadioButton
    Private DeviceViewThumb As tbRadioButton

    ''' <summary>
    ''' Raised when a device is selected, and raised again once a connect window or the USB tool
    ''' reports success for it.
    ''' </summary>
    Public Event OnDeviceChange As EventHandler(Of AirEventArgs)

    ''' <summary>
    ''' Raised only for file drops while dragging files is allowed; the DragEventArgs are passed
    ''' through unchanged.
    ''' </summary>
    Public Event OnDeviceDragEnter As EventHandler(Of DragEventArgs)

    ''' <summary>
    ''' Raised for every accepted drop, even when no device is found under the mouse or selected.
    ''' </summary>
    Public Event OnDeviceDragDrop As EventHandler(Of DragEventArgs)


    Public Event OnDeviceDragLeave As EventHandler(Of EventArgs)


    Public Event OnCancelTransfer As EventHandler(Of EventArgs)

    Public Event GoToUnlockDevice As EventHandler
    Public Event OnQuitCurrentFrm As EventHandler

    ''' <summary>
    ''' Used by OnRefreshClick and BindUsbDevice; while it is Nothing, a refresh returns without
    ''' asking the server, so setAirSocket has to come before InitNew for the first refresh to run.
    ''' </summary>
    Private mSocket As AirSocket

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub setAirSocket(sck As AirSocket)
        mSocket = sck
    End Sub

    Private m_bIsDragEnter As Boolean

    Private Shared intCount As Long = 1

    ''' <summary>
    ''' 初始化NewMessageTimer,每秒替换一次
    ''' </summary>
    Private Shared eMyNewTimer As New Timers.Timer
    ''' <summary>
    ''' 是否已开始有新数字轮换
    ''' </summary>
    Private Shared m_bIsStartNewMResh As Boolean = False

    Private m_MsgType As AirMsgType
    Private m_bIsConnectingWhenTransferFile As Boolean = False
    Private isModifyName As Boolean
    Private FilesTopWindow As frmPushReconnectTitle
    ''' <summary>
    ''' Guards OnRefreshClick against overlapping refreshes: set on the UI thread and cleared on the
    ''' pool thread when the server call returns.
    ''' </summary>
    Private m_bIsRefreshing As Boolean = False
    ''' <summary>
    ''' Set by InitNew: True only outside mirroring and with a user. It decides AllowDrop on the
    ''' list and is checked again on every drag enter and drop.
    ''' </summary>
    Private m_allowDragFile As Boolean = False
    Private m_bIsConnected As Boolean = False
    Private m_bIsDragging As Boolean
    ''' <summary>
    ''' Set to MyDevice when a device is selected. Drops use it to pick the list to hit-test, and it
    ''' is passed along to the transfer text methods.
    ''' </summary>
    Private deviceState As AirDeviceControlState

    ''' <summary>
    ''' While True, an empty device list does not bring up the no-device guide.
    ''' </summary>
    Private isMirroring As Boolean = False
    Private m_LoadingThread As System.Threading.Thread
    Private picLoadingTimer As System.Windows.Forms.Timer
    Private loadingProgress As Integer = 1
    Private loadingLabel As Label
    Private currentDevIndex As Integer = 0

#End Region

    ''' <summary>
    ''' When False, SelectDevice(AirDevice) returns at once, so row clicks neither select nor
    ''' connect.
    ''' </summary>
    Public Property EnableSelectDevice As Boolean = True

    Public Property tbAllowDrop As Boolean = True

    Public ReadOnly Property State As AirDeviceControlState
        Get
            Return Me.deviceState
        End Get
    End Property

    Public Sub HideTitle()
    End Sub

    ''' <summary>
    ''' Defaults to True, so constructors that never set ShowNearby still get the nearby part built
    ''' in OnLoad.
    ''' </summary>
    Private mShowNearby As Boolean = True

    ''' <summary>
    ''' Whether the control has its nearby part; setting it True builds the part and starts discovery.
    ''' </summary>
    Public Property ShowNearby As Boolean
        Get
            Return mShowNearby
        End Get
        Set(value As Boolean)
            mShowNearby = value
            ' Setting False only hides a part that was already built; its discovery subscriptions
            ' stay in place until Dispose.
            If value Then InitNearbyDevices()
            If lvwNearby IsNot Nothing Then
                lvwNearby.Visible = value
                ucNearby.Visible = value
            End If
        End Set
    End Property

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Duplicate builds are harmless here, because InitNearbyDevices returns when
        ' currentNearbyDevices is already set.
        If ShowNearby Then InitNearbyDevices()
    End Sub

    ''' <summary>
    ''' Only mShowNearby is used here; the user, the model name and mirroring take effect only when
    ''' InitNew is called.
    ''' </summary>
    Public Sub New(user As AirUser, strModelName As String, mShowNearby As Boolean, blnShowFriend As Boolean, blnShowMyDevice As Boolean,
                   Optional blnIsAirMirror As Boolean = False)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 新增，加载多语言
        language = LanguageExport.GetCurrentLanguage()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        pnlDgv.Visible = True
        ' With True this builds the nearby part before the control has a handle, which is why
        ' UpdateNearbyView can run off the UI thread without marshalling.
        ShowNearby = mShowNearby
        ' Double-buffered user painting keeps the control from flickering when it resizes and
        ' redraws.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Public Sub New(user As AirUser, strModelName As String, mShowNearby As Boolean, blnShowFriend As Boolean, blnShowMyDevice As Boolean,
                   ByVal blnIsInFloating As Boolean,
                   blnIsAirMirror As Boolean)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 新增，加载多语言
        language = LanguageExport.GetCurrentLanguage()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        pnlDgv.Visible = True
        ShowNearby = mShowNearby
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    ''' <summary>
    ''' ShowNearby is not set here, so it keeps its default of True and OnLoad builds the nearby
    ''' part.
    ''' </summary>
    Public Sub New(user As AirUser, strModelName As String, Optional blnIsAirMirror As Boolean = False)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 新增，加载多语言
        language = LanguageExport.GetCurrentLanguage()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        pnlDgv.Visible = True
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)

    End Sub

    ''' <summary>
    ''' As above, the nearby part is built in OnLoad because mShowNearby keeps its default.
    ''' </summary>
    Public Sub New(user As AirUser, strModelName As String, ByVal blnIsInFloating As Boolean, blnIsAirMirror As Boolean)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 新增，加载多语言
        language = LanguageExport.GetCurrentLanguage()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        pnlDgv.Visible = True
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    ''' <summary>
    ''' Binds the control to an account: it must follow construction and setAirSocket, because
    ''' InitDeviceList starts a server refresh through mSocket.
    ''' </summary>
    Public Sub InitNew(user As AirUser, strModelName As String, blnIsAirMirror As Boolean)
        Me.isMirroring = blnIsAirMirror
        Me.mUser = user
        If pnlNoDevice Is Nothing Then pnlNoDevice = New ucNoBindingDevice() With {.Visible = False}
        ' For example, mirroring with a user gives False, and no mirroring without a user also
        ' gives False; only a user outside mirroring can drop files.
        m_allowDragFile = Not blnIsAirMirror AndAlso user IsNot Nothing
        m_bIsConnected = user IsNot Nothing

        Me.Controls.Add(pnlNoDevice)
        If Not String.IsNullOrEmpty(strModelName) Then btnModelName.Text = strModelName
        ' InitDeviceList has to run first, because InitFriendList adds its item to the context
        ' menu that InitDeviceList creates.
        Me.InitDeviceList()
        Me.InitFriendList()
        InitFileTransfer()

        ' The empty panel's cancel is wired to HideEmptyGuide in either mode. In mirroring mode
        ' the drag-and-drop timer is not started; outside mirroring it starts.
        ' Each InitNew call adds another subscription, so calling it twice makes HideEmptyGuide
        ' run twice per cancel.
        AddHandler pnlNoDevice.OnCancel, AddressOf HideEmptyGuide
        If Not blnIsAirMirror Then
            tmrDragAndDrop.Start()
        End If

    End Sub

    ''' <summary>
    ''' The row is keyed by the friend's nickname in Tag, unlike device rows, which hold the
    ''' AirDevice itself.
    ''' </summary>
    Private Sub AddRow(dgv As tbDataGridViewEx, dev As AirFriend, index As Integer)
        Dim r As New tbDataGridViewContactRow(dgv.Width, index)
        r.Tag = dev.NickName
        r.tbTitle = dev.NickName
        r.tbIcon = dev.Avatar
        dgv.Rows.Add(r)
    End Sub

    Private mUser As AirUser

    ''' <summary>
    ''' The account's devices as rows; the grid's clicks and the account's device changes are
    ''' followed from here on.
    ''' </summary>
    Private Sub InitDeviceList()
        btnRefresh.Text = GetMultiLanguage("btnRefresh", "Refresh")
        colState.DefaultCellStyle.ForeColor = Color.Gray
        AddHandler dgvDevices.CellClick, AddressOf Dgv_CellClick
        AddHandler btnRefresh.Click, AddressOf OnRefreshClick
        ' A right click selects a row without connecting it; its menu unbinds the device.
        dgvDevices.ContextMenuStrip = New ContextMenuStrip()
        dgvDevices.ContextMenuStrip.Items.Add(GetMultiLanguage("device_unbind", "Unbind..."), Nothing, AddressOf OnDeleteClick)
        dgvDevices.ContextMenuStrip.Items.Add(GetMultiLanguage("device_usb", "Connect over USB..."), Nothing, Sub(o, ev) GoToUSB())
        ' Acts on the first selected row, and only if that row is a device row; other rows are
        ' ignored.
        dgvDevices.ContextMenuStrip.Items.Add(GetMultiLanguage("device_mirror", "Mirror the screen..."), Nothing, Sub(o, ev) If dgvDevices.SelectedRows.Count > 0 Then TryCast(dgvDevices.SelectedRows(0), tbDataGridViewDeviceRow)?.ClickAirMirror())
        ' Mouse down comes before CellClick, so mRightClick is already set when Dgv_CellClick
        ' decides whether to connect.
        AddHandler dgvDevices.CellMouseDown, Sub(s, e)
                                                 mRightClick = e.Button = MouseButtons.Right
                                                 If mRightClick AndAlso e.RowIndex >= 0 Then dgvDevices.Rows(e.RowIndex).Selected = True
                                             End Sub
        ' Any change to the account's devices rebuilds the grid through Device_OnDeviceChanged.
        If mUser IsNot Nothing Then AddHandler mUser.OnDeviceChange, AddressOf Device_OnDeviceChanged
        ' Shows the devices already known at once; the server refresh that follows rebuilds the
        ' list again when it returns.
        Me.RefreshDeviceList()
        Me.OnRefreshClick(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The device list's menu opens the account's friends in their window (one per panel).
    ''' </summary>
    Private Sub InitFriendList()
        ' Without an account there is no friends item, since frmFriends is built from mUser.
        If mUser Is Nothing Then Return
        dgvDevices.ContextMenuStrip.Items.Add(GetMultiLanguage("friends_caption", "Friends"), Nothing,
                                              Sub()
                                                  If ucFriendWindow Is Nothing OrElse ucFriendWindow.IsDisposed Then ucFriendWindow = New frmFriends(mUser)
                                                  ucFriendWindow.Show(Me.FindForm())
                                                  ucFriendWindow.Activate()
                                              End Sub)
    End Sub

    Private c_bPauseDragAndDropRefresh As Boolean = False
    Public Sub OnFriendChanged(sender As Object, e As AirFriendArgs)

    End Sub

    Private Function CvtContactRowToFriend(a As tbDataGridViewContactRow) As AirFriend
        Return Nothing

    End Function

    Private Function CvtFriendToContactRow(a As AirFriend) As tbDataGridViewContactRow
        Return Nothing

    End Function
    Private Sub eMyNewTimer_Elapsed(sender As Object, e As Timers.ElapsedEventArgs)

    End Sub
    ''' <summary>
    ''' Maps a control-state name to its grid: "MyDevice" gives dgvDevices, and any other string
    ''' gives Nothing.
    ''' </summary>
    Private Function FindDgv(devtype As String) As tbDataGridViewEx
        Return If(devtype = AirDeviceControlState.MyDevice.ToString(), dgvDevices, Nothing)
    End Function

    Private Sub HideEmptyGuide()
        pnlNoDevice.Visible = False
    End Sub

    Private Function NewRadioBtnOnPannel(pannel As Panel, name As String, text As String,
                                          f As Font, normal As Image, modes As Type(),
                                          sz As Size, selectImg As Image,
                                       Optional selectImageBrush As Image = Nothing,
                                       Optional onClick As EventHandler = Nothing,
                                       Optional tag As Object = Nothing, Optional showText As Boolean = True) As tbRadioButton
        Return Nothing

    End Function

    ''' <summary>
    ''' Handler for the rescan link under the nearby list.
    ''' </summary>
    Private Sub NearbyDevicesReflash(sender As Object, args As EventArgs)
        RefreshNearbyDevices()
    End Sub

    ' The nearby part: the computers found, and under them the search line with its rescan link.
    Private lvwNearby As BrightIdeasSoftware.ObjectListView
    Private ucNearby As ucNearbyBottom
    Private frmNearbyList As frmNearbyDeviceListview
    Private frmNearbyHome As frmNearbyTransferListHome

    Private Sub InitNearbyDevices()
        If currentNearbyDevices IsNot Nothing Then Return
        ' The nearby events raise UpdateNearbyView from discovery; the handlers are removed on
        ' Dispose so the source stops calling into a disposed control.
        currentNearbyDevices = NearbyHelper.Nearby
        AddHandler currentNearbyDevices.OnNearbyDevicesChanged, AddressOf AirNearbyDevices_OnNearbyDevicesChanged
        AddHandler currentNearbyDevices.OnNearbyDevicesCleared, AddressOf AirNearbyDevices_OnNearbyDevicesCleared
        AddHandler currentNearbyDevices.OnNearbyDevicesRefreshed, AddressOf AirNearbyDevices_OnNearbyDevicesRefreshed
        AddHandler currentNearbyDevices.OnNearbyDevicesError, AddressOf AirNearbyDevices_OnNearbyDevicesError

        ' A 96-pixel list docked at the bottom, with a single headerless column showing each
        ' device's Name and filling the width.
        lvwNearby = New BrightIdeasSoftware.ObjectListView() With {.Dock = DockStyle.Bottom, .Height = 96, .View = View.Details,
            .FullRowSelect = True, .MultiSelect = False, .HeaderStyle = ColumnHeaderStyle.None, .BorderStyle = BorderStyle.None}
        lvwNearby.Columns.Add(New BrightIdeasSoftware.OLVColumn() With {.AspectName = "Name", .FillsFreeSpace = True})
        ' A double click opens the first selected row, passing its index in the list.
        AddHandler lvwNearby.DoubleClick, Sub() If lvwNearby.SelectedIndices.Count > 0 Then SelectNearbyDevice(lvwNearby.SelectedIndices(0))
        ' Files dropped on a nearby computer's row are offered to it, as a phone's row takes them.
        lvwNearby.AllowDrop = True
        AddHandler lvwNearby.DragEnter, AddressOf Devices_DragEnter
        AddHandler lvwNearby.DragDrop, AddressOf Devices_DragDrop
        AddHandler lvwNearby.DragLeave, AddressOf Devices_DragLeave
        ucNearby = New ucNearbyBottom() With {.Dock = DockStyle.Bottom}
        AddHandler ucNearby.OnClickSearching, AddressOf NearbyDevicesReflash
        Me.Controls.Add(lvwNearby)
        Me.Controls.Add(ucNearby)

        ' Receives what the nearby computers send: its transfer list opens in the main window.
        frmNearbyHome = New frmNearbyTransferListHome()
        AddHandler Me.Disposed, Sub()
                                    RemoveHandler currentNearbyDevices.OnNearbyDevicesChanged, AddressOf AirNearbyDevices_OnNearbyDevicesChanged
                                    RemoveHandler currentNearbyDevices.OnNearbyDevicesCleared, AddressOf AirNearbyDevices_OnNearbyDevicesCleared
                                    RemoveHandler currentNearbyDevices.OnNearbyDevicesRefreshed, AddressOf AirNearbyDevices_OnNearbyDevicesRefreshed
                                    RemoveHandler currentNearbyDevices.OnNearbyDevicesError, AddressOf AirNearbyDevices_OnNearbyDevicesError
                                    frmNearbyHome.Dispose()
                                End Sub

        ' Without permission the list stays empty here; later discovery events still fill it
        ' through UpdateNearbyView.
        If Not NearbyHelper.HadPermission Then Return
        UpdateNearbyView()
    End Sub

    ''' <summary>
    ''' Scans the network again; newcomers show as they answer.
    ''' </summary>
    Private Sub RefreshNearbyDevices()
        ' The rescan is followed by an immediate redraw of what is already known; computers that
        ' answer later come in through the changed event.
        NearbyHelper.RescanNatGateway()
        UpdateNearbyView()
    End Sub

    Private Sub BtnModelName_Clicked(sender As Object, args As EventArgs)
    End Sub

    Private Sub m_deviceOnThumbImageChanged()
    End Sub

    Private Sub ShowNearbyMessage(strMsg As String)
    End Sub

    Private Sub AirNearbyDevices_OnNearbyDevicesChanged(sender As Object, e As AirNearbyDevicesChangedEventArgs)
        UpdateNearbyView()
    End Sub

    Private Sub AirNearbyDevices_OnNearbyDevicesCleared(sender As Object, e As EventArgs)
        UpdateNearbyView()
    End Sub

    Private Sub AirNearbyDevices_OnNearbyDevicesRefreshed(sender As Object, e As EventArgs)
        UpdateNearbyView()
    End Sub

    ''' <summary>
    ''' Discovery can't use the network: the firewall notice shows under the nearby part.
    ''' </summary>
    Private Sub AirNearbyDevices_OnNearbyDevicesError(sender As Object, e As AirNearbyDevicesErrorEventArgs)
        ' Discovery raises this off the UI thread; the call is re-posted to the UI thread before
        ' any window is touched.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(Sub() AirNearbyDevices_OnNearbyDevicesError(sender, e)))
            Return
        End If
        If ucNeighBerWindow_bottom Is Nothing OrElse ucNeighBerWindow_bottom.IsDisposed Then
            ucNeighBerWindow_bottom = New frmNeighborInfo(NeighborInfoType.FailedToStartBonjour, False)
        End If
        ucNeighBerWindow_bottom.Show()
    End Sub

    ''' <summary>
    ''' Lists the computers discovery knows, keeping the selected one.
    ''' </summary>
    Private Sub UpdateNearbyView()
        ' Returns before the nearby part exists or after disposal, since discovery events can
        ' arrive in either state.
        If lvwNearby Is Nothing OrElse Me.IsDisposed Then Return
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(AddressOf UpdateNearbyView))
            Return
        End If
        Dim devices = NearbyHelper.Devices
        ' Before the handle exists a discovery thread gets here too (InvokeRequired is False then),
        ' so the list is filled by one thread at a time.
        SyncLock lvwNearby
            lvwNearby.SetObjects(devices)
            ' The first device flagged Selected becomes the selection; when none is flagged, this
            ' clears it.
            lvwNearby.SelectedObject = devices.FirstOrDefault(Function(o) o.Selected)
        End SyncLock
    End Sub

    Public Sub SelectDevice(index As Integer)
        ' Maps a row index to the AirDevice in its Tag; an index outside the rows is ignored.
        If index >= 0 AndAlso index < dgvDevices.Rows.Count Then Me.SelectDevice(TryCast(dgvDevices.Rows(index).Tag, AirDevice))
    End Sub

    Public Sub SelectDeviceInFileTransfer(index As Integer)
    End Sub

    Public Sub SelectDeviceInAirMirror(index As Integer)
    End Sub

    ''' <summary>
    ''' Selects the nearby computer at index and opens the nearby list on it, where files dropped
    ''' on it are sent.
    ''' </summary>
    Public Sub SelectNearbyDevice(index As Integer)
        Dim devices = NearbyHelper.Devices
        ' Uses the same NearbyHelper.Devices list that UpdateNearbyView shows, so the index
        ' matches the row that was double-clicked.
        If index < 0 OrElse index >= devices.Count Then Return
        For Each dev In devices
            ' Exactly one device ends up flagged: with three devices and index 1, only the second
            ' is Selected, and UpdateNearbyView reselects it.
            dev.Selected = dev Is devices(index)
        Next
        UpdateNearbyView()
        ' One nearby window is reused for each selection, and recreated once it has been disposed.
        If frmNearbyList Is Nothing OrElse frmNearbyList.IsDisposed Then frmNearbyList = New frmNearbyDeviceListview(Nothing)
        frmNearbyList.Show()
        frmNearbyList.BringToFront()
    End Sub

    Public Function GetSelectedDevice() As AirDevice
        ' Only the first selected row counts, and a row whose Tag is not an AirDevice gives
        ' Nothing.
        If dgvDevices.SelectedRows.Count = 0 Then Return Nothing
        Return TryCast(dgvDevices.SelectedRows(0).Tag, AirDevice)
    End Function

    ''' <summary>
    ''' Selects the device's row and tells the owner; a device that is not linked now is connected
    ''' (frmConnectingDevice: LAN, else the relay, else USB), its row following the outcome.
    ''' </summary>
    Public Sub SelectDevice(device As AirDevice)
        If device Is Nothing OrElse Not EnableSelectDevice Then Return
        For Each r As DataGridViewRow In dgvDevices.Rows
            ' Rows match by reference, so a different AirDevice object with the same DeviceID is
            ' not selected; RefreshDeviceList matches by DeviceID instead.
            r.Selected = r.Tag Is device
        Next
        Me.deviceState = AirDeviceControlState.MyDevice
        ' The owner is told before any connection attempt, and told again on success.
        RaiseEvent OnDeviceChange(Me, New AirEventArgs(device))
        ' An online device with a live web socket needs no connect window.
        If device.IsDeviceOnline() AndAlso AirDeviceWebSocket.WebSocketIsAlive(device) Then Return
        Dim frm As New frmConnectingDevice(frmMain.MsgCenter, device, True)
        ' Each outcome of the connect window repaints the row; UpdateDeviceRow(AirDevice) marshals
        ' to the UI thread when needed.
        AddHandler frm.OnConnectSuccess, Sub(e)
                                             Me.UpdateDeviceRow(device)
                                             frm.Close()
                                             RaiseEvent OnDeviceChange(Me, New AirEventArgs(device))
                                         End Sub
        AddHandler frm.OnConnectFailed, Sub(s, e) Me.UpdateDeviceRow(device)
        AddHandler frm.OnConnecting, Sub(s, e) Me.UpdateDeviceRow(device)
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.Show(TryCast(Me.TopLevelControl, Form))
        ' Connecting starts only after the handlers are attached and the window is shown, so every
        ' status the window raises reaches the row.
        frm.ConnectDevice(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Files dropped on the device list go to the device under the mouse (else the selected one),
    ''' and the transfers' progress shows in the drag-and-drop line of the panel.
    ''' </summary>
    Private Sub InitFileTransfer()
        ' FileTransferProgress is reached through the class name, not an instance; removing before
        ' adding keeps a single subscription when this runs again.
        RemoveHandler frmAndroidFileBase.FileTransferProgress, AddressOf OnFileTransferProgress
        AddHandler frmAndroidFileBase.FileTransferProgress, AddressOf OnFileTransferProgress
        For Each ctl As Control In New Control() {pnlDgv, dgvDevices}
            If ctl Is Nothing Then Continue For
            ' Uses m_allowDragFile as set by InitNew just before, so InitNew must set it before
            ' calling this.
            ctl.AllowDrop = m_allowDragFile
            RemoveHandler ctl.DragEnter, AddressOf Devices_DragEnter
            RemoveHandler ctl.DragDrop, AddressOf Devices_DragDrop
            RemoveHandler ctl.DragLeave, AddressOf Devices_DragLeave
            AddHandler ctl.DragEnter, AddressOf Devices_DragEnter
            AddHandler ctl.DragDrop, AddressOf Devices_DragDrop
            AddHandler ctl.DragLeave, AddressOf Devices_DragLeave
        Next
    End Sub

    Private Sub OnFileTransferProgress(dev As AirDevice, intProgress As Integer, strSpeed As String, intTotalCount As Integer, intCurrentIndex As Integer, blnEnded As Boolean, blnFailed As Boolean)
        ' Progress can arrive from any thread and for any device; it is dropped before the handle
        ' exists or after disposal, because BeginInvoke needs a handle.
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Return
        Me.BeginInvoke(New MethodInvoker(Sub()
                                             ' Failure wins over everything else. Ended with index
                                             ' 3 of 3 shows "files sent"; ended with index 2 of 3
                                             ' still shows progress, as "2/3".
                                             If blnFailed Then
                                                 TransferFileFailed(dev, deviceState)
                                             ElseIf blnEnded AndAlso intCurrentIndex >= intTotalCount Then
                                                 EndTransferFile(dev, deviceState)
                                             Else
                                                 UpdateFileTransferProgress(dev, intProgress, strSpeed, intTotalCount, intCurrentIndex, True, AirDeviceStatus.Connected)
                                             End If
                                         End Sub))
    End Sub

    Private Sub ShowTransferText(strText As String)
        ' Without the label nothing is shown; when there is one, the panel is made visible on
        ' every update.
        If lblDragAndDrop Is Nothing Then Return
        lblDragAndDrop.Text = strText
        If pnlDragAndDrop IsNot Nothing Then pnlDragAndDrop.Visible = True
    End Sub

    Public Sub UpdateFileTransferProgress(dev As AirDevice, intProgress As Integer, strSpeed As String, intTotalCount As Integer, intCurrentIndex As Integer, blnHasFileTransfering As Boolean, deviceType As AirDeviceStatus)
        ' For example, a device named Phone gives "Phone: 2/5  40%  1.2MB/s".
        ShowTransferText(String.Format("{0}: {1}/{2}  {3}%  {4}", dev.Name, intCurrentIndex, intTotalCount, intProgress, strSpeed))
    End Sub

    Public Sub UpdateFileTransferTaskCount(dev As AirDevice, intTotalCount As Integer, intCurrentIndex As Integer, blnHasFileTransfering As Boolean, deviceType As AirDeviceControlState)
        ShowTransferText(String.Format("{0}: {1}/{2}", dev.Name, intCurrentIndex, intTotalCount))
    End Sub

    Public Sub EndTransferFile(dev As AirDevice, deviceType As AirDeviceControlState)
        ShowTransferText(dev.Name & ": " & GetMultiLanguage("file_transfer_done", "files sent"))
    End Sub

    Public Sub TransferFileFailed(dev As AirDevice, deviceType As AirDeviceControlState)
        ShowTransferText(dev.Name & ": " & GetMultiLanguage("file_transfer_failed", "a file was not sent"))
    End Sub

    Public Sub TransferFileConnecting(dev As AirDevice, deviceType As AirDeviceControlState)
        ShowTransferText(dev.Name & ": " & GetMultiLanguage("file_transfer_connecting", "connecting"))
    End Sub

    Public Sub TransferFileFailed(dev As AirFriend)
    End Sub

    Public Sub UpdateFileTransferTaskCount(dev As AirFriend, intTotalCount As Integer, intCurrentIndex As Integer, blnHasFileTransfering As Boolean)
    End Sub

    Public Sub UpdateFileTransferProgress(aFriend As AirFriend, intProgress As Integer, strSpeed As String, intTotalCount As Integer, intCurrentIndex As Integer)
    End Sub

    Public Sub EndTransferFile(aFriend As AirFriend)
    End Sub

    Public Sub SelectNoDeviceRow()
        Me.ClearSelection()
    End Sub

    Public Sub EnsureHomePageVisible()
    End Sub

    Private Sub AddDeviceRow(dgv As tbDataGridViewEx, dev As AirDevice, index As Integer)
        ' The index is ignored: new rows always go to the end.
        Me.InsertDeviceRow(dgv, dev, dgv.Rows.Count)
    End Sub

    Private Sub InsertDeviceRow(dgv As tbDataGridViewEx, dev As AirDevice, index As Integer)
        Dim r As New tbDataGridViewDeviceRow()
        r.CreateCells(dgv)
        r.Tag = dev
        ' New rows take the grid's template height rather than any height set on the row.
        r.Height = dgv.RowTemplate.Height
        ' The row's mirror request goes through the main window's message center, and is ignored
        ' while that center is Nothing.
        AddHandler r.GotoAirMirror, Sub(s, e) If frmMain.MsgCenter IsNot Nothing Then frmMain.MsgCenter.GotoAirMirror(dev)
        ' The index is clamped to the row count: asking for 10 in a grid of 3 rows inserts at 3.
        dgv.Rows.Insert(Math.Min(index, dgv.Rows.Count), r)
        Me.UpdateDeviceRow(dgv, dev, r.Index)
    End Sub

    ''' <summary>The row shows the device's name, its model and whether it is linked (LAN, remote) or not.</summary>
    Private Sub UpdateDeviceRow(dgv As tbDataGridViewEx, dev As AirDevice, index As Integer)
        ' Rows that are not device rows are left untouched.
        Dim r As tbDataGridViewDeviceRow = TryCast(dgv.Rows(index), tbDataGridViewDeviceRow)
        If r Is Nothing Then Return
        ' A device with no name is shown by its DeviceID.
        r.tbTitle = If(String.IsNullOrEmpty(dev.Name), dev.DeviceID, dev.Name)
        r.tbRemark = dev.model
        r.tbDeviceStatues = dev.DeviceStatus
        r.tbUseWifi = dev.DeviceStatus
        ' The first cell shows the title, with the model on a second line when there is one.
        r.Cells(0).Value = r.tbTitle & If(String.IsNullOrEmpty(r.tbRemark), "", vbCrLf & r.tbRemark)
        r.Cells(1).Value = DeviceStateText(dev)
        dgv.InvalidateRow(index)
    End Sub

    Private Shared Function DeviceStateText(dev As AirDevice) As String
        ' LAN and Connected give the same text; any status not listed reads as "Not connected".
        Select Case dev.DeviceStatus
            Case AirDeviceStatus.LAN, AirDeviceStatus.Connected
                Return GetMultiLanguage("device_connected", "Connected")
            Case AirDeviceStatus.STATUS_ONLINE
                Return GetMultiLanguage("device_online", "Online")
            Case AirDeviceStatus.WAN
                Return GetMultiLanguage("device_remote", "Connected (remote)")
            Case AirDeviceStatus.Connecting
                Return GetMultiLanguage("device_connecting", "Connecting...")
            Case AirDeviceStatus.OFFLINE, AirDeviceStatus.DeviceOffline
                Return GetMultiLanguage("device_offline", "Offline")
            Case Else
                Return GetMultiLanguage("device_not_connected", "Not connected")
        End Select
    End Function

    Private Sub UpdateDeviceRow(dev As AirDevice)
        If Me.InvokeRequired Then
            ' Status changes can come from other threads, so the update is re-posted to the UI
            ' thread with the device as its argument.
            Me.BeginInvoke(New Action(Of AirDevice)(AddressOf UpdateDeviceRow), dev)
            Return
        End If
        For Each r As DataGridViewRow In dgvDevices.Rows
            ' Matches by reference, updating every row that holds this exact object.
            If r.Tag Is dev Then Me.UpdateDeviceRow(dgvDevices, dev, r.Index)
        Next
    End Sub

    ''' <summary>
    ''' Set by the grid's CellMouseDown and read by Dgv_CellClick.
    ''' </summary>
    Private mRightClick As Boolean

    ''' <summary>A click on a row (not the right button, which opens its menu) selects and connects its device.</summary>
    Private Sub Dgv_CellClick(sender As Object, e As DataGridViewCellEventArgs)
        ' A left click on row 2 selects and, if needed, connects its device; header clicks (row
        ' -1) and right clicks do nothing.
        If e.RowIndex >= 0 AndAlso Not mRightClick Then Me.SelectDevice(e.RowIndex)
    End Sub

    Private Sub Device_OnDeviceChanged(sender As Object, e As AirEventArgs)
        ' Rebuilds the list on the UI thread; events that come before the handle exists are
        ' dropped, since OnHandleCreated rebuilds the list anyway.
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Return
        Me.BeginInvoke(New MethodInvoker(AddressOf Me.RefreshDeviceList))
    End Sub

    Private Sub Device_OnStatusChanged(sender As Object, e As AirDeviceStatusArgs)
        Me.UpdateDeviceRow(TryCast(sender, AirDevice))
    End Sub

    Public Sub SetDeviceBadgeNumber(dev As AirDevice, intNumber As Integer)
        For Each r As DataGridViewRow In dgvDevices.Rows
            ' Sets the badge on every row holding this device object.
            If r.Tag Is dev Then CType(r, tbDataGridViewDeviceRow).tbBadgeNumber = intNumber
        Next
    End Sub

    Public Sub SetAirMirrorConnectStatus(dev As AirDevice, blnIsConnected As Boolean)
    End Sub

    Private Sub Device_OnDeviceAdded(sender As Object, e As AirEventArgs)
        ' Added, removed and updated devices all lead to a full rebuild of the list.
        Me.Device_OnDeviceChanged(sender, e)
    End Sub

    Private Sub Device_OnDeviceRemoved(sender As Object, e As AirEventArgs)
        Me.Device_OnDeviceChanged(sender, e)
    End Sub

    Private Sub Device_OnDeviceUpdated(sender As Object, e As AirEventArgs)
        Me.Device_OnDeviceChanged(sender, e)
    End Sub

    Private Sub DevicesOnUnreadMsgRefresh(sender As Object, e As AirUnreadMsgArgs)
    End Sub

    ''' <summary>
    ''' Lists the account's devices again (the selected one stays selected); with none the
    ''' no-device guide shows instead.
    ''' </summary>
    Private Sub RefreshDeviceList()
        ' The selection is captured before Clear, because clearing the rows drops it.
        Dim selected As AirDevice = Me.GetSelectedDevice()
        dgvDevices.Rows.Clear()
        Dim devices As New List(Of AirDevice)
        If mUser IsNot Nothing AndAlso mUser.Devices IsNot Nothing Then
            ' The values are copied under a lock on the device collection, and the rows are built
            ' from that copy outside the lock.
            SyncLock mUser.Devices
                devices.AddRange(mUser.Devices.Values)
            End SyncLock
        End If
        For Each dev As AirDevice In devices
            Me.AddDeviceRow(dgvDevices, dev, dgvDevices.Rows.Count)
        Next
        ' Drops any selection the grid made while the rows were added, so only the earlier device
        ' is selected again.
        Me.ClearSelection()
        For Each r As DataGridViewRow In dgvDevices.Rows
            ' The rows are new objects, so the earlier device is found by DeviceID rather than by
            ' reference.
            If selected IsNot Nothing AndAlso TryCast(r.Tag, AirDevice).DeviceID = selected.DeviceID Then r.Selected = True
        Next
        If pnlNoDevice IsNot Nothing Then
            ' For example, no devices outside mirroring shows the guide on top; during mirroring
            ' it stays hidden even with no devices.
            pnlNoDevice.Visible = devices.Count = 0 AndAlso Not isMirroring
            If pnlNoDevice.Visible Then pnlNoDevice.BringToFront()
        End If
    End Sub

    Private Sub UpdateDeviceListHeight()
    End Sub

    Private Sub Devices_DragEnter(sender As Object, e As DragEventArgs)
        ' Only file drops are accepted, and only while allowed; otherwise Effect stays None and no
        ' event is raised.
        If Not m_allowDragFile OrElse Not e.Data.GetDataPresent(DataFormats.FileDrop) Then Return
        e.Effect = DragDropEffects.Copy
        m_bIsDragEnter = True
        RaiseEvent OnDeviceDragEnter(Me, e)
    End Sub

    ''' <summary>The files go to the device under the mouse, else the selected one, through its file window;
    ''' a nearby computer is offered them.</summary>
    Private Sub Devices_DragDrop(sender As Object, e As DragEventArgs)
        m_bIsDragEnter = False
        Dim strFiles() As String = TryCast(e.Data.GetData(DataFormats.FileDrop), String())
        If Not m_allowDragFile OrElse strFiles Is Nothing OrElse strFiles.Length = 0 Then Return
        ' The nearby list is told apart by its sender; the grid and its panel share these
        ' handlers.
        Dim blnNearby As Boolean = sender Is lvwNearby
        ' e.X and e.Y are screen coordinates, which GetDeviceByMousePos converts; with no row
        ' under the mouse, the selected nearby computer or selected device is used instead.
        Dim dev As AirDevice = If(GetDeviceByMousePos(New Point(e.X, e.Y), If(blnNearby, AirDeviceControlState.Nearyby, deviceState)),
                                  If(blnNearby, TryCast(lvwNearby.SelectedObject, AirDevice), GetSelectedDevice()))
        RaiseEvent OnDeviceDragDrop(Me, e)
        If dev Is Nothing Then Return
        If blnNearby Then
            ' Nearby drops go straight to discovery's SendFiles, with no transfer text shown.
            NearbyHelper.Nearby.SendFiles(CType(dev, NearbyDevice), strFiles)
            Return
        End If
        ' "connecting" is shown before sending; the later progress callbacks replace it.
        TransferFileConnecting(dev, deviceState)
        ' The owning form is passed as the application only when it implements IApplication, and
        ' as Nothing otherwise.
        frmAndroidFileBase.SendFiles(TryCast(Me.FindForm(), quameVik.Components.IApplication), dev, strFiles)
    End Sub

    Private Sub Devices_DragLeave(sender As Object, e As EventArgs)
        m_bIsDragEnter = False
        RaiseEvent OnDeviceDragLeave(Me, e)
    End Sub

    Private Sub Row_DragEnter(sender As Object, e As DragEventArgs)
        ' Row-level drag handlers forward to the list's handlers, so both behave the same.
        Devices_DragEnter(sender, e)
    End Sub

    Private Sub Row_DragDrop(sender As Object, e As DragEventArgs)
        Devices_DragDrop(sender, e)
    End Sub

    Private Sub Row_DragLeave(sender As Object, e As EventArgs)
        Devices_DragLeave(sender, e)
    End Sub

    Public Function GetFriendByMousePos(pos As Point, deviceType As AirDeviceControlState) As AirFriend
        Return Nothing
    End Function

    ''' <summary>The device of the row (of the nearby list for Nearyby) under the screen point pos, else Nothing.</summary>
    Public Function GetDeviceByMousePos(pos As Point, deviceType As AirDeviceControlState) As AirDevice
        ' For the nearby list the hit test uses its items, and returns the item's RowObject as an
        ' AirDevice.
        If deviceType = AirDeviceControlState.Nearyby Then
            Dim at As Point = lvwNearby.PointToClient(pos)
            Dim item = TryCast(lvwNearby.GetItemAt(at.X, at.Y), BrightIdeasSoftware.OLVListItem)
            Return If(item Is Nothing, Nothing, TryCast(item.RowObject, AirDevice))
        End If
        Dim pnt As Point = dgvDevices.PointToClient(pos)
        Dim hit As DataGridView.HitTestInfo = dgvDevices.HitTest(pnt.X, pnt.Y)
        ' A point outside any row gives RowIndex -1, and so Nothing.
        Return If(hit.RowIndex < 0, Nothing, TryCast(dgvDevices.Rows(hit.RowIndex).Tag, AirDevice))
    End Function

    Private Sub Dgv_MouseMove(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub Dgv_MouseLeave(sender As Object, e As EventArgs)
    End Sub

    Private Sub m_deviceOnThumbImageChanged(sender As Object, args As EventArgs)

    End Sub

    Public Sub AddRecentTransferDevice(dev As AirDevice, blnForceTop As Boolean, blnCanSelectDevcie As Boolean)
    End Sub

    Public Sub mDeviceControl_OnPhotoLoaded(sender As Object, e As EventArgs)
    End Sub

    Private Sub ReplaceDevice(oldDev As AirDevice, newDev As AirDevice)
    End Sub

    Public Sub TopRow(dev As AirDevice)
        For Each r As DataGridViewRow In dgvDevices.Rows
            ' The first row, or a device with no row, is left in place.
            If r.Tag Is dev AndAlso r.Index > 0 Then
                dgvDevices.Rows.Remove(r)
                dgvDevices.Rows.Insert(0, r)
                ' The loop stops here, because the row collection has just changed.
                Exit For
            End If
        Next
    End Sub

    Private Sub OnRenameClick(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>Unbinds the selected device once the account's password is given again (frmCheckUser).</summary>
    Private Sub OnDeleteClick(sender As Object, e As EventArgs)
        Dim dev As AirDevice = Me.GetSelectedDevice()
        ' Nothing happens without a selected device or an account.
        If dev Is Nothing OrElse mUser Is Nothing Then Return
        Using frm As New frmCheckUser(mUser, dev)
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog(TryCast(Me.TopLevelControl, Form))
        End Using
        ' Rebuilds the list once the dialog closes, whatever it returned.
        Me.RefreshDeviceList()
    End Sub

    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        ' Fills the grid as soon as there is a handle, covering device-change events that came
        ' earlier and were dropped.
        Me.RefreshDeviceList()
    End Sub

    ''' <summary>Phones on USB whose binding was declined: not asked about again.</summary>
    Private ReadOnly mDeclined As New HashSet(Of String)

    ''' <summary>
    ''' A phone on USB that is not the account's: asked whether to bind it (frmBindingDevice); past the
    ''' account's device limit the unbind window (frmMaxDeviceUnbind) opens, and the bind is tried again
    ''' once devices were unbound.
    ''' </summary>
    Private Sub BindUsbDevice(usb As UsbDevice)
        Dim owner As Form = TryCast(Me.TopLevelControl, Form)
        Using ask As New frmBindingDevice()
            ask.StartPosition = FormStartPosition.CenterScreen
            If ask.ShowDialog(owner) <> DialogResult.OK Then
                ' Declining records the serial, so later refreshes skip this phone.
                mDeclined.Add(usb.Serial)
                Return
            End If
        End Using
        ' Both Name and model are the phone's product-model property, read through its Android
        ' shell.
        Dim dev As New AirDevice With {.DeviceID = usb.Serial, .Name = usb.AndroidDevice.Shell("getprop ro.product.model", 10).Trim(), .model = usb.AndroidDevice.Shell("getprop ro.product.model", 10).Trim()}
        Dim overLimit As Boolean
        ' A bind that fails for being over the limit opens the unbind window, and OK there retries
        ' the bind. A success, a failure for any other reason, or closing the window without OK
        ' ends the loop.
        While Not mSocket.BindDevice(dev, overLimit) AndAlso overLimit
            Using frm As New frmMaxDeviceUnbind(frmMain.MsgCenter)
                If frm.ShowDialog(owner) <> DialogResult.OK Then Exit While
            End Using
        End While
        Me.RefreshDeviceList()
    End Sub

    ''' <summary>Asks the account server for the account's devices (on a pool thread); the list follows.</summary>
    Private Sub OnRefreshClick(sender As Object, e As EventArgs)
        ' Without a socket, or while a refresh is already running, a click does nothing.
        If mSocket Is Nothing OrElse m_bIsRefreshing Then Return
        m_bIsRefreshing = True
        ' The loading picture is hidden again on the UI thread once the server call returns.
        picLoading.Visible = True
        ThreadPool.QueueUserWorkItem(Sub(o)
                                         mSocket.RefreshDevices()
                                         Dim unbound As UsbDevice = Nothing
                                         ' At most one unbound phone is offered per refresh: the
                                         ' first attached USB phone that is neither among the
                                         ' account's devices nor declined.
                                         If mUser IsNot Nothing Then unbound = UsbDeviceControl.UsbDeviceManager.GetSharedInstance().RefreshAttachedDevices().FirstOrDefault(Function(u) Not mUser.Devices.ContainsKey(u.Serial) AndAlso Not mDeclined.Contains(u.Serial))
                                         ' Cleared before the disposal check, so the flag is reset
                                         ' even when the control has gone.
                                         m_bIsRefreshing = False
                                         If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Return
                                         Me.BeginInvoke(New MethodInvoker(Sub()
                                                                              picLoading.Visible = False
                                                                              Me.RefreshDeviceList()
                                                                              ' The bind prompt comes after the list is rebuilt,
                                                                              ' so the account's devices are shown before asking.
                                                                              If unbound IsNot Nothing Then Me.BindUsbDevice(unbound)
                                                                          End Sub))
                                     End Sub)
    End Sub

    Private Sub OnViewNameClick(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnViewTileClick(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnViewThumbClick(sender As Object, e As EventArgs)
    End Sub

    Private Sub ShowModifyNameWindow()
    End Sub

    Private Sub ModifyNameWindow_Closed(sender As Object, e As EventArgs)
    End Sub

    Private Sub Me_OnModifyName(sender As Object)

    End Sub

    Public Sub ClearSelection()
        ' Used by SelectNoDeviceRow and by RefreshDeviceList before it restores the earlier
        ' selection.
        dgvDevices.ClearSelection()
    End Sub

    Private Sub SelectedBackColor(ByVal isSelect As Boolean)

    End Sub

    Private Sub pnlDgv_Sort(ByVal sender As Object, ByVal e As DataGridViewSortCompareEventArgs)

    End Sub


    Private Sub FriendsOnUnreadMsgRrefresh(ByVal sender As Object, ByVal e As AirUnreadMsgArgs)
    End Sub

    Private Sub picLoadingTimer_Tick(sender As Object, e As EventArgs)
    End Sub

    Private Sub RefreshUnreadMessages()
    End Sub

    Private Sub dgvFriends_OnAniFinish(sender As Object, e As EventArgs)
    End Sub

    Public Sub GoToSystemNotification()
    End Sub

    Public Sub GoToHomePage()
    End Sub

    Public Sub GoToNearby()
    End Sub

    ''' <summary>
    ''' 跳转到USB连接
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GoToUSB()
        ' The selected device may be Nothing; it is passed to the USB tool as it is.
        Dim device As AirDevice = Me.GetSelectedDevice()
        ' Without the message center, or when it returns no window, nothing happens.
        Dim frm As frmUSBConnection = If(frmMain.MsgCenter Is Nothing, Nothing, frmMain.MsgCenter.GotoUSBTool(device))
        If frm Is Nothing Then Return
        ' When the USB window closes, the device's row is repainted, and the owner is told only if
        ' the connection succeeded.
        AddHandler frm.FormClosed, Sub(s, e)
                                       Me.UpdateDeviceRow(device)
                                       If frm.HasSuccess Then RaiseEvent OnDeviceChange(Me, New AirEventArgs(device))
                                   End Sub
    End Sub

    Private Function FindFriendRow(dgv As tbDataGridViewEx, devtype As String, iIdx As Integer) As tbDataGridViewContactRow

        Return Nothing
    End Function

End Class
