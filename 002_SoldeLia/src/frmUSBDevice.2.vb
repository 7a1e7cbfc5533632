' Shows a small floating window for one phone, matched by its Serial, and switches its main panel
' between a connecting notice, a connection-failure notice and a guide for turning on USB
' debugging. USB manager events may arrive off the UI thread, so they are marshalled through
' Invoke, mapped to a USBConnectState and handed to UpdateDeviceView. That method either calls
' SwitchView or raises OnClose and disposes the window. SwitchView disposes the window for any
' state it has no view for, so missing-file, download, install-failure and device-ready states end
' this window's life. Driver installs are queued to the thread pool and serialised through the
' lockDev monitor.
Imports System.Threading
Imports quameVik.Android
Imports quameVik.CoreFoundation

Public Class frmUSBDevice
    Inherits SoldeLia.frmPngBase

    Public Event OnEndConnect As EventHandler
    Public Event OnClose As EventHandler

    Public Sub New(device As UsbDevice)
        InitializeComponent()
        AddHandler UsbManager.Manager.OnUsbChanged, AddressOf OnUsbChanged
        AddHandler UsbManager.Manager.OnUsbStateChanged, AddressOf OnUsbStateChanged
        ' This sets the manager's single callback rather than joining an event with AddHandler.
        ' AddressOf picks whichever OnDoDriverDownloadInstall overload fits the delegate's
        ' signature.
        AndroidUsbDriverManager.Manager.DoDriverDownloadInstall = AddressOf Me.OnDoDriverDownloadInstall
        Me.Device = device
    End Sub

    ''' <summary>The phone this window follows.</summary>
    Public Property Device As UsbDevice

    Protected Overrides Sub InitControls()
        pnlMain.BackColor = frmTheme.DefaultTheme.BodyLightColor
        pnlTop.BackColor = frmTheme.DefaultTheme.BodyLightColor
        ' Both panels forward press and move to the drag handlers, so the window can be dragged
        ' from either one.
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
            ' The handler rebuilds controls, so it must run on the UI thread; New Object(1) is a
            ' two-element array holding sender and e in parameter order.
            Me.Invoke(New EventHandler(Of UsbDeviceEventArgs)(AddressOf Me.OnUsbChangedInvoke), New Object(1) {[sender], e})
        Else
            Me.OnUsbChangedInvoke([sender], e)
        End If
    End Sub

    Public Sub OnUsbChangedInvoke(sender As Object, e As UsbDeviceEventArgs)
        ' Events for other phones are ignored; only a matching Serial updates this window.
        If e.Device.Serial = Me.Device.Serial Then
            UpdateDeviceView(e.Device, ToConnectState(e.ConnectionType))
        End If
    End Sub

    ''' <summary>
    ''' Plugged in without debugging: the guide to turn USB debugging on; reached by adb: connected
    ''' (the window closes); anything else: no device (the window closes).
    ''' </summary>
    Private Shared Function ToConnectState(type As ConnectionType) As USBConnectState
        Select Case type
            Case ConnectionType.USBConnected
                Return USBConnectState.NeedEnableUSBDebug
            Case ConnectionType.ADBConnected, ConnectionType.USBDebugConnected
                Return USBConnectState.Device
            Case Else
                Return USBConnectState.NoDevice
        End Select
    End Function

    Public Sub OnUsbStateChanged(sender As Object, e As UsbDeviceEventArgs)
        ' Reacts only to a different phone (another UniqueId) that adb reports as connected, and
        ' asks the TCP client manager to reconnect. No Invoke is done, so this runs on the raising
        ' thread.
        If e.Device.UniqueId <> Me.Device.UniqueId AndAlso e.Device.AndroidDevice.State = AndroidDeviceState.Connected Then
            TcpClientManager.Manager.TcpClientReconnected()
        End If
    End Sub

    Private Sub OnDoDriverDownloadInstall(sender As Object, e As UsbDriverEventArgs)
        StartToInstallDriver(e.Device)
    End Sub

    Private Sub OnAndroidDeviceConnected(sender As Object, e As AndroidUsbEventArgs)
        OnRefreshConnectState()
    End Sub

    Public Sub OnAndroidDeviceNeedEnableUsbDebug(sender As Object, e As AndroidUsbEventArgs)
        DispatchPhasedEvent(Of EventHandler(Of AdbAdvicePopEventArgs))(Me, New AdbAdvicePopEventArgs(True))
        SwitchView(USBConnectState.NeedEnableUSBDebug)
    End Sub

    Public Sub OnRefreshConnectState()
        SwitchView(USBConnectState.Connecting)
        ' Runs on the calling thread, after the connecting notice has been put in place.
        ReconnectedAdbDevices(Nothing)
    End Sub

    Private Sub ReconnectedAdbDevices(obj As Object)
        ' The output of the devices command is only logged; the TCP reconnect below is the step
        ' that acts.
        Dim adbDevices As String = AndroidUsbDriverManager.Manager.Execute(String.Format("devices"))
        AirLogger.Log(AirModelKey.Extend, AirLogLevel.Debug, adbDevices)
        TcpClientManager.Manager.TcpClientReconnected()
    End Sub

    Public Sub SwitchView(state As USBConnectState)
        AirLogger.Log(AirModelKey.Extend, AirLogLevel.Debug, "状态：" & state.ToString())
        Dim showHeight As Int32 = pnlTop.Height
        Select state
            ' A missing driver file does nothing in this block, but it then reaches the Case Else
            ' below, which disposes this window.
            Case USBConnectState.FileIsNotExistStatus
                'it will come to here After ddm device. Here should not do anything
            Case USBConnectState.StartInstall
                ShowDriver(New frmDriver(Me.Device) With {.View = frmDriverView.Install})
                ' The next Select then takes the USB debugging branch.
                state = USBConnectState.NeedEnableUSBDebug
        End Select
        ' Only Connecting, Offline and NeedEnableUSBDebug have views; StartInstall reaches the
        ' guide through the reassignment above. Every other state, such as FileIsNotExistStatus,
        ' Downloading, InstallFailed or Device, falls to Case Else and disposes the window.
        Select Case state
            Case USBConnectState.Connecting
                RemoveHandler btnclose.Click, AddressOf Me.OnRefreshConnectState
                ShowConnecting()
            Case USBConnectState.Offline
                ' In the failure and guide views, the close button disposes the window.
                AddHandler btnclose.Click, AddressOf Me.Dispose
                ShowConnectFail()
            Case USBConnectState.NeedEnableUSBDebug
                AddHandler btnclose.Click, AddressOf Me.Dispose
                ShowUsbDebugBriefGuide()
            Case Else
                Me.Dispose()
        End Select

        ' The window is 16 px wider and taller than the main panel, so a 400 x 300 panel gives a
        ' 416 x 316 window.
        Me.Size = New Size(pnlMain.Width + 16, pnlMain.Height + 16)

        AirLogger.Log(AirModelKey.CordovaExtend, AirLogLevel.Debug, "pnlTop.Left:" & pnlTop.Left & ",pnlTop.Right:" & pnlTop.Right & ",pnlTop.Width:" & pnlTop.Width)
        ' Pins the close button 3 px inside the top panel's right edge and 1 px from the top. With
        ' pnlTop.Right at 400 and a 24 px button, X is 400 - 24 - 3 = 373.
        btnclose.Location = New Point(pnlTop.Right - btnclose.Width - 3, 1)
    End Sub

    Public Sub UpdateDeviceView(dev As UsbDevice, state As USBConnectState, Optional e As UsbDriverEventArgs = Nothing)
        AirLogger.Log(AirModelKey.CordovaExtend, AirLogLevel.Debug, "UpdateDeviceView state:" & state)
        ' Driver states go through UpdadateDownloadProcess, which may ignore them. Offline and the
        ' debugging guide keep the window open, and the guide also raises OnEndConnect. Any other
        ' state, such as Device, NoDevice or Connecting, raises OnClose before disposing.
        Select Case state
            Case USBConnectState.FileIsNotExistStatus, USBConnectState.Downloading, USBConnectState.StartInstall, USBConnectState.InstallFailed
                UpdadateDownloadProcess(dev, state, e)
            Case USBConnectState.Offline
                SwitchView(state)
            Case USBConnectState.NeedEnableUSBDebug
                SwitchView(state)
                RaiseEvent OnEndConnect(Me, EventArgs.Empty)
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
        If e IsNot Nothing Then AirLogger.Log(AirModelKey.CordovaExtend, AirLogLevel.Debug, "e.Mode:" & e.DriverMode.ToString() & "," & e.TotalBytes & "," & dev.Serial)
        AirLogger.Log(AirModelKey.CordovaExtend, AirLogLevel.Debug, "state.ConnectState:" & state)
        ' A missing file or download progress changes nothing here. StartInstall ends on the
        ' debugging guide, and InstallFailed reaches SwitchView's Case Else, which disposes the
        ' window.
        If state = USBConnectState.FileIsNotExistStatus Or state = USBConnectState.Downloading Then
            Return
        End If
        SwitchView(state)
    End Sub


    Private Sub ShowConnecting()
        ' Clear also removes btnclose and pnlTop, which live in pnlMain, so they are added back
        ' before the new view. The other Show methods repeat this rebuild.
        pnlMain.Controls.Clear()
        pnlMain.Controls.AddRange({btnclose, pnlTop})
        Dim view As frmNotifyView = New frmNotifyView(Me)
        view.SetView(BootstrapURL.ReisterView.Running, quameVik.Components.TextResources.PhoneConnecting)
        pnlMain.Controls.Add(view)
    End Sub

    Private Sub ShowConnectFail()
        pnlMain.Controls.Clear()
        pnlMain.Controls.AddRange({btnclose, pnlTop})
        Dim view As frmNotifyView = New frmNotifyView(Me)
        view.SetView(BootstrapURL.ReisterView.KnowHowToEnableDebugMode)
        pnlMain.Controls.Add(view)
    End Sub

    Private Sub ShowDriver(view As frmDriver)
        pnlMain.Controls.Clear()
        pnlMain.Controls.AddRange({btnclose, pnlTop})
        view.Device = Me.Device
        pnlMain.Controls.Add(view)
    End Sub

    Private Sub ShowUsbDebugBriefGuide()
        pnlMain.Controls.Clear()
        pnlMain.Controls.AddRange({btnclose, pnlTop})

        If 1 = 1 Then
            Dim view As New frmNotifyView(Me)
            view.SetView(BootstrapURL.ReisterView.HasEnableDebuMode)
            AddHandler view.btnHasEnableDebumode.Click, AddressOf Me.btnHasEnableDebumode_Click
            pnlMain.Controls.Add(view)
        End If
    End Sub

    ''' <summary>
    ''' Holds installs in order. StartToInstallDriver holds it while queueing, and InstallDriver
    ''' holds it on a pool thread for the whole Install call. A later StartToInstallDriver therefore
    ''' waits in Monitor.Enter until the running install ends.
    ''' </summary>
    Private ReadOnly lockDev As Object = New Object
    Private Sub StartToInstallDriver(usbDev As UsbDevice)
        Monitor.Enter(lockDev)
        ' This goes through UpdateDeviceView, so a DDM-advised device leaves the view unchanged;
        ' otherwise SwitchView(StartInstall) ends on the debugging guide.
        UpdateDeviceView(usbDev, USBConnectState.StartInstall)
        ThreadPool.QueueUserWorkItem(AddressOf InstallDriver, usbDev)
        Monitor.Exit(lockDev)
    End Sub

    ''' <summary>
    ''' objDev is the UsbDevice queued by StartToInstallDriver.
    ''' </summary>
    Private Sub InstallDriver(objDev As Object)
        Monitor.Enter(lockDev)
        ' The view is switched on the UI thread, as the USB events are.
        Me.DoInUIThread(Sub() SwitchView(USBConnectState.Connecting))
        AndroidUsbDriverManager.Manager.Install(DirectCast(objDev, UsbDevice))
        Monitor.Exit(lockDev)
    End Sub

    Public Sub OnDoDriverDownloadInstall(e As UsbDriverEventArgs)
        Call Me.DisplayAndroidDriverForm(e)
    End Sub

    Private Sub DisplayAndroidDriverForm(e As UsbDriverEventArgs)
        Dim androidDriverForm = New frmDriver(e.Device) With {.View = frmDriverView.Downloading}
        ' FileIsNotExistStatus has no view in SwitchView, so this window disposes itself and the
        ' separate driver window shown below takes over.
        Me.SwitchView(USBConnectState.FileIsNotExistStatus)
        androidDriverForm.UsbDriverEventArgs = e
        androidDriverForm.Show()
    End Sub

    Public Sub ShowProgress(args As UsbDriverEventArgs)
        Dim form As frmDriver = New frmDriver(args.Device) With {.View = frmDriverView.Downloading, .ProgressView = frmDriverProgressView.Fake}
        form.UsbDriverEventArgs = args
        form.Device = args.Device
        ' Downloading also matches no case in SwitchView, so this call disposes the window.
        Me.SwitchView(USBConnectState.Downloading)
    End Sub

    Private Sub OnReinstallDriver(sender As Object, e As EventArgs)
        ' Closes this window through SwitchView's Case Else.
        Me.SwitchView(USBConnectState.FileIsNotExistStatus)
    End Sub

    Private Sub OnRetryConnect(sender As Object, e As EventArgs)
        ' OnRefreshConnectState switches to Connecting again and then runs the adb query and TCP
        ' reconnect.
        Me.SwitchView(USBConnectState.Connecting)
        Me.OnRefreshConnectState()
    End Sub

    Private Sub btnclose_Click(sender As Object, e As EventArgs)
        Me.Dispose()
    End Sub

    Private Sub btnHasEnableDebumode_Click(sender As Object, e As EventArgs)
        Me.OnRefreshConnectState()
    End Sub

    ''' <summary>The control that holds the phone's name, when one is shown; Nothing otherwise.</summary>
    Public Property DeviceNameContainer As Control

    ''' <summary>The panel at the top of the window.</summary>
    Public ReadOnly Property PanelButton As Control
        Get
            Return pnlTop
        End Get
    End Property

    ''' <summary>The panel that shows the connecting, failure and guide views.</summary>
    Public ReadOnly Property PanelConnecting As Control
        Get
            Return pnlMain
        End Get
    End Property

    ''' <summary>Shows the top panel above the views, or the views alone.</summary>
    Public Sub SetPanelDisplayChange(showTop As Boolean)
        pnlTop.Visible = showTop
    End Sub

    Private m_DragCusorPoint As Point
    Private m_DragFormPoint As Point
    Private isMouseDown As Boolean

    Private Sub frmFloatingForm_MouseDown(sender As Object, e As MouseEventArgs)
        ' Records the screen cursor and the window position at the start of a left-button drag.
        If e.Button = MouseButtons.Left Then
            m_DragCusorPoint = MousePosition
            m_DragFormPoint = Me.Location
            isMouseDown = True
        End If
    End Sub

    Private Sub pnlTop_MouseMove(sender As Object, e As MouseEventArgs)
        If Me.isMouseDown Then
            Dim point__1 As Point = MousePosition
            ' Moves the window by the cursor's travel since the press. A window at (100,100), a
            ' press at (500,300) and the cursor now at (520,310) give (120,110).
            Me.Location = New Point(Me.m_DragFormPoint.X + point__1.X - m_DragCusorPoint.X, Me.m_DragFormPoint.Y + point__1.Y - m_DragCusorPoint.Y)
        End If
    End Sub

    Private Sub frmUSBDevice_KeyDown(sender As Object, e As KeyEventArgs)
        ' F7, F8 and F9 open the driver download window for this phone through
        ' OnDoDriverDownloadInstall, which also disposes this window.
        If (e.KeyCode = Keys.F7) OrElse (e.KeyCode = Keys.F8) OrElse (e.KeyCode = Keys.F9) Then
            Call Me.OnDoDriverDownloadInstall(New UsbDriverEventArgs(Nothing, Nothing) With {.Device = Me.Device})
        End If
    End Sub
End Class
