Imports SoldeLia.VDSControl
Imports SoldeLia.VDSControl.VDSControl
Imports quameVik.Android
Imports System.ServiceProcess
Imports System.Management
Imports SoldeLia.frmGameHelper
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports quameVik.CoreModule
Imports quameVik.CoreModule.PrivilegeUtil
''' <summary>
''' Window that mirrors and controls one device; the shared members track which window is playing
''' each device ID.
''' </summary>
Partial Public Class frmVNC
    Inherits frmPngBase


    Shared ReadOnly Property ConnectedCount As Integer
        Get
            ' Counts the registered forms whose ConnectSucced flag is set. ShowConnected sets that
            ' flag when the first frame is drawn, and ShowConnectFailed clears it when the start
            ' request gets no reply.
            Return DictPlayingVNC.Values.Where(Function(vnc) vnc.ConnectSucced).Count()
        End Get
    End Property

    Public Event ConnectSuccedChanged As EventHandler


    Public Event OnDeviceConnected As EventHandler
    Public Event OnDeviceDisconnected As EventHandler

    Public Event OnFullScreen As EventHandler
    Public Event OnStartAnnotation As EventHandler
    Public Event OnEndAnnotation As EventHandler

    Public Event WidthChanged As EventHandler(Of AirEventArgs(Of Integer))

    Public Event TipSent As EventHandler(Of AirEventArgs(Of TipInfo))
    Public Event ConnectErrorType As EventHandler(Of ConnectVncErrorType)
    Private m_IsInitVariable As Boolean = False
    Private m_Socket As AirSocket

    Public Sub New(app As quameVik.Components.IApplication, sck As AirSocket, sosParent As Form)

        ' 此调用是设计器所必需的。
        Me.SuspendLayout()
        InitializeComponent()

        Me.TopMost = False
        ' The window is owned by the host's parent form, so it stays in front of it and is
        ' minimized and closed with it. Without sosParent, or when it has no parent form,
        ' the window has no owner.
        If sosParent IsNot Nothing Then Me.Owner = sosParent.ParentForm
        ' The socket given here carries the start, frame and stop requests of the mirror. ShowVNC
        ' passes AirSocket.Instance when its caller gives none, but the constructor itself stores
        ' whatever it receives.
        m_Socket = sck
        Me.ResumeLayout(False)



        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    ''' <summary>
    ''' Shared event raised after a form is added to or removed from the playing list.
    ''' </summary>
    Shared Event PlayingListChanged As EventHandler

    ''' <summary>
    ''' Holds at most one form per device ID. The dictionary is not thread-safe and these shared
    ''' methods take no lock, so calls must come from one thread at a time.
    ''' </summary>
    Shared ReadOnly Property DictPlayingVNC() As New Dictionary(Of String, frmVNC)
    Private Shared mDictVNC As New Dictionary(Of String, frmVNC)
    Private Shared mListVNC As New List(Of frmVNC)
    Public Shared VNCDeviceStatus As AirDeviceStatus = Nothing
    Private Shared mDictDeviceName As New Dictionary(Of String, String)
    Private Shared mDictDeviceState As New Dictionary(Of String, Boolean)
    Private Shared mblnIsShowingTip As Boolean = False
    ''' <summary>
    ''' Shared field initializers run once when the class is first used, so touching any shared
    ''' member of frmVNC creates this form.
    ''' </summary>
    Private Shared mUSBDeviceControl As New frmUSBDeviceControl(Nothing)

    ''' <summary>
    ''' Replaces or adds the form for its device ID without telling the server or raising
    ''' PlayingListChanged; AddPlayingVNC does both.
    ''' </summary>
    Shared Sub UpdatePlaying(vnc As frmVNC)
        If DictPlayingVNC.ContainsKey(vnc.Device.ID) Then
            DictPlayingVNC(vnc.Device.ID) = vnc
        Else
            DictPlayingVNC.Add(vnc.Device.ID, vnc)
        End If

    End Sub

    ''' <summary>
    ''' Registers the form as the one playing for its device; a second form for the same ID replaces
    ''' the first. vnc.Device must be set, or the lookup throws.
    ''' </summary>
    Shared Sub AddPlayingVNC(vnc As frmVNC)
        If DictPlayingVNC.ContainsKey(vnc.Device.ID) Then
            DictPlayingVNC(vnc.Device.ID) = vnc
        Else
            DictPlayingVNC.Add(vnc.Device.ID, vnc)
        End If
        ' The device is stored first, so the ID list sent to the server already includes it; a
        ' replaced entry keeps one key, so the list has no duplicate IDs.
        vnc.SendListeningToServer(DictPlayingVNC.Keys.ToList(), Nothing)
        If vnc.GetDevice IsNot Nothing AndAlso vnc.GetDevice.IsIOS Then
            frmAirPlay.AddIOSListeningVNC(vnc)
        End If
        ' Raised with Nothing as sender and args; handlers must read DictPlayingVNC to learn the
        ' current list.
        RaiseEvent PlayingListChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Looks the form up by its device ID, so the form must still have a Device. The client is told
    ''' of the change only when an entry was actually removed.
    ''' </summary>
    Shared Sub RemovePlayingVNC(vnc As frmVNC)
        If DictPlayingVNC.ContainsKey(vnc.Device.ID) Then
            DictPlayingVNC.Remove(vnc.Device.ID)

            ' The list is taken after removal, so it no longer holds this device's ID; nothing is
            ' sent when the device was not in the table.
            vnc.SendListeningToClient(DictPlayingVNC.Keys.ToList())

        End If
        ' Raised even when nothing was removed, so listeners can see the event with an unchanged
        ' list.
        RaiseEvent PlayingListChanged(Nothing, Nothing)
    End Sub

    Public Shared Event OnConnectSuccess As EventHandler(Of AirEventArgs)

    Public Event OnRemotePermissionDenied As EventHandler

    Public Property NormalSize As Size

    Public ReadOnly Property TopHeight As Integer

    Public Property TabControl As frmAirTabControl

    ''' <summary>
    ''' Handles clauses on this field are rewired when a different host is assigned.
    ''' </summary>
    Public WithEvents ParentHostForm As IAirMirrorHost

    Private Property IsLoaded As Boolean

    ''' <summary>
    ''' Hides the Home, Back and Recent buttons when the screenshot helper finishes, but only if its
    ''' package is listed in InstalledApps and all three buttons exist; otherwise none is hidden. A
    ''' False argument leaves the buttons as they are.
    ''' </summary>
    Private Sub OnScreenshotMethodFinished(blnFinished As Boolean)
        If blnFinished Then

            ' Buttons are found by comparing each Tag with the DictWidgets entry for the widget
            ' key, so a button whose Tag differs is treated as absent.
            Dim bt = pnlWidgets.Controls.OfType(Of Button)().Where(Function(item) item.Tag = DictWidgets(WidgetKeyEnum.BottomStart)).FirstOrDefault()

            Dim btnHome = pnlWidgets.Controls.OfType(Of Button)().Where(Function(item) item.Tag = DictWidgets(WidgetKeyEnum.BottomHome)).FirstOrDefault()
            Dim btnBack = pnlWidgets.Controls.OfType(Of Button)().Where(Function(item) item.Tag = DictWidgets(WidgetKeyEnum.BottomReturn)).FirstOrDefault()
            Dim btnMulti = pnlWidgets.Controls.OfType(Of Button)().Where(Function(item) item.Tag = DictWidgets(WidgetKeyEnum.BottomRecent)).FirstOrDefault()


            If Me.Device.InstalledApps.Contains(AirMethod.ScreenshotMethod.ApplicationInfo.Package) AndAlso btnBack IsNot Nothing AndAlso btnHome IsNot Nothing AndAlso btnMulti IsNot Nothing Then

                btnHome.Visible = False
                btnBack.Visible = False
                btnMulti.Visible = False

            End If
        End If
    End Sub

    Public ReadOnly Property ToolHeight As Integer

    Private mDevice As AirDevice

    Public Property Device As AirDevice
        Get
            Return mDevice
        End Get
        Set(value As AirDevice)
            ' mDevice is stored before the checks below, so they read the new device; a Nothing
            ' value throws on the next line. A device without a product name has no cached apps.
            mDevice = value

            ' CloseParent is only ever set to True here and never cleared, so assigning a device
            ' without the flag after one with it leaves it True.
            If Device.CloseParent Then
                CloseParent = True
            End If

            Dim objInstalledApps = Config.GetValue("AirMirror_InstalledApps", String.Empty)


            ' This guards only against Nothing or a non-string value; the cached text maps product
            ' names to app lists and is parsed again on every assignment.
            If objInstalledApps IsNot Nothing AndAlso TypeOf objInstalledApps Is String Then

                Dim dictInstalledApps = parser.LoadFromString(objInstalledApps)
                ' A device whose product name has no cached entry keeps its current InstalledApps
                ' unchanged.
                If Me.Device.ProductName IsNot Nothing AndAlso dictInstalledApps.ContainsKey(Me.Device.ProductName) Then

                    Dim lst = dictInstalledApps(Me.Device.ProductName)
                    ' Each assignment of Device subscribes again in whichever branch runs, so
                    ' assigning twice makes OnScreenshotMethodFinished run twice for each finished
                    ' event.
                    AddHandler AirMethod.ScreenshotMethod.OnFinished, AddressOf OnScreenshotMethodFinished


                    ' AddRange appends, so names already in InstalledApps are duplicated;
                    ' OnScreenshotMethodFinished checks this list for the helper package.
                    Device.InstalledApps.AddRange(lst)

                Else
                    AddHandler AirMethod.ScreenshotMethod.OnFinished, AddressOf OnScreenshotMethodFinished

                End If
            Else
                AddHandler AirMethod.ScreenshotMethod.OnFinished, AddressOf OnScreenshotMethodFinished

            End If
        End Set
    End Property

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
    End Sub

    Private Sub frmVNC_Load(sender As Object, e As EventArgs) Handles Me.Load
        InitPhoneView()
        StartMirror()
    End Sub

    Private Sub frmVNC_Paint(sender As Object, e As PaintEventArgs)

    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        MyBase.OnFormClosing(e)
        ' Resources are released only when the close goes ahead. A KeepAlive close that was turned
        ' into a hide keeps the mirror thread, recording and registration running.
        If Not e.Cancel Then ReleaseResources()
    End Sub

    Private Sub frmVNC_FormClosing(sender As Object, e As FormClosingEventArgs)

    End Sub

    Private Sub frmVNC_KeyDown(sender As Object, e As KeyEventArgs)
        ' Every key goes to the phone as its key code; the phone types the character it stands for.
        Dim args As New scEventKeyArgs(e)
        SendInput(Sub() mDevice.MobileData.SendKeyboard(EventKeyboard.KeyDownAndUp, args))
        e.SuppressKeyPress = True
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
    End Sub

    Protected Overrides Sub BeforeFormShow()
        MyBase.BeforeFormShow()
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
    End Sub

    Public Shared Sub ShowVNC(sck As AirSocket, app As quameVik.Components.IApplication, sosParent As Form)

    End Sub

    ''' <summary>
    ''' A Nothing device counts as not playing, so ShowVNC and BringVNCToFront can pass their
    ''' argument straight in without a check of their own.
    ''' </summary>
    Public Shared Function IsContains(dev As AirDevice) As Boolean
        Return dev IsNot Nothing AndAlso DictPlayingVNC.ContainsKey(dev.ID)
    End Function

    ''' <summary>
    ''' Opens the mirror of dev, or brings its open mirror to the front.
    ''' </summary>
    Public Shared Function ShowVNC(sck As AirSocket, dev As AirDevice, blnIsInline As Boolean, app As quameVik.Components.IApplication, sosParent As Form) As frmVNC
        If dev Is Nothing Then Return Nothing
        ' A form that is still registered but already disposed is not reused. The code falls
        ' through and creates a new form, and AddPlayingVNC then overwrites the stale entry under
        ' the same ID.
        If IsContains(dev) AndAlso Not DictPlayingVNC(dev.ID).IsDisposed Then
            BringVNCToFront(dev)
            Return DictPlayingVNC(dev.ID)
        End If
        ' IsInline is set before Device, and AddPlayingVNC runs before Show. So the form is
        ' registered and has its device before Load runs InitPhoneView and StartMirror, both of
        ' which read mDevice.
        Dim vnc As New frmVNC(app, If(sck, AirSocket.Instance), sosParent)
        vnc.IsInline = blnIsInline
        vnc.Device = dev
        AddPlayingVNC(vnc)
        vnc.Show()
        Return vnc
    End Function

    Public Shared Sub ResizeVNC(dev As AirDevice, sizeNew As Size, Optional bIsDpiRotate As Boolean = False)

    End Sub

    Public Shared Function ShowVNC(sck As AirSocket, dev As AirDevice) As Boolean
        ' Returns False only for a Nothing device, because the full overload returns a form in
        ' every other case, either the existing one or a new one.
        Return ShowVNC(sck, dev, False, Nothing, Nothing) IsNot Nothing
    End Function

    Public Shared Sub BringVNCToFront(dev As AirDevice)
        If Not IsContains(dev) Then Return
        Dim vnc As frmVNC = DictPlayingVNC(dev.ID)
        ' Restoring from Minimized before BringToFront matters because a minimized window stays on
        ' the taskbar even when activated. The change also fires Resize, which lets OnFormResize
        ' resume the paused mirror.
        If vnc.WindowState = FormWindowState.Minimized Then vnc.WindowState = FormWindowState.Normal
        If Not vnc.Visible Then vnc.Show()
        vnc.BringToFront()
        vnc.Activate()
    End Sub

    Public Sub ShowInitPhone()
    End Sub
    Public Sub HideInitPhone()
    End Sub

    Public Sub StopSendImage()

    End Sub

    Private Sub InitPhoneView()
        ' This assigns the backing field of the read-only AirMirrorControl property. The control
        ' fills the client area, and SwitchToFull and SwitchToNormal later move this same instance
        ' between this form and the full-screen form.
        _AirMirrorControl = New ucAirMirrorControl() With {.Dock = DockStyle.Fill}
        Me.Controls.Add(_AirMirrorControl)
        Me.FormBorderStyle = FormBorderStyle.Sizable
        ' Starting client size for the window. ResizeForm, Zoom and DoRotate all change it later
        ' by adding differences to this size.
        Me.ClientSize = New Size(380, 720)
        SetTitle(mDevice.DeviceName)
        ' The three picture mouse events are forwarded as Press, Update and Release. SendMouse
        ' scales their coordinates from the frame to the phone's screen before queueing them.
        AddHandler _AirMirrorControl.ScreenImageMouseDown, Sub(s, e) SendMouse(e, MouseEventType.Press)
        AddHandler _AirMirrorControl.ScreenImageMouseMove, Sub(s, e) SendMouse(e, MouseEventType.Update)
        AddHandler _AirMirrorControl.ScreenImageMouseUp, Sub(s, e) SendMouse(e, MouseEventType.Release)
        AddHandler _AirMirrorControl.FormKeyDown, AddressOf frmVNC_KeyDown
        AddHandler _AirMirrorControl.BackClick, AddressOf BackClick
        AddHandler _AirMirrorControl.HomeClick, AddressOf HomeClick
        AddHandler _AirMirrorControl.TaskListClick, AddressOf TaskListClick
        AddHandler _AirMirrorControl.InputClick, AddressOf OnInputClick
        AddHandler _AirMirrorControl.ShowQuality, AddressOf ShowQuality
        AddHandler _AirMirrorControl.AmendRotate, Sub() Rotate()
        AddHandler _AirMirrorControl.FullClick, AddressOf fullScreenVNCForm_FullClick
        AddHandler _AirMirrorControl.ScreenshotClick, Sub() _AirMirrorControl.BeginAnnotation()
        AddHandler _AirMirrorControl.StartAnnotation, Sub() RaiseEvent OnStartAnnotation(Me, EventArgs.Empty)
        AddHandler _AirMirrorControl.AnnotationFinished, AddressOf OnAnnotationFinished
        AddHandler _AirMirrorControl.TranscribeClick, AddressOf OnTranscribeClick
        AddHandler _AirMirrorControl.SaveAsClick, AddressOf OnSaveAsClick
        ' Copies the last image the control refreshed, which is the frame it displays, not the
        ' annotated picture.
        AddHandler _AirMirrorControl.SaveToClip, Sub() Clipboard.SetImage(_AirMirrorControl.mImgRefresh)
        AddHandler _AirMirrorControl.OpenFolder, Sub() Process.Start(quameVik.CoreFoundation.Folder.ScreenShotFolder)
        ' Resize and VisibleChanged share one handler, so minimizing, restoring, hiding and
        ' showing all pass through OnFormResize. That handler acts only when the pause state
        ' actually changes.
        AddHandler Me.Resize, AddressOf OnFormResize
        AddHandler Me.VisibleChanged, AddressOf OnFormResize
        ' The action menu is created last, after the mirror control exists, because its handlers
        ' call into _AirMirrorControl.
        InitActionMenu()
    End Sub

    Private Sub ReleasePhoneView()

    End Sub


    Public Shared Sub ClearForm()
    End Sub

    Private Sub ParentForm_Closed(sender As Object, e As EventArgs)

    End Sub

    Private mCloseType As CloseVNCType = CloseVNCType.None

    ''' <summary>
    ''' Closing asks whether to close the mirror or keep it in the background (hidden, paused), unless
    ''' the choice was kept with "don't ask again" (AirSetting.AirMirrorCloseType) or CloseVNC names it.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
        If pblnCancelClose Then Return
        ' A type passed through CloseVNC takes priority over the stored setting. mCloseType is
        ' then reset to None, so the next close that does not go through CloseVNC falls back to
        ' the setting or to the dialog.
        Dim type As CloseVNCType = If(mCloseType <> CloseVNCType.None, mCloseType, CType(AirSetting.AirMirrorCloseType, CloseVNCType))
        mCloseType = CloseVNCType.None
        If type = CloseVNCType.None Then
            Using frm As New frmCloseAirMirrorHint(AirMirrorMode.Mirror)
                ' Any result other than OK, such as closing the dialog, cancels the close and
                ' leaves the window as it was.
                If frm.ShowDialog(Me) <> DialogResult.OK Then
                    pblnCancelClose = True
                    Return
                End If
                type = If(frm.Selected = "KeepAlive", CloseVNCType.KeepAlive, CloseVNCType.DirectClose)
                ' With "don't ask again" ticked, the choice is written to
                ' AirSetting.AirMirrorCloseType, and later closes skip the dialog.
                If frm.NoHint Then AirSetting.AirMirrorCloseType = type
            End Using
        End If
        ' KeepAlive cancels the close and hides the window. Hiding fires VisibleChanged, so
        ' OnFormResize pauses the mirror and hides the action menu, while the mirror thread and
        ' the playing registration stay alive.
        If type = CloseVNCType.KeepAlive Then
            pblnCancelClose = True
            Me.Hide()
        End If
    End Sub



    ''' <summary>
    ''' Recording is stopped first, so that the file stream is closed and its conversion queued
    ''' before the mirror stops. Full screen is then left so that the mirror control returns, the
    ''' action menu is closed and unregistered, and finally the device leaves the playing table. An
    ''' exception at any step is logged, and the steps after it are skipped.
    ''' </summary>
    Private Sub ReleaseResources()
        Try
            StopRecording()
            StopMirror()
            ' Leaving full screen this way also raises OnFullScreen, so listeners see the state go
            ' back to normal during closing.
            If mFullForm IsNot Nothing Then SwitchoverFullNormal(False)
            frmActionMenu.GetActionMenu(mDevice)?.Close()
            frmActionMenu.RemoveActionMenu(mDevice)
            RemovePlayingVNC(Me)
        Catch ex As Exception
            AirLog.Log(AirModelKey.Android, AirLogLevel.Error, ex.ToString())
        End Try
    End Sub

    Public Sub CloseVNC(type As CloseVNCType)
        ' Setting mCloseType before Close lets BeforeFormClose use this type instead of asking.
        ' For example, DirectClose closes the window even when the stored setting says KeepAlive.
        mCloseType = type
        Me.Close()
    End Sub


    Public Sub btnCancel_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub CloseConnection()

    End Sub

    Private Sub StopConnection()

    End Sub

    Private Sub DisposeControls()

    End Sub

    Private Sub OnMinimizeClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnMaximizeClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnCloseClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnPopupClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnEmbedClick(sender As Object, e As EventArgs)

    End Sub


    Public Sub GotoEmbedded(Optional blnCanSwithToNormal As Boolean = True)


    End Sub

    Private Sub DoGotoEmbedded()

    End Sub


    Private Sub SetTitle(strTitle As String)
        Select Case True
            ' For an iOS device the title is left as it is, and only other devices get the text.
            ' Device must already be set, or this line throws.
            Case Not Device.IsIOS
                Me.Text = strTitle
        End Select
    End Sub

    Private Sub DisposeControl(ctlParent As Control)
        ' The check uses the exact runtime type, so controls derived from TabPage are not skipped.
        If ctlParent.GetType() Is GetType(TabPage) OrElse ctlParent.GetType Is GetType(ToolTip) Then
            Exit Sub
        End If

        ' Leaves are disposed directly; a control with children is not disposed itself, only its
        ' descendants.
        If Not ctlParent.HasChildren Then
            ctlParent.Dispose()
            Exit Sub
        End If


        For Each ctrl In ctlParent.Controls
            Dim ctl = CType(ctrl, Control)
            DisposeControl(ctl)
        Next

    End Sub

    Private Sub OnTitleMouseDown(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub OnTitleMouseClick(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub OnTitleMouseMove(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub InitTitleBar()

    End Sub

    Private Sub OnPrepareIOSConnect(sender As Object, e As EventArgs)

    End Sub


    Private Sub ConnectIOSDevice()

    End Sub

    Private Sub ConnectAndroidDevice()

    End Sub

    Private Sub ConnectWifiDevice()

    End Sub

    Private Sub OnConnectTimerTick(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnRefreshTimerTick(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnDeviceStatusChanged(sender As Object, e As AirEventArgs)

    End Sub


    Private Sub SetDeviceInfo(dev As AirDevice)

    End Sub

    Private Sub ShowConnecting()

    End Sub
    Private Sub ShowConnected()
        ' Called from the frame handler only while ConnectSucced is False, so OnDeviceConnected
        ' fires once per connection, on the first drawn frame.
        ConnectSucced = True
        RaiseEvent OnDeviceConnected(Me, EventArgs.Empty)
    End Sub

    Private Sub ShowDisconnected()

    End Sub

    Private Sub ShowConnectFailed()
        ConnectSucced = False
        ' The title shows the device name followed by the remote tip text, so the failure can be
        ' seen in the title bar.
        SetTitle(mDevice.DeviceName & " - " & LanguageManager.Instance.Remote_AirMirror_Tips)
    End Sub

    Private Sub ShowWaiting()

    End Sub

    Private Sub ShowAuthorizing()

    End Sub


    Private Sub ShowPermissionDenied()

    End Sub

    Private Sub ShowInstalling()

    End Sub
    Private Sub ShowInstallFailed()

    End Sub
    Private Sub ShowDriverMissing()

    End Sub
    Private Sub ShowUsbDebugOff()

    End Sub
    Private Sub ShowTrustRequired()
    End Sub
    Private Sub ShowRetry()

    End Sub

    Private Sub ShowRestart()

    End Sub

    Private Sub HideStatus()
    End Sub
    Private Sub SetStatusText(strText As String, clr As Color)

    End Sub

    Public Sub StartConnectUSBiOSDevice()

    End Sub

    Public Sub StartConnectUSBAndroidDevice()
    End Sub
    Public Sub StartInstallUSBAndroidDeviceDriver()

    End Sub

    Public Sub StartConnectDevice()
    End Sub

    Public Sub RestartConnectDevice()

    End Sub
    Private Function CheckDevice(dev As AirDevice) As Boolean
        Return True
    End Function


    Public Shared Function CanConnectVnc(dev As AirDevice) As Boolean

        Return True
    End Function
    Public ReadOnly Property IsVirtualDisplay As Boolean
        Get

            Return True
        End Get
    End Property
    Public ReadOnly Property IsCamera As Boolean
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property IsAirMirror As Boolean
        Get
            Return True
        End Get
    End Property

    Private Sub ConnectReturnFailed(errorType As ConnectVncErrorType, result As InstallPluginResult)
    End Sub

    Private Function GetInitStateText(state As AirMirrorInitState, ByRef blnError As Boolean) As Object

    End Function

    Private Function GetVDSErrorText(err As VDSError) As Object

    End Function

    Private Sub ResetConnectState()
    End Sub

    Private Function GetConnectErrorType() As ConnectVncErrorType
        Return Nothing
    End Function
#Region "Begin connect"

    Private Sub BeginConnect()
    End Sub

    Private Sub BeginConnectUSB()
    End Sub

    Private Function CheckConnectCondition() As Boolean
        Return True
    End Function

    Private Sub BeginConnectRemote()
    End Sub

#End Region

    Private Sub InstallReturnFailed(errorType As ConnectVncErrorType, result As InstallPluginResult)

    End Sub


    Public Property ErrorType As ConnectVncErrorType


    Public Sub InitDeviceVal()


    End Sub

    Private Sub InstallPlugin()

    End Sub

    Private Sub InstallDriver()

    End Sub

    Private Sub CheckDriver()


    End Sub


    Private Sub OnInstallDriverProgress(sender As Object, e As UsbDriverEventArgs)
    End Sub

    Public Function CheckFormIsMinisize(ctl As Control) As Boolean

        Return True

    End Function


    Private Sub OnAirPlayDeviceConnected(sender As Object, e As AirPlayDevice)


    End Sub

    Private Sub OnAirPlayDeviceDisconnected(sender As Object, e As AirPlayDevice)

    End Sub
    Private Sub OnUsbDeviceConnected(sender As Object, e As UsbDeviceArgs)

    End Sub
    Private Sub OnUsbDeviceDisconnected(sender As Object, e As UsbDeviceArgs)

    End Sub


    Private Sub RefreshDeviceState()

    End Sub


    Private Sub ChangeDevice(dev As AirDevice)


    End Sub

    Private Function IsDeviceOnline() As Boolean
        Return True
    End Function

    Private Sub OnTopMaxTimerTick(sender As Object, e As EventArgs)

    End Sub
    Public Sub SetTopMax()

    End Sub

    Private Sub ShowConnectError(errorType As ConnectVncErrorType)
    End Sub

    Private Sub HandleConnectSuccess()

    End Sub


    Private Sub OnMirrorStateChanged(sender As Object, e As AirEventArgs)

    End Sub
    Private Sub OnScreenshotReceived(sender As Object, e As AirScreenshotArgs)
        ' Each region is drawn into the screen at its place; a region at the origin with another
        ' size starts a new screen (first frame, rotation, quality).
        Dim frame As Bitmap
        ' The old rotation is taken before the regions are read, so the UI step afterwards can
        ' compare it with the rotation of the last region in this batch.
        Dim rotationOld As RotateFlipType = mPhoneRotation
        SyncLock mFrameLock
            For Each shot In e.Screenshots
                ' For example, the first region at (0,0) sized 1080x2340 creates the screen
                ' bitmap. A later region at (0,500) sized 1080x100 is drawn into that bitmap. A
                ' region at (0,0) sized 2340x1080, after the phone turns, replaces it with a new
                ' one.
                If mScreenImage Is Nothing OrElse (shot.Rectangle.Location = Point.Empty AndAlso shot.Rectangle.Size <> mScreenImage.Size) Then
                    mScreenImage?.Dispose()
                    mScreenImage = New Bitmap(shot.Rectangle.Width, shot.Rectangle.Height)
                End If
                Using g As Graphics = Graphics.FromImage(mScreenImage)
                    g.DrawImage(shot.Image, shot.Rectangle)
                End Using
                mPhoneRotation = shot.RotateAngle
                ' Each region's image is disposed once it has been drawn, because the composed
                ' screen now holds its pixels.
                shot.Dispose()
            Next
            ' Returning inside SyncLock still releases the lock. When no region built a screen,
            ' nothing is shown and no recording frame is written.
            If mScreenImage Is Nothing Then Return
            ' The UI thread gets its own copy of the screen, so the mirror thread can keep drawing
            ' into mScreenImage while the control displays the copy.
            frame = New Bitmap(mScreenImage)
            If mRecordStream IsNot Nothing Then
                ' Each frame goes into the recording file as one JPEG. The write happens under the
                ' same lock StopRecording takes to close the stream, so a frame is never written
                ' to a closed stream. mRecordFrames later sets the frame rate.
                frame.Save(mRecordStream, Imaging.ImageFormat.Jpeg)
                mRecordFrames += 1
            End If
        End SyncLock
        ' Everything that touches controls runs on the UI thread through BeginInvoke. The frame
        ' handler itself runs on the mirror thread and does not wait for the UI.
        Me.BeginInvoke(New Action(Sub()
                                      If Not ConnectSucced Then ShowConnected()
                                      ' RotateFlipType counts quarter turns from 0 to 3, so this
                                      ' gives the turn between the two rotations. For example, an
                                      ' old rotation of Rotate270 (3) and a new one of RotateNone
                                      ' (0) give (0 - 3 + 4) Mod 4 = 1, which is one quarter turn.
                                      If mPhoneRotation <> rotationOld Then OnRotationChanged(Me, New AirEventArgs(Of Integer)((CInt(mPhoneRotation) - CInt(rotationOld) + 4) Mod 4))
                                      ' The recording tip shows the time since recording began.
                                      ' For example, 75 seconds is shown as 01:15. When no
                                      ' recording runs, mRecordTip is Nothing and nothing is
                                      ' shown.
                                      mRecordTip?.SetText((DateTime.Now - mRecordStart).ToString("mm\:ss"))
                                      _AirMirrorControl.RefreshImage(frame)
                                  End Sub))
    End Sub

    Private Sub OnConnectError(code As AirErrorCode)

    End Sub

    Private Sub OnConnectCompleted(code As AirErrorCode, lngUseTime As Long)
    End Sub
    Public Shared Sub SendStreamingLog(rtcError As RTCError, dev As AirDevice)

    End Sub
    Public Sub SendControlLog(code As AirErrorCode, lngUseTime As Long)
    End Sub
    Private Sub OnVDSError(err As VDSError)

    End Sub

    Private Sub SendVDSLog(err As VDSError, lngUseTime As Long)


    End Sub

    Private Sub OnControlError(code As AirErrorCode)

    End Sub
    Private Sub OnControlCompleted(blnSucceed As Boolean, code As AirErrorCode, lngUseTime As Long)

    End Sub

    Private Sub SendConnectLog(code As AirErrorCode, lngUseTime As Long)


    End Sub
    Private Sub OnStreamingError(code As AirErrorCode)

    End Sub

    Private Sub OnStreamingCompleted(blnSucceed As Boolean, code As AirErrorCode, lngUseTime As Long)

    End Sub

    Private Sub ShowReconnect(Optional code As AirErrorCode = 40000)

    End Sub


    Private Sub Reconnect()

    End Sub

    Private Sub OnReconnectClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnCancelReconnectClick(sender As Object, e As EventArgs)
    End Sub


    Private Sub StartVDS()

    End Sub

    Private Sub StopVDS()

    End Sub
    Private Sub RestartVDS()

    End Sub
    Private Sub OnVDSTimerTick(sender As Object, e As EventArgs)

    End Sub
    Private Sub StartMirror()
        ' A running mirror thread is left alone, so a second call does not start a second loop or
        ' a second input thread.
        If mMirrorThread IsNot Nothing Then Return
        ' The device the main window hands over may not have been linked through this object.
        If mDevice.DeviceData Is Nothing Then mDevice.DeviceData = New AirMobileData(mDevice)
        ' The flag is cleared before the thread starts, so the loop's first check does not see a
        ' stop left over from an earlier StopMirror.
        mIsMirrorStopped = False
        mMirrorThread = New Thread(AddressOf MirrorThread) With {.IsBackground = True}
        mMirrorThread.Start()
        ' The input thread runs each queued action in order and blocks while the queue is empty.
        ' The enumeration ends once CompleteAdding has been called and the queue has drained.
        Dim threadInput As New Thread(Sub()
                                          For Each act In mInputQueue.GetConsumingEnumerable()
                                              act()
                                          Next
                                      End Sub) With {.IsBackground = True}
        threadInput.Start()
    End Sub
    Private Sub StopMirror()
        If mMirrorThread Is Nothing Then Return
        ' The mirror loop sees the flag at its next check, which comes after at most one frame
        ' request and its 200 ms sleep. The frame handler is also skipped once the flag is set.
        mIsMirrorStopped = True
        mMirrorThread = Nothing
        ' The stop request is queued before CompleteAdding, so it is the last input the phone
        ' receives. Inputs queued earlier still go out before it.
        SendInput(Sub() m_Socket.GetDataFromPhone(mDevice, AirSocket.URL_STOP_WEB_AIRMIRROR))
        mInputQueue.CompleteAdding()
    End Sub
    Private Sub RestartMirror()

    End Sub

    Private Sub OnMirrorTimerTick(sender As Object, e As EventArgs)

    End Sub
    Private Sub StartControl()

    End Sub

    Private Sub StopControl()

    End Sub

    Private Sub RestartControl()

    End Sub
    Private Sub OnControlTimerTick(sender As Object, e As EventArgs)

    End Sub


    Private Sub StartImageService()

    End Sub


    Private Sub StopImageService()

    End Sub

    Private Sub CheckImageService()


    End Sub

    Private Sub ShowImageServiceFailed()
    End Sub
    Private Sub ShowChannelFailed()
    End Sub

    Private Sub OnInstallPluginReturn(result As InstallPluginResult)

    End Sub
    Private Sub OnInstallApkReturn(result As InstallPluginResult)

    End Sub
    Private Sub OnInstallServiceReturn(result As InstallPluginResult)

    End Sub


    Private Sub ShowInstallGuide()

    End Sub

    Private Sub ShowErrorMessage(strTitle As String, strMessage As String)


    End Sub

    Private Sub ShowInstallResult(result As InstallPluginResult)


    End Sub


    Private Sub OnInstallGuideClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub ShowUsbDebugGuide()
    End Sub

    Private Sub ShowAuthorizeGuide()

    End Sub

    Private Sub ShowDriverGuide()
    End Sub
    Private Sub ShowPluginFailed(result As InstallPluginResult)

    End Sub
    Private Sub ShowTimeout()

    End Sub

    Private Sub OnTimeoutClick(sender As Object, e As EventArgs)

    End Sub


    Private Sub ShowNetworkError()

    End Sub

    Private Sub OnNetworkErrorClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub ShowDeviceOffline()

    End Sub

    Private Sub OnDeviceOfflineClick(sender As Object, e As EventArgs)

    End Sub


    Private Sub ShowPermissionGuide()

    End Sub

    Private Sub ShowAccessibilityGuide()

    End Sub

    Private Sub ShowScreenCaptureGuide()

    End Sub

    Private Sub ShowRootGuide()

    End Sub

    Private Sub ShowNoVipTip()

    End Sub

    Private Sub ShowFailed(Optional code As AirErrorCode = 0)

    End Sub

    Private Sub HideFailed()
    End Sub

    Private Sub OnFailedLinkClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub StartTiming()

    End Sub

    Private Sub StopTiming()

    End Sub


    Private Function GetElapsedTime() As Long

        Return 0
    End Function

    Private Sub InitToolbar()

    End Sub

    Private Sub RefreshToolbar()

    End Sub

    Private Sub InitWidgets()


    End Sub

    Private Sub RefreshWidgets()

    End Sub


    Private Sub InitTipPanel()

    End Sub

    Private Sub OnTipCloseClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnTipLinkClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub ShowUsbTip()

    End Sub

    Private Sub HideUsbTip()

    End Sub

    Private Sub RefreshUsbTip()


    End Sub


#Region "USB"

    Public Sub OnUsbChanged(sender As Object, e As UsbDeviceEventArgs)
    End Sub
    Public Sub OnUsbStateChanged(sender As Object, e As UsbDeviceEventArgs)
    End Sub

    Public Sub btnRetryADB_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub RetryADBThread(state As Object)
    End Sub

    Private Sub RetryADB()

    End Sub
    Private Sub CheckADBThread(state As Object)

    End Sub


    Private Sub OnAndroidUsbChanged(sender As Object, e As AndroidUsbEventArgs)

    End Sub
#End Region
    Public ReadOnly Property IsFullScreen As Boolean
        Get
            ' Full screen lasts exactly as long as mFullForm is set. SwitchToFull sets it, and
            ' SwitchToNormal clears it before closing the form.
            Return mFullForm IsNot Nothing
        End Get
    End Property

    Property ChangingDevice() As Boolean

    Public ReadOnly Property AirMirrorControl As ucAirMirrorControl

    Private Sub OnMirrorScreenshot(sender As Object, e As AirMirrorScreenshotArgs)

    End Sub


    Private Sub StartCheckFrame()

    End Sub

    Private Sub StopCheckFrame()

    End Sub

    Private Sub OnCheckFrameElapsed(sender As Object, e As System.Timers.ElapsedEventArgs)

    End Sub


    Private Sub StartBluetooth()

    End Sub

    Private Sub OnBluetoothConnected(sender As Object, e As BluetoothDevice)

    End Sub
    Private Sub ShowBluetoothTip()

    End Sub
    Private Sub HideBluetoothTip()

    End Sub
    Private Sub OnBluetoothTipClick(sender As Object, e As EventArgs)


    End Sub

    Public Sub SwitchoverFullNormal(blnFull As Boolean, Optional isSwitchDevicesInFullScreen As Boolean = False)
        ' OnFullScreen is raised even when the requested state was already in effect, because
        ' SwitchToFull and SwitchToNormal simply return in that case.
        If blnFull Then
            SwitchToFull()
        Else
            SwitchToNormal()
        End If
        RaiseEvent OnFullScreen(Me, EventArgs.Empty)
    End Sub

    Private Sub SwitchToFull()
        ' Only one full-screen form exists at a time, and a second request while one is open does
        ' nothing.
        If mFullForm IsNot Nothing Then Return
        mFullForm = New frmFullScreenAirMirrorControl() With {.Text = Me.Text, .KeyPreview = True}
        ' Adding the mirror control to the full-screen form takes it out of this form's Controls,
        ' because a WinForms control has one parent. The picture therefore moves instead of being
        ' duplicated.
        mFullForm.Controls.Add(_AirMirrorControl)
        ' KeyPreview lets the full-screen form see Escape before the mirror control does, and
        ' Escape goes back to the normal window.
        AddHandler mFullForm.KeyDown, Sub(s, e)
                                          If e.KeyCode = Keys.Escape Then SwitchoverFullNormal(False)
                                      End Sub
        ' If the full-screen form is closed by other means, OnFullFormClosed brings the control
        ' back.
        AddHandler mFullForm.FormClosed, AddressOf OnFullFormClosed
        mFullTool = New frmFullScreenCastTool(mDevice)
        AddHandler mFullTool.BackClick, AddressOf BackClick
        AddHandler mFullTool.HomeClick, AddressOf HomeClick
        AddHandler mFullTool.TaskListClick, AddressOf TaskListClick
        AddHandler mFullTool.ControlCenterClick, AddressOf ControlCenterClick
        AddHandler mFullTool.SendUp, AddressOf UpClick
        AddHandler mFullTool.SendDown, AddressOf DownClick
        AddHandler mFullTool.CloseScreenClick, AddressOf ScreenOnAndOffClick
        AddHandler mFullTool.CloseClick, AddressOf fullScreenVNCForm_NormalClick
        AddHandler mFullTool.ShortcutKeyClick, AddressOf ShortcutKeyClick
        mFullForm.StartPosition = FormStartPosition.Manual
        mFullForm.Bounds = Screen.FromControl(Me).Bounds
        mFullForm.Show()
        mFullTool.StartPosition = FormStartPosition.Manual
        ' The tool bar is centered horizontally at the top edge of the full-screen form. For
        ' example, on a 1920-wide screen a 400-wide tool sits at Left + (1920 - 400) \ 2 = Left +
        ' 760.
        mFullTool.Location = New Point(mFullForm.Left + (mFullForm.Width - mFullTool.Width) \ 2, mFullForm.Top)
        mFullTool.ShowTool()
        ' The owner is set so the tool stays above the full-screen form and closes and minimizes
        ' with it.
        mFullTool.Owner = mFullForm
    End Sub


    ''' <summary>
    ''' A key combination from the full-screen tool's shortcut menu goes to the phone as one key.
    ''' </summary>
    Public Sub ShortcutKeyClick(sender As Object, e As AirShortcutKeyArgs)
        ' An empty combination is ignored, so no key event is queued for it.
        If e.KeyData = Keys.None Then Return
        Dim args As New scEventKeyArgs(New KeyEventArgs(e.KeyData))
        SendInput(Sub() mDevice.MobileData.SendKeyboard(EventKeyboard.KeyDownAndUp, args))
    End Sub

    Private Sub SwitchToNormal()
        If mFullForm Is Nothing Then Return
        Dim frm As frmFullScreenAirMirrorControl = mFullForm
        ' mFullForm is cleared before frm.Close. When FormClosed then reaches OnFullFormClosed, it
        ' sees Nothing and does not call SwitchoverFullNormal again.
        mFullForm = Nothing
        ' Adding the control back here takes it out of the full-screen form before that form
        ' closes, so the control is not disposed along with it.
        Me.Controls.Add(_AirMirrorControl)
        mFullTool.Close()
        mFullTool = Nothing
        frm.Close()
    End Sub

    Private Sub OnMirrorSizeChanged(sender As Object, e As EventArgs)


    End Sub

    Private Sub OnMirrorClick(sender As Object, e As EventArgs)


    End Sub
    Private Sub OnMirrorDoubleClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnMirrorMouseEnter(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnMirrorMouseLeave(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnMirrorGotFocus(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnMirrorLostFocus(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnMirrorConnected(sender As Object, e As EventArgs)

    End Sub


    Private Sub OnMirrorDisconnected(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnMirrorImageReceived(sender As Object, e As Image)

    End Sub

    Private Sub OnControlConnected(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnControlDisconnected(sender As Object, e As EventArgs)
    End Sub
    Private Sub OnControlClosed(sender As Object, e As EventArgs)

    End Sub
    Private Sub OnInputStarted(sender As Object, e As EventArgs)


    End Sub

    Private Sub OnInputStopped(sender As Object, e As EventArgs)
    End Sub
    Private Sub OnKeyboardShown(sender As Object, e As EventArgs)
    End Sub
    Private Sub OnKeyboardHidden(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnControlStateChanged(sender As Object, e As AirEventArgs(Of Boolean))
    End Sub

    Private Sub OnRefreshUI(sender As Object, e As RefreshUIArgs)

    End Sub

    Private Sub OnInputControlClosed(sender As Object, e As EventArgs)

    End Sub

    Public ReadOnly Property AirInputControl As AirInputControl
        Get

        End Get
    End Property
    Private Sub InitInputControl()
    End Sub

#Region "画笔"
    Private Sub OnBrushClick(sender As Object, e As EventArgs)
    End Sub

#End Region

    Private Sub OnBrushClosed(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnPromptMessage(sender As Object, e As AirEventArgs(Of PromptMessageState, Integer))
    End Sub

    Private Sub ShowPrompt()
    End Sub

    Private Sub SetNormalState(blnNormal As Boolean)

    End Sub

    Public Sub fullScreenVNCForm_NormalClick(sender As Object, e As EventArgs)
        SwitchoverFullNormal(False)
    End Sub

    Private Sub ShowNormal()

    End Sub

    Private Sub SetFullState(blnFull As Boolean)
    End Sub

    Public Sub OnMouseDownEx(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub SetToolbarVisible(blnVisible As Boolean)

    End Sub

    Private Sub ShowFull()

    End Sub

    Private Sub HideFull()

    End Sub

    Public Sub fullScreenVNCForm_FullClick(sender As Object, e As EventArgs)
        ' Toggles the mode: without a full-screen form this goes to full screen, and with one it
        ' goes back to normal.
        SwitchoverFullNormal(mFullForm Is Nothing)
    End Sub

    Private Sub OnFullFormClosed(sender As Object, e As EventArgs)
        ' Only when full screen is still recorded, meaning the form was closed from outside
        ' SwitchToNormal.
        If mFullForm IsNot Nothing Then SwitchoverFullNormal(False)
    End Sub

    Private Sub OnFullFormResize(sender As Object, e As EventArgs)

    End Sub
    Private Sub OnImageChanged(sender As Object, e As AirEventArgs(Of System.Drawing.Image))

    End Sub

    Private Sub OnScreenSizeChanged(sender As Object, e As AirEventArgs(Of Size))
    End Sub

    ''' <summary>
    ''' The phone turned by e.Value quarter turns: with "Follow phone rotation" on, the window turns with it.
    ''' </summary>
    Private Sub OnRotationChanged(sender As Object, e As AirEventArgs(Of Integer))
        ' Only an odd number of quarter turns changes whether the picture is upright or lying, so
        ' a half turn (2) leaves the window as it is. The config value acts as the "follow
        ' rotation" switch.
        If Config.ConfigHandler.GetiPhoneRotation(Nothing) AndAlso e.Value Mod 2 = 1 Then DoRotate()
    End Sub


    ''' <summary>
    ''' Sizes the window so that the phone's picture gets the size sizeNew.
    ''' </summary>
    Private Sub ResizeForm(sizeNew As Size)
        ' The window's client size grows or shrinks by the difference between the target and the
        ' current picture size. For example, a 360x780 picture with target 450x975 adds 90 to the
        ' width and 195 to the height. The frame around the picture keeps its size.
        Dim sizePicture As Size = _AirMirrorControl.pbScreenImage.Size
        Me.ClientSize = New Size(Me.ClientSize.Width + sizeNew.Width - sizePicture.Width, Me.ClientSize.Height + sizeNew.Height - sizePicture.Height)
    End Sub

    Public Sub EnableListening(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnListeningStateChanged(sender As Object, e As AirEventArgs(Of Integer))

    End Sub


    Private Sub ListeningThread(state As Object)

    End Sub

    Private Sub MicrophoneThread(state As Object)

    End Sub

    Public Sub ControlHelpClick(sender As Object, e As EventArgs)

    End Sub
    Private Sub ShowChildForm(frm As Form)
    End Sub


    Private Sub OnRemoteSupportTip(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnTipLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
    End Sub
#Region "tbMessageBox close"
    Private Sub OnPermissionMessageClosed(msg As tbMessageBox)

    End Sub

    Private Sub OnDriverMessageClosed(msg As tbMessageBox)


    End Sub


    Private Sub OnRestartMessageClosed(msg As tbMessageBox)

    End Sub

#End Region
    Private Sub ShowRemoteControl(Optional blnShow As Boolean = True)

    End Sub

    Private Sub StartRemoteSupport()
    End Sub

    Private Sub StopRemoteSupport()

    End Sub

    Private Sub OnRemoteSupportStatusChanged(sender As Object, e As AirEventArgs)
    End Sub

    Private Sub ShowRemoteWaiting()
    End Sub

    Private Sub ShowRemoteAccepted()

    End Sub

    Private Sub ShowRemoteRejected()
    End Sub

    Private Sub ShowRemoteTimeout()
    End Sub

    Private Sub ShowRemoteDisconnected()

    End Sub

    Private Sub HideRemoteTip()

    End Sub

    Private Sub OnRemoteAcceptClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnRemoteRejectClick(sender As Object, e As EventArgs)


    End Sub

    Private Sub OnRemoteCancelClick(sender As Object, e As EventArgs)

    End Sub
    Private Sub OnRemoteRetryClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnRemoteCloseClick(sender As Object, e As EventArgs)

    End Sub


#Region "failed button click"

#End Region


    Private Sub OnHelpClick(sender As Object, e As EventArgs)
    End Sub
    Private Sub OnHelpLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
    End Sub
    Private Sub OnDriverTimerTick(sender As Object, e As EventArgs)
    End Sub

    Private Sub RestartComputer()
    End Sub

    Private Sub SetControlStyle(ctl As Control)

    End Sub


    Private Sub OnSettingsLoaded(sender As Object, e As AirEventArgs)
    End Sub

    Private Sub ApplySettings()

    End Sub

    Private Sub ApplyQuality()
        ' The new definition goes to the mirror control and, when one is open, to the device's
        ' action menu. MirrorThread reads the definition on every request, so the next frame
        ' request already uses it.
        _AirMirrorControl.ChangeQuality(mDevice.AirMirror.Definition)
        frmActionMenu.GetActionMenu(mDevice)?.Definition(mDevice.AirMirror.Definition)
    End Sub


    Private Sub ApplySound()

    End Sub

    Private Sub StartThread(threadStart As ParameterizedThreadStart, state As Object)

    End Sub


    Private Sub QualityThread(state As Object)


    End Sub

    Public Sub ShowQuality(sender As Object, e As EventArgs)
        ' The dialog opens with the current definition and offers LD, SD and HD. Nothing changes
        ' unless it returns OK.
        Using frm As New frmAirMirrorSwitchQuality(mDevice.AirMirror.Definition, ScreenshotDefinition.LD, ScreenshotDefinition.SD, ScreenshotDefinition.HD)
            If frm.ShowDialog(Me) = DialogResult.OK Then
                mDevice.AirMirror.Definition = frm.Quality
                ApplyQuality()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The rotate button turns the window by a quarter to fit a picture the phone shows turned.
    ''' </summary>
    Public Sub Rotate()
        DoRotate()
    End Sub

    Private Sub OnQualityClosed(sender As Object, e As EventArgs)
    End Sub
    ''' <summary>
    ''' Turns the window to follow the picture: the room for the picture gets its sides swapped when
    ''' it lies the other way from the phone's frame.
    ''' </summary>
    Private Sub DoRotate()
        Dim sizeFrame As Size
        SyncLock mFrameLock
            ' Without a frame there is no orientation to compare against, so the window is left
            ' unchanged.
            If mScreenImage Is Nothing Then Return
            sizeFrame = mScreenImage.Size
        End SyncLock
        Dim sizeRoom As Size
        With _AirMirrorControl
            ' The room for the picture is the control's client area minus the annotation and
            ' function panels, each counted only while visible.
            sizeRoom = New Size(.ClientSize.Width, .ClientSize.Height - If(.pnlAnnotation.Visible, .pnlAnnotation.Height, 0) - If(.pnlFunction.Visible, .pnlFunction.Height, 0))
        End With
        ' When the frame and the room are both wide, or both tall, they already match and nothing
        ' changes. A square counts as tall on both sides.
        If (sizeFrame.Width > sizeFrame.Height) = (sizeRoom.Width > sizeRoom.Height) Then Return
        ' Width and height of the room are swapped by adding their difference to the window. For
        ' example, a 1080x2340 frame in a 800x400 room makes the client 400 narrower and 400
        ' taller.
        Me.ClientSize = New Size(Me.ClientSize.Width + sizeRoom.Height - sizeRoom.Width, Me.ClientSize.Height + sizeRoom.Width - sizeRoom.Height)
    End Sub

    ''' <summary>
    ''' Zooms the phone's picture by the factor; the window grows or shrinks around it.
    ''' </summary>
    Private Sub Zoom(factor As Double)
        Dim sizePicture As Size = _AirMirrorControl.pbScreenImage.Size
        ' The factor multiplies the picture size and CInt rounds the result. 1.25 followed by 0.8
        ' returns to about the old size, off by at most a pixel from rounding.
        ResizeForm(New Size(CInt(sizePicture.Width * factor), CInt(sizePicture.Height * factor)))
    End Sub
    Private Sub OnRotateTimerTick(sender As Object, e As EventArgs)
    End Sub

    Private Sub InstallUsbDriver(dev As UsbDevice)

    End Sub

    Private Sub InstallUsbDriverThread(state As Object)
    End Sub

    Private Sub OnUsbDriverInstall(sender As Object, e As UsbDriverEventArgs)
    End Sub

    Public Sub OnDoDriverDownloadInstall(e As UsbDriverEventArgs)
    End Sub


#Region "Mirror"
    ''' <summary>
    ''' Set while the mirror runs. StartMirror and StopMirror use it to tell whether a mirror is
    ''' running.
    ''' </summary>
    Private mMirrorThread As Thread
    ''' <summary>
    ''' Set by StopMirror on the UI thread and read by the mirror loop, both before each request and
    ''' before delivering a frame.
    ''' </summary>
    Private mIsMirrorStopped As Boolean
    ''' <summary>
    ''' Changed by OnFormResize. While it is set the loop keeps sleeping but asks the phone for no
    ''' frames.
    ''' </summary>
    Private mIsPaused As Boolean
    ''' <summary>
    ''' Guards the composed screen, the recording stream and the frame count. These are shared
    ''' between the mirror thread, the UI thread and DoRotate.
    ''' </summary>
    Private ReadOnly mFrameLock As New Object()
    ''' <summary>
    ''' The phone's screen composed from the received regions. It is replaced when a region at the
    ''' origin brings a new size.
    ''' </summary>
    Private mScreenImage As Bitmap
    ''' <summary>
    ''' The screen size from the start reply, in the phone's own orientation. SendMouse swaps its
    ''' sides when the phone is turned.
    ''' </summary>
    Private mPhoneSize As Size
    ''' <summary>
    ''' The rotation reported by the last drawn region, written under the frame lock by the mirror
    ''' thread.
    ''' </summary>
    Private mPhoneRotation As RotateFlipType
    ''' <summary>
    ''' Phone input waits here until the input thread started by StartMirror sends it.
    ''' CompleteAdding in StopMirror ends that thread after the queue drains.
    ''' </summary>
    Private ReadOnly mInputQueue As New System.Collections.Concurrent.BlockingCollection(Of Action)()
    Private mFullForm As frmFullScreenAirMirrorControl
    Private mFullTool As frmFullScreenCastTool
    ''' <summary>
    ''' Set only while recording runs, and toggling recording depends on whether it is Nothing.
    ''' </summary>
    Private mRecordStream As IO.FileStream
    Private mRecordFile As String
    Private mRecordTip As frmScreenRecordingTime
    Private mRecordStart As DateTime
    ''' <summary>
    ''' Frames written since recording began. StopRecording turns this count and the elapsed time
    ''' into the frame rate.
    ''' </summary>
    Private mRecordFrames As Integer

    ''' <summary>
    ''' Starts the phone's screen stream, then asks for frames at the chosen quality until the
    ''' mirror stops; none are asked for while it is paused.
    ''' </summary>
    Private Sub MirrorThread()
        ' The quality is sent as the integer value of the current definition. The reply is JSON
        ' text whose width and height give mPhoneSize.
        Dim strStart As String = m_Socket.GetDataFromPhone(mDevice, AirSocket.URL_START_WEB_AIRMIRROR & "?quality=" & CInt(mDevice.AirMirror.Definition))
        If String.IsNullOrEmpty(strStart) Then
            ' An empty or missing reply counts as a failed connection. The failure is shown on the
            ' UI thread, and the loop never starts.
            Me.BeginInvoke(New Action(AddressOf ShowConnectFailed))
            Return
        End If
        Dim dictStart = New System.Web.Script.Serialization.JavaScriptSerializer().Deserialize(Of Dictionary(Of String, Object))(strStart)
        mPhoneSize = New Size(CInt(dictStart("width")), CInt(dictStart("height")))
        While Not mIsMirrorStopped
            If Not mIsPaused Then
                ' The definition is read again on each request, so ApplyQuality takes effect from
                ' the next frame.
                Dim strFrame As String = m_Socket.GetDataFromPhone(mDevice, "/sdctl/airmirror/screenshot/?quality=" & CInt(mDevice.AirMirror.Definition))
                Dim args As New AirScreenshotArgs() With {.Device = mDevice, .Screenshots = New List(Of VncScreenshot)}
                Dim lines() As String = If(strFrame, String.Empty).Split(ControlChars.Lf)
                For i As Integer = 0 To lines.Length - 2 Step 2
                    Dim shot As VncScreenshot = Nothing
                    ' A pair that VncScreenshot.Convert rejects is skipped, and the other regions
                    ' of the frame are still drawn.
                    If VncScreenshot.Convert(mDevice, lines(i) & ControlChars.Lf & lines(i + 1), shot) Then args.Screenshots.Add(shot)
                Next
                ' An empty batch is not passed on. The stop flag is checked again so no frame is
                ' delivered after StopMirror.
                If args.Screenshots.Count > 0 AndAlso Not mIsMirrorStopped Then OnScreenshotReceived(m_Socket, args)
            End If
            ' The pause bounds the loop to about five requests per second, plus the time each
            ' request takes, and the loop sleeps while paused too.
            Thread.Sleep(200)
        End While
    End Sub

    ''' <summary>
    ''' Input goes to the phone in order, on one thread, so the window never waits for the phone.
    ''' </summary>
    Private Sub SendInput(act As Action)
        ' After StopMirror has completed the queue, further input is dropped instead of throwing.
        If Not mInputQueue.IsAddingCompleted Then mInputQueue.Add(act)
    End Sub

    Private Sub SendFunctionKey(key As WebRTCMouseFunctionKey)
        ' The function key is captured in the lambda and sent to the phone later, on the input
        ' thread.
        SendInput(Sub() mDevice.MobileData.SendFunctionKey(mDevice, key))
    End Sub

    Public Sub HomeClick(sender As Object, e As EventArgs)
        SendFunctionKey(WebRTCMouseFunctionKey.Homepage)
    End Sub

    Public Sub BackClick(sender As Object, e As EventArgs)
        SendFunctionKey(WebRTCMouseFunctionKey.Esc)
    End Sub

    Public Sub TaskListClick(sender As Object, e As EventArgs)
        SendFunctionKey(WebRTCMouseFunctionKey.TaskList)
    End Sub

    Public Sub ControlCenterClick(sender As Object, e As EventArgs)
        SendFunctionKey(WebRTCMouseFunctionKey.ControlCenter)
    End Sub

    Public Sub ScreenOnAndOffClick(sender As Object, e As EventArgs)
        SendFunctionKey(WebRTCMouseFunctionKey.ScreenOnAndOff)
    End Sub

    Public Sub UpClick(sender As Object, e As EventArgs)
        SendInput(Sub() mDevice.MobileData.SendUp())
    End Sub

    Public Sub DownClick(sender As Object, e As EventArgs)
        SendInput(Sub() mDevice.MobileData.SendDown())
    End Sub

    Private Sub OnInputClick(sender As Object, e As EventArgs)
        ' The keyboard input window gets its own new socket for the device, not this form's
        ' m_Socket.
        frmKeyboardInput.ShowKeyboardInput(New AirSocket(mDevice), mDevice)
    End Sub

    ''' <summary>
    ''' The action menu of the device, under the mirror window: screenshot, recording, quality,
    ''' the phone's volume, lock and menu keys, full screen.
    ''' </summary>
    Private Sub InitActionMenu()
        ' One action menu is registered per device. ReleaseResources later looks it up again by
        ' device to close and remove it.
        Dim actionMenu As frmActionMenu = frmActionMenu.NewActionMenu(mDevice)
        AddHandler actionMenu.ScreenshotClick, Sub() _AirMirrorControl.BeginAnnotation()
        AddHandler actionMenu.TranscribeClice, AddressOf OnTranscribeClick
        AddHandler actionMenu.ShowQuality, AddressOf ShowQuality
        AddHandler actionMenu.SwitchDefinition, Sub(s, e) ApplyQuality()
        AddHandler actionMenu.FullClick, AddressOf fullScreenVNCForm_FullClick
        AddHandler actionMenu.InputClick, AddressOf OnInputClick
        AddHandler actionMenu.LockScreen, AddressOf ScreenOnAndOffClick
        AddHandler actionMenu.BottomUp, AddressOf UpClick
        AddHandler actionMenu.TopDown, AddressOf DownClick
        AddHandler actionMenu.VolumnDown, AddressOf DownClick
        AddHandler actionMenu.AmendRotate, Sub() Rotate()
        AddHandler actionMenu.ZoomIn, Sub() Zoom(1.25)
        AddHandler actionMenu.ZoomOut, Sub() Zoom(0.8)
        AddHandler actionMenu.MenuClick, Sub() SendFunctionKey(WebRTCMouseFunctionKey.Menu)
        actionMenu.StartPosition = FormStartPosition.Manual
        ' Under the window, kept on the window's screen.
        Dim area As Rectangle = Screen.FromControl(Me).WorkingArea
        ' The menu sits at the window's left edge and bottom, clamped into the screen's working
        ' area. For example, with an area of 1920x1040, a 400x60 menu and a window with Left 1700
        ' and Bottom 1020, the menu goes to x = max(0, min(1700, 1520)) = 1520 and y = min(1020,
        ' 980) = 980.
        actionMenu.Location = New Point(Math.Max(area.Left, Math.Min(Me.Left, area.Right - actionMenu.Width)), Math.Min(Me.Bottom, area.Bottom - actionMenu.Height))
        actionMenu.Show(Me)
    End Sub

    ''' <summary>
    ''' A point of the frame as a point of the phone's screen (its size turns with the phone).
    ''' </summary>
    Private Sub SendMouse(e As MouseEventArgs, type As MouseEventType)
        ' Mouse input is dropped until the first frame exists and the start reply has given the
        ' phone's size, because the scaling needs both.
        If mScreenImage Is Nothing OrElse mPhoneSize.IsEmpty Then Return
        Dim blnTurned As Boolean = mPhoneRotation = RotateFlipType.Rotate90FlipNone OrElse mPhoneRotation = RotateFlipType.Rotate270FlipNone
        ' When the phone reports a quarter or three-quarter turn, its width and height swap.
        ' Coordinates then scale against the turned screen.
        Dim sizePhone As Size = If(blnTurned, New Size(mPhoneSize.Height, mPhoneSize.Width), mPhoneSize)
        Dim args As New MouseEvent() With {.Button = e.Button, .Type = type,
            .Location = New Point(e.X * sizePhone.Width \ mScreenImage.Width, e.Y * sizePhone.Height \ mScreenImage.Height)}
        SendInput(Sub() mDevice.MobileData.SendMouse(args))
    End Sub

    ''' <summary>
    ''' The mirror pauses while its window is minimized or hidden and resumes when it is shown again;
    ''' its action menu hides and shows with it.
    ''' </summary>
    Private Sub OnFormResize(sender As Object, e As EventArgs)
        Dim blnPause As Boolean = Me.WindowState = FormWindowState.Minimized OrElse Not Me.Visible
        ' Resize events that do not change the pause state are ignored, so the phone receives one
        ' pause or resume per change.
        If blnPause = mIsPaused Then Return
        mIsPaused = blnPause
        Dim actionMenu As frmActionMenu = frmActionMenu.GetActionMenu(mDevice)
        If actionMenu IsNot Nothing Then actionMenu.Visible = Not blnPause
        SendInput(Sub()
                      ' The pause or resume request is queued like other input, so the phone
                      ' receives it in order after any input already waiting.
                      If blnPause Then mDevice.AirMirror.MirrorIntentPause() Else mDevice.AirMirror.MirrorIntentResume()
                  End Sub)
    End Sub

    ''' <summary>
    ''' Saves the annotated screenshot as a PNG in the screenshot folder.
    ''' </summary>
    Private Sub OnAnnotationFinished(sender As Object, e As AirEventArgs(Of Image))
        ' The annotated image is saved and then disposed, and OnEndAnnotation follows once the
        ' file has been written.
        SaveScreenshot(e.Value)
        RaiseEvent OnEndAnnotation(Me, EventArgs.Empty)
    End Sub

    Private Sub SaveScreenshot(img As Image)
        ' The file name carries the date and time to the second, in the shared screenshot folder.
        Dim strFile As String = IO.Path.Combine(quameVik.CoreFoundation.Folder.ScreenShotFolder, "Screenshot_" & DateTime.Now.ToString("yyyyMMdd_HHmmss") & ".png")
        img.Save(strFile, Imaging.ImageFormat.Png)
        ' The image is disposed here, so callers hand over an image they no longer need.
        img.Dispose()
        SetTitle(mDevice.DeviceName & " - " & strFile)
        _AirMirrorControl.ShowTip(strFile)
    End Sub

    ''' <summary>
    ''' Saves the screen as it is now, without annotation.
    ''' </summary>
    Private Sub OnSaveAsClick(sender As Object, e As EventArgs)
        ' A copy is saved because SaveScreenshot disposes what it receives. The control's own
        ' image stays intact.
        SaveScreenshot(New Bitmap(_AirMirrorControl.mImgRefresh))
    End Sub

    Private Sub OnTranscribeClick(sender As Object, e As EventArgs)
        ' The same button starts and stops recording, depending on whether a recording stream is
        ' open.
        If mRecordStream Is Nothing Then
            StartRecording()
        Else
            StopRecording()
        End If
    End Sub

    ''' <summary>
    ''' Records the frames as they come, one JPEG after another; ffmpeg turns them into an MP4 at the
    ''' rate they came, so that the video lasts as long as the recording.
    ''' </summary>
    Private Sub StartRecording()
        mRecordFile = IO.Path.Combine(quameVik.CoreFoundation.Folder.ScreenShotFolder, "Record_" & DateTime.Now.ToString("yyyyMMdd_HHmmss") & ".mjpeg")
        SyncLock mFrameLock
            ' The stream and the reset count are set together under the frame lock, so the frame
            ' handler never writes to the new file with an old count.
            mRecordStream = IO.File.Create(mRecordFile)
            mRecordFrames = 0
        End SyncLock
        mRecordStart = DateTime.Now
        _AirMirrorControl.UserTranscribe(True)
        mRecordTip = New frmScreenRecordingTime()
        ' The time tip is placed 8 pixels in from the top-right corner of the client area,
        ' converted to screen coordinates.
        mRecordTip.TipLocation = Me.PointToScreen(New Point(Me.ClientSize.Width - mRecordTip.Width - 8, 8))
        mRecordTip.Show(Me)
    End Sub

    Private Sub StopRecording()
        ' Without an open stream there is nothing to stop, which lets ReleaseResources call this
        ' whether or not a recording runs.
        If mRecordStream Is Nothing Then Return
        SyncLock mFrameLock
            mRecordStream.Close()
            mRecordStream = Nothing
        End SyncLock
        _AirMirrorControl.UserTranscribe(False)
        mRecordTip.CloseTip()
        mRecordTip = Nothing
        Dim strFile As String = mRecordFile
        ' The rate is frames per elapsed millisecond, times 1000. For example, 50 frames in 10,000
        ' ms gives 50000/10000, which is 5 frames per second. The Max of 1 avoids a zero
        ' denominator.
        Dim strRate As String = String.Format("{{-framerate {0}/{1}}} ", mRecordFrames * 1000, CLng(Math.Max(1, (DateTime.Now - mRecordStart).TotalMilliseconds)))
        ' Conversion runs on a thread-pool thread so the window does not wait. The intermediate
        ' file is deleted after the conversion returns.
        ThreadPool.QueueUserWorkItem(Sub()
                                         quameVik.CoreFoundation.FFmpeg.Handle().ConvertFile2(strRate & "{-}" & vbCrLf & strFile & " {-y} {-pix_fmt yuv420p}", strFile)
                                         IO.File.Delete(strFile)
                                         ' The result is shown only when an .mp4 with the same
                                         ' base name exists. Title and tip are updated through
                                         ' BeginInvoke because this runs off the UI thread.
                                         If Not IO.File.Exists(IO.Path.ChangeExtension(strFile, ".mp4")) Then Return
                                         Me.BeginInvoke(New Action(Sub()
                                                                       SetTitle(mDevice.DeviceName & " - " & IO.Path.ChangeExtension(strFile, ".mp4"))
                                                                       _AirMirrorControl.ShowTip(IO.Path.ChangeExtension(strFile, ".mp4"))
                                                                   End Sub))
                                     End Sub)
    End Sub
#End Region

End Class
