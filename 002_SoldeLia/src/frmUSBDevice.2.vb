Imports System.Threading
Imports quameVik.Android
Imports quameVik.CoreFoundation

''' <summary>
''' Floating window that follows one phone's USB state, shows connecting, failure or USB-debugging
''' guidance, and disposes itself for any other state.
''' </summary>
Public Class frmUSBDevice
    Inherits SoldeLia.frmPngBase

    Public Event OnEndConnect As EventHandler
    Public Event OnClose As EventHandler

    Public Sub New(device As UsbDevice)
        InitializeComponent()
        ' These handlers are attached to shared manager instances, so they fire for every USB
        ' device, not only this form's device.
        AddHandler UsbManager.Manager.OnUsbChanged, AddressOf OnUsbChanged
        AddHandler UsbManager.Manager.OnUsbStateChanged, AddressOf OnUsbStateChanged
        ' This is an assignment, so it replaces any delegate already set on the shared driver
        ' manager.
        AndroidUsbDriverManager.Manager.DoDriverDownloadInstall = AddressOf Me.OnDoDriverDownloadInstall
        Me.Device = device
    End Sub

    Protected Overrides Sub InitControls()
        pnlMain.BackColor = frmTheme.DefaultTheme.BodyLightColor
        pnlTop.BackColor = frmTheme.DefaultTheme.BodyLightColor
        AddHandler Me.pnlTop.MouseDown, AddressOf Me.frmFloatingForm_MouseDown
        AddHandler Me.pnlMain.MouseDown, AddressOf Me.frmFloatingForm_MouseDown
        AddHandler Me.pnlTop.MouseMove, AddressOf Me.pnlTop_MouseMove
        AddHandler Me.pnlMain.MouseMove, AddressOf Me.pnlTop_MouseMove
        AddHandler Me.KeyDown, AddressOf Me.frmUSBDevice_KeyDown
    End Sub

    Protected Overrides Sub SetInterface()
    End Sub

    Public Sub OnUsbChanged(sender As Object, e As UsbDeviceEventArgs)
        If Me.InvokeRequired Then
            ' USB events can come from other threads. Invoke runs the handler on the UI thread and
            ' blocks the caller until it finishes.
            Me.Invoke(New EventHandler(Of UsbDeviceEventArgs)(AddressOf Me.OnUsbChangedInvoke), New Object(1) {[sender], e})
        Else
            Me.OnUsbChangedInvoke([sender], e)
        End If
    End Sub

    Public Sub OnUsbChangedInvoke(sender As Object, e As UsbDeviceEventArgs)
        ' Events for other serials are ignored. Only this form's device drives the view.
        If e.Device.Serial = Me.Device.Serial Then
            UpdateDeviceView(New UsbDevice(e.Device), New USBConnectState(e.Action))
        End If
    End Sub

    Public Sub OnUsbStateChanged(sender As Object, e As UsbDeviceEventArgs)
        ' A different device reaching Connected also triggers a TCP reconnect.
        If e.Device.GetUniqueSerial <> Me.Device.GetUniqueSerial AndAlso e.Device.State = AndroidDeviceState.Connected Then
            TcpClientManager.Manager.TcpClientReconnected()
        End If
    End Sub

    Private Sub OnDoDriverDownloadInstall(sender As Object, e As UsbDriverEventArgs)
        StartToInstallDriver(New UsbDevice(e.Device))
    End Sub

    Private Sub OnAndroidDeviceConnected(sender As Object, e As AndroidUsbEventArgs)
        OnRefreshConnectState()
    End Sub

    Public Sub OnAndroidDeviceNeedEnableUsbDebug(sender As Object, e As AndroidUsbEventArgs)
        DispatchPhasedEvent(Of EventHandler(Of AdbAdvicePopEventArgs))(Me, New AdbAdvicePopEventArgs(True))
        SwitchView(LibErrorCode.EnableUsbDebug)
    End Sub

    Public Sub OnRefreshConnectState()
        SwitchView(USBConnectState.Connecting)
        ReconnectedAdbDevices(Nothing)
    End Sub

    Private Sub ReconnectedAdbDevices(obj As Object)
        Dim adbDevices As String = AndroidUsbDriverManager.Manager.Execute(String.Format("devices"))
        AirLogger.Log(AirModelKey.Extend, AirLogLevel.Debug, adbDevices)
        TcpClientManager.Manager.TcpClientReconnected()
    End Sub

    Public Sub SwitchView(state As USBConnectState)
        AirLogger.Log(AirModelKey.Extend, AirLogLevel.Debug, "状态：" & state.ToString())
        Dim showHeight As Int32 = pnlTop.Height
        Select state.ConnectState
            ' DriverMustDownload does nothing in this block, but it then reaches the Case Else
            ' below, which disposes this window.
            Case LibErrorCode.DriverMustDownload
                'it will come to here After ddm device. Here should not do anything
            Case LibErrorCode.DriverMustInstall
                ShowDriver(New frmDriverView(state))
                ' This changes the caller's state object so the next Select takes the
                ' EnableUsbDebug branch.
                state.ConnectState = LibErrorCode.EnableUsbDebug
        End Select
        Select Case state.ConnectState
            Case LibErrorCode.Connecting
                RemoveHandler btnclose.Click, AddressOf Me.OnRefreshConnectState
                ShowConnecting()
            Case LibErrorCode.ConnectFail
                AddHandler btnclose.Click, AddressOf Me.Dispose
                ShowConnectFail()
            Case LibErrorCode.EnableUsbDebug
                AddHandler btnclose.Click, AddressOf Me.Dispose
                ShowUsbDebugBriefGuide()
            Case Else
                Me.Dispose()
        End Select

        ' Panel at (8,8) plus an 8px margin on each side, e.g. a 228x263 panel gives a 244x279
        ' window.
        Me.Size = New Size(pnlMain.Width + 16, pnlMain.Height + 16)

        AirLogger.Log(AirModelKey.CordovaExtend, AirLogLevel.Debug, "pnlTop.Left:" & pnlTop.Left & ",pnlTop.Right:" & pnlTop.Right & ",pnlTop.Width:" & pnlTop.Width)
        ' Keeps the close button 3px inside the top panel's right edge, e.g. 228 - 15 - 3 = 210.
        btnclose.Location = New Point(pnlTop.Right - btnclose.Width - 3, 1)
    End Sub

    Public Sub UpdateDeviceView(dev As UsbDevice, state As USBConnectState)
        AirLogger.Log(AirModelKey.CordovaExtend, AirLogLevel.Debug, "UpdateDeviceView state:" & state.ConnectState)
        Select Case state.ConnectState
            ' All driver download and install states go through the progress handler instead of
            ' switching the view directly.
            Case LibErrorCode.DriverMustDownload, LibErrorCode.DriverDownloading, LibErrorCode.DriverMustInstall, LibErrorCode.DriverInstalling, LibErrorCode.DriverInstallFail
                UpdadateDownloadProcess(dev, state, state.UsbEventArg)
            Case LibErrorCode.ConnectFail
                SwitchView(state)
            Case LibErrorCode.EnableUsbDebug
                SwitchView(state)
                RaiseEvent OnEndConnect(Me, EventArgs.Empty)
            ' Any state not listed here, such as a completed connection, closes the window after
            ' notifying listeners.
            Case Else
                RaiseEvent OnClose(Me, EventArgs.Empty)
                Me.Dispose()
        End Select
    End Sub

    Private Sub UpdadateDownloadProcess(dev As UsbDevice, state As USBConnectState, e As UsbDriverEventArgs)
        If 1 = 1 Then
            '判断如果是ddm状态的驱动，不需要更新ui
            If dev.IsDdmAdvise Then
                Return
            End If
        End If
        Dim android As New AndroidDevice(dev)
        AirLogger.Log(AirModelKey.CordovaExtend, AirLogLevel.Debug, "e.Mode:" & e.Mode.ToString() & LibErrorCode.AdbDriverName & "," & e.ItemsCount & "," & dev.Serial)
        AirLogger.Log(AirModelKey.CordovaExtend, AirLogLevel.Debug, "state.ConnectState:" & state.ConnectState)
        ' Download states stop here. Only install states reach SwitchView.
        If state.ConnectState = LibErrorCode.DriverMustDownload Or state.ConnectState = LibErrorCode.DriverDownloading Then
            Return
        End If
        SwitchView(state)
    End Sub


    Private Sub ShowConnecting()
        pnlMain.Controls.Clear()
        Dim view As frmNotifyView = New frmNotifyView(Me)
        view.SetView(BootstrapURL.ReisterView.Running, quameVik.Components.TextResources.PhoneConnecting)
        pnlMain.Controls.Add(view)
    End Sub

    Private Sub ShowConnectFail()
        pnlMain.Controls.Clear()
        Dim view As frmNotifyView = New frmNotifyView(Me)
        view.SetView(BootstrapURL.ReisterView.KnowHowToEnableDebugMode)
        pnlMain.Controls.Add(view)
    End Sub

    Private Sub ShowDriver(view As frmDriverView)
        pnlMain.Controls.Clear()
        view.Device = Me.Device
        pnlMain.Controls.Add(view)
    End Sub

    Private Sub ShowUsbDebugBriefGuide()
        pnlMain.Controls.Clear()

        If 1 = 1 Then
            Dim view As New frmNotifyView(Me)
            view.SetView(BootstrapURL.ReisterView.HasEnableDebuMode)
            AddHandler view.btnHasEnableDebumode.Click, AddressOf Me.btnHasEnableDebumode_Click
            pnlMain.Controls.Add(view)
        End If
    End Sub

    Private ReadOnly lockDev As Object = New Object
    Private Sub StartToInstallDriver(usbDev As UsbDevice)
        ' The pool work item takes the same lock, so InstallDriver waits until this method has
        ' updated the view and released it.
        Monitor.Enter(lockDev)
        UpdateDeviceView(usbDev, New USBConnectState(LibErrorCode.DriverInstalling))
        ' Install runs on a pool thread so the caller does not wait for it.
        ThreadPool.QueueUserWorkItem(AddressOf InstallDriver, usbDev)
        Monitor.Exit(lockDev)
    End Sub

    Private Sub InstallDriver(objDev As Object)
        Monitor.Enter(lockDev)
        SwitchView(USBConnectState.Connecting)
        AndroidUsbDriverManager.Manager.Install(DirectCast(objDev, UsbDevice))
        Monitor.Exit(lockDev)
    End Sub

    Public Sub OnDoDriverDownloadInstall(e As UsbDriverEventArgs)
        Call Me.DisplayAndroidDriverForm(e)
    End Sub

    Private Sub DisplayAndroidDriverForm(e As UsbDriverEventArgs)
        Dim androidDriverForm = New frmDriverView(New USBConnectState(LibErrorCode.DriverMustDownload))
        Me.SwitchView(New USBConnectState(LibErrorCode.DriverMustDownload))
        androidDriverForm.UsbDriverEventArgs = e
        androidDriverForm.Show()
    End Sub

    Public Sub ShowProgress(args As UsbDriverEventArgs)
        Dim form As frmDriverView = New frmDriverView(New USBConnectState(LibErrorCode.DriverDownloading), True)
        form.UsbDriverEventArgs = args
        form.Device = New AndroidDevice(args.Device)
        Me.SwitchView(New USBConnectState(LibErrorCode.DriverDownloading))
    End Sub

    Private Sub OnReinstallDriver(sender As Object, e As EventArgs)
        Me.SwitchView(New USBConnectState(LibErrorCode.DriverMustDownload))
    End Sub

    Private Sub OnRetryConnect(sender As Object, e As EventArgs)
        Me.SwitchView(New USBConnectState(LibErrorCode.Connecting))
        Me.OnRefreshConnectState()
    End Sub

    Private Sub btnclose_Click(sender As Object, e As EventArgs)
        Me.Dispose()
    End Sub

    Private Sub btnHasEnableDebumode_Click(sender As Object, e As EventArgs)
        Me.OnRefreshConnectState()
    End Sub

    Private m_DragCusorPoint As Point
    Private m_DragFormPoint As Point
    Private isMouseDown As Boolean

    Private Sub frmFloatingForm_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            ' Cursor and window positions at the press are the reference for the drag.
            m_DragCusorPoint = MousePosition
            m_DragFormPoint = Me.Location
            isMouseDown = True
        End If
    End Sub

    Private Sub pnlTop_MouseMove(sender As Object, e As MouseEventArgs)
        If Me.isMouseDown Then
            Dim point__1 As Point = MousePosition
            ' The window moves by the cursor's offset since the press. For example, cursor
            ' (500,300) to (520,310) with the window at (100,100) moves it to (120,110).
            Me.Location = New Point(Me.m_DragFormPoint.X + point__1.X - m_DragCusorPoint.X, Me.m_DragFormPoint.Y + point__1.Y - m_DragCusorPoint.Y)
        End If
    End Sub

    Private Sub frmUSBDevice_KeyDown(sender As Object, e As KeyEventArgs)
        ' F7, F8 and F9 all start the driver download flow for this form's device.
        If (e.KeyCode = Keys.F7) OrElse (e.KeyCode = Keys.F8) OrElse (e.KeyCode = Keys.F9) Then
            Call Me.OnDoDriverDownloadInstall(New UsbDriverEventArgs(Me.Device.ToUsbDevice, True))
        End If
    End Sub
End Class
