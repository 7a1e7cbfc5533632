' Keeps a window with one device view per connected Android USB device, keyed by serial number.
' SetInterface fills the panel from the devices connected at that moment. When the form is built
' with a device, USB change events come in on a pool thread, wait 500 ms, and then add or remove
' views. Every view change goes to the UI thread through DoInUIThread. The serial-to-view
' dictionary is shared by all instances of the form, and when any view raises OnClose, this window
' closes too.
Imports quameVik.Common
Imports quameVik.Android
Imports System.Runtime.InteropServices
Imports quameVik.Components
Imports quameVik.CoreFoundation

Partial Public Class frmUSBDeviceControl
    Inherits frmPngBase
    ''' <summary>
    ''' When set, this makes the constructor subscribe to USB events. It also changes how
    ''' InitDataGridView and AddDevice lay out views.
    ''' </summary>
    Private mAssignedDevice As AirDevice = Nothing
    ''' <summary>
    ''' Shared across all form instances and keyed by serial number, so a serial added by one window
    ''' counts as already present for every other window.
    ''' </summary>
    Shared mdicDevice As New Dictionary(Of String, frmUSBDevice)
    ''' <summary>
    ''' Nests the label in the title band, the band in the base panel and the base panel in the
    ''' form. Only a non-null device subscribes the form to USB change and debug-enable events, so a
    ''' form built with Nothing never reacts to later plugging.
    ''' </summary>
    Public Sub New(ByVal device As AirDevice)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        panelTitle.Controls.Add(lbTitle)
        panelBase.Controls.Add(panelTitle)
        Me.Controls.Add(panelBase)
        If device IsNot Nothing Then
            mAssignedDevice = device
            AddHandler UsbManager.Manager.OnUsbChanged, AddressOf OnUsbChanged

            AddHandler UsbManager.Manager.OnAndroidNeedEnableUsbDebug, AddressOf OnAndroidDeviceNeedEnableUsbDebug
        End If
    End Sub

    ' The body of the window and its title band; the device views sit in pnlMain below the title.
    Friend WithEvents panelBase As New tbPanel With {.Dock = DockStyle.Fill}
    Friend WithEvents panelTitle As New tbPanel With {.Dock = DockStyle.Top, .Height = 40}
    Friend WithEvents lbTitle As New tbLabel With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft}

    ''' <summary>Lets control paint through a back buffer, so the device views do not flicker.</summary>
    Private Shared Sub SetDoubleBuffered(control As Control)
        ' DoubleBuffered is a protected member of Control, so it is set through reflection with
        ' non-public instance binding flags.
        GetType(Control).GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(control, True, Nothing)
    End Sub

    ''' <summary>Runs action once after the given milliseconds, on a pool thread.</summary>
    Private Sub TimerDelay(action As Action, milliseconds As Integer)
        ' The action runs in a task continuation with no marshalling, so it must switch to the UI
        ' thread itself, as AddDevice and RemoveDevice do.
        Task.Delay(milliseconds).ContinueWith(Sub(t) action())
    End Sub

    Protected Overrides Sub InitControls()
        ' This places pnlMain 2 pixels below the title band with 12-pixel margins. For example,
        ' with the title at Top 0 and Height 40, the base at Top 0 and Height 500, pnlMain gets
        ' Top 42 and Height 500 - 42 - 12 = 446.
        pnlMain.Top = Me.panelTitle.Top + Me.panelTitle.Height + 2
        pnlMain.Left = 12
        pnlMain.Width = Me.panelTitle.Width - pnlMain.Left * 2
        pnlMain.Height = Me.panelBase.Height - (pnlMain.Top - Me.panelBase.Top) - 12

        MyBase.InitControls()
    End Sub

    Protected Overrides Sub SetInterface()
        Me.lbTitle.Text = "设备控制"
        ' The panel is filled before the base SetInterface runs.
        InitDataGridView()
        MyBase.SetInterface()
    End Sub

    Private Sub InitDataGridView()
        SetDoubleBuffered(pnlMain)

        Dim usbs = UsbDeviceControl.UsbDeviceManager.GetSharedInstance().GetConnectedDevices()
        If usbs IsNot Nothing Then
            Dim forceFind As Boolean = False
            If mAssignedDevice Is Nothing Then
                ' When no device was assigned and at most two devices have a serial and are not
                ' disconnected, every listed device is force-added as well as the connected ones.
                If usbs.Where(Function(s) String.IsNullOrEmpty(s.AndroidDevice.SerialNumber) = False AndAlso s.AndroidDevice.State <> AndroidDeviceState.Disconnected).Count <= 2 Then
                    forceFind = True

                End If
            End If
            For Each dev In usbs
                ' blnIsConnecting is true only for Connected devices. blnMustAdd is true for
                ' those, or for all devices when forceFind is set.
                AddDevice(dev, dev.AndroidDevice.State = AndroidDeviceState.Connected, (forceFind OrElse dev.AndroidDevice.State = AndroidDeviceState.Connected), mAssignedDevice)
            Next
        End If
    End Sub
    Public Sub OnUsbChanged(ByVal sender As Object, ByVal e As quameVik.Android.UsbDeviceEventArgs)
        Me.TimerDelay(Sub()
                          OnUsbChangedInvoke(sender, e)
                      End Sub, 500)
    End Sub
    Public Sub OnUsbChangedInvoke(ByVal sender As Object, ByVal e As quameVik.Android.UsbDeviceEventArgs)
        ' The call runs 500 ms after the event, so the form may have been closed or never shown by
        ' then.
        If Me.Disposing OrElse Me.IsDisposed OrElse Not Me.IsHandleCreated Then
            Exit Sub
        End If

        ' Connection types other than connected and disconnected are ignored.
        If e.ConnectionType = ConnectionType.USBConnected Then
            Me.AddDevice(e.Device, False, False, mAssignedDevice)
        ElseIf e.ConnectionType = ConnectionType.USBDisconnected Then
            Me.RemoveDevice(e.Device)
        End If
    End Sub
    Public Sub OnUsbStateChanged(ByVal sender As Object, ByVal e As quameVik.Android.UsbDeviceEventArgs) ''不需要处理，在AddDevice和RemoveDevice是处理的
    End Sub

    Private Sub OnDoDriverDownloadInstall(ByVal sender As Object, ByVal e As quameVik.Android.UsbDriverEventArgs)
        ' The handler runs on the UI thread and passes only the event args to the one-argument
        ' overload.
        Me.DoInUIThread(Sub() OnDoDriverDownloadInstall(e))
    End Sub

    Private Sub OnAndroidDeviceConnected(ByVal sender As Object, ByVal e As quameVik.Android.AndroidUsbEventArgs)
    End Sub

    Public Sub OnAndroidDeviceNeedEnableUsbDebug(ByVal sender As Object, ByVal e As quameVik.Android.AndroidUsbEventArgs)
    End Sub

    Public Shared Sub RefreshConnectState()
        ' The event is shared, so every listener hears it, with a sender of Nothing.
        RaiseEvent OnRefreshConnectState(Nothing, EventArgs.Empty)
    End Sub

    Public Sub AddDevice(ByVal dev As quameVik.Android.UsbDevice, ByVal device As AirDevice)
        AddDevice(dev, False, False, device)
    End Sub
    ''' <summary>
    ''' Does nothing when dev is Nothing. Otherwise it finds or creates the view for the serial,
    ''' then either sets it up as the device view or stacks it in pnlMain.
    ''' </summary>
    Public Sub AddDevice(ByVal dev As quameVik.Android.UsbDevice, ByVal blnIsConnecting As Boolean, ByVal blnMustAdd As Boolean, ByVal device As AirDevice)
        If dev IsNot Nothing Then

            Dim blnOnlyOne As Boolean = False
            Dim IsAirPlayConnected As Boolean = False

            ' The serial is read before marshalling and used as the dictionary key throughout the
            ' lambda.
            Dim strDevSerialNumber As String = dev.AndroidDevice.SerialNumber
            Me.DoInUIThread(Sub()
                                Dim usbView As frmUSBDevice

                                usbView = Nothing
                                If mdicDevice.TryGetValue(strDevSerialNumber, usbView) = False Then
                                    usbView = New frmUSBDevice(dev) With {.Top = 5}
                                    AddHandler usbView.OnClose, New EventHandler(AddressOf OnOneDeviceClose)

                                    mdicDevice.Add(strDevSerialNumber, usbView)
                                Else
                                    ' blnOnlyOne here means a view for this serial already
                                    ' existed, not that only one device is connected.
                                    blnOnlyOne = True
                                End If

                                ' AndAlso binds tighter than OrElse, so the view is set up here
                                ' when no device is passed, no SoldeLia device exists and the
                                ' serial is new, or when blnMustAdd is set, or when the view
                                ' already holds this serial; otherwise it is stacked in the panel
                                ' below.
                                If IsAirPlayConnected = False AndAlso (device Is Nothing AndAlso SoldeLiaManager.HasDevice = False AndAlso blnOnlyOne = False OrElse blnMustAdd = True OrElse usbView.Device Is Nothing = False AndAlso String.Equals(usbView.Device.AndroidDevice.SerialNumber, strDevSerialNumber)) Then
                                    ' A disposed view can still sit in the shared dictionary. It
                                    ' is dropped here, and Exit Sub leaves only the lambda.
                                    If usbView.IsDisposed Then
                                        mdicDevice.Remove(strDevSerialNumber)
                                        Exit Sub
                                    Else

                                        If device IsNot Nothing Then ''非AirPlay设备，则隐藏AirPlay设备
                                            SoldeLiaManager.HideAllView(Function(view) TypeOf view Is frmAirPlayMirror)
                                        End If

                                        usbView.Device = dev

                                        ' A newly created view with no assigned device switches
                                        ' its panel display. Otherwise the name container moves
                                        ' into the button panel.
                                        If mAssignedDevice Is Nothing AndAlso blnOnlyOne = False Then
                                            usbView.SetPanelDisplayChange(True)
                                        Else
                                            If Not usbView.DeviceNameContainer Is Nothing Then
                                                usbView.DeviceNameContainer.Parent = usbView.PanelButton
                                            End If
                                            ' Visible takes the result of the comparison, so the
                                            ' connecting panel is hidden while blnIsConnecting is
                                            ' true.
                                            usbView.PanelConnecting.Visible = blnIsConnecting = False
                                        End If
                                    End If
                                Else
                                    If pnlMain.Controls.Contains(usbView) = False Then
                                        usbView.TopLevel = False
                                        pnlMain.Controls.Add(usbView)
                                    End If
                                    Dim TopOffSet As Integer = 8
                                    usbView.Left = 8
                                    ' Count is read after the view is added. For example, with
                                    ' Height 100 and one control in the panel, Top = 8 + 108 × 1 =
                                    ' 116.
                                    usbView.Top = TopOffSet + (usbView.Height + TopOffSet) * pnlMain.Controls.Count
                                End If

                            End Sub)
        End If

    End Sub
    Private Sub OnOneDeviceClose(ByVal sender As Object, ByVal e As EventArgs)
        ' The final AndAlso binds tighter than the OrElse chain, so the disposed Device and the
        ' auto-connect flag must both hold for that last case. When the whole test passes, the
        ' window is hidden from the taskbar and made fully transparent before closing.
        If SoldeLiaManager.DeviceCount = 1 AndAlso (SoldeLiaManager.frmAirPlayList Is Nothing OrElse SoldeLiaManager.frmAirPlayList.Device Is Nothing OrElse SoldeLiaManager.frmAirPlayList.Disposing OrElse SoldeLiaManager.frmAirPlayList.IsDisposed OrElse SoldeLiaManager.frmAirPlayList.Device.IsDisposed AndAlso SoldeLiaManager.frmAirPlayList.Device.blnAutoConnectWhenUSBConnected = False) Then ''如果退出一个设备，排还有AirPlay设备，则跳回AirPlay界面
            Me.ShowInTaskbar = False
            Me.Opacity = 0
        End If

        ' Close runs in every case, so closing one device view always closes this window.
        Me.Close()
    End Sub
    Private Sub OnOneDeviceEndConnect(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent AllDeviceConnectEnd(sender, e)
    End Sub
    Public Sub RemoveDevice(ByVal dev As quameVik.Android.UsbDevice)
        Me.DoInUIThread(Sub()
                            ' This overload marshals once, and the string overload marshals again.
                            RemoveDevice(dev.AndroidDevice.SerialNumber)
                        End Sub)

    End Sub
    ''' <summary>
    ''' The key is removed before Close, so a later AddDevice for the same serial creates a fresh
    ''' view.
    ''' </summary>
    Public Sub RemoveDevice(ByVal strDeviceID As String)
        Me.DoInUIThread(Sub()
                            Dim usbView As frmUSBDevice = Nothing
                            If mdicDevice.TryGetValue(strDeviceID, usbView) Then
                                mdicDevice.Remove(strDeviceID)
                                usbView.Close()
                            End If
                        End Sub)


    End Sub
    ''' <summary>
    ''' Both overloads return Nothing for any input.
    ''' </summary>
    Private Function GetRowFromDevice(ByVal strDeviceID As String) As tbDataGridViewRow
        Return Nothing
    End Function

    Private Function GetRowFromDevice(ByVal dev As quameVik.Android.UsbDevice) As tbDataGridViewRow
        Return Nothing
    End Function

    Private Sub UpdateDeviceView(ByVal dev As quameVik.Android.UsbDevice, ByVal state As USBConnectState)
    End Sub

    Private Sub UpdadateDownloadProcess(ByVal dev As quameVik.Android.UsbDevice, ByVal state As USBConnectState, ByVal e As quameVik.Android.UsbDriverEventArgs)
    End Sub

    Private Sub InitPanelDevice(ByVal dev As quameVik.Android.UsbDevice)
    End Sub

    Private Sub StartToInstallDriver(ByVal usbDev As quameVik.Android.UsbDevice)
    End Sub
    Private Sub InstallDriver(ByVal objDev As Object)

    End Sub

    Public Sub OnDoDriverDownloadInstall(ByVal e As quameVik.Android.UsbDriverEventArgs)

    End Sub
    Private Sub DisplayAndroidDriverForm(ByVal e As quameVik.Android.UsbDriverEventArgs)
    End Sub
    Public Sub ShowProgress(ByVal args As quameVik.Android.UsbDriverEventArgs)

    End Sub
    Public Shared Sub ClearAllWindow()
    End Sub
    Private Sub btnclose_Click(sender As Object, e As EventArgs)
    End Sub


End Class
