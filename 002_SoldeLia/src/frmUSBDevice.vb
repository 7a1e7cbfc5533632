''' <summary>
''' Represents a window for one Android USB device's connection and driver state, with handlers that
''' take USB, driver and Android USB event args. OnDriverInstalling forwards the device from its
''' event args to UpdateDeviceView with the DriverInstalling state. Several members come in pairs of
''' a public entry and an Invoke or private counterpart, such as UpdateDeviceView with
''' UpdateDeviceViewInvoke, and ShowProgress with ShowProgressInvoke.
''' </summary>
Public Class frmUSBDevice

    Public Event OnEndConnect As EventHandler
    Public Event OnClose As EventHandler

    ''' <summary>
    ''' DoubleBuffered is set on the form itself, which reduces flicker when it repaints.
    ''' </summary>
    Sub New(ByVal device As quameVik.Android.UsbDevice)
        ' 此调用是 Windows 窗体设计器所必需的，
        ' 而且还仅只可以由它来修改。

        ' 此处的代码由 Windows 窗体设计器维护，
        ' 而且还可以包含使用该窗体设计器生成的任何代码。
        Me.DoubleBuffered = True
        InitializeComponent()
        ' 在 InitializeComponent 调用之后添加任何初始化代码

    End Sub

    Protected Overrides Sub InitControls()
    End Sub

    Protected Overrides Sub SetInterface()
    End Sub

    Public Sub OnUsbChanged(ByVal sender As Object, ByVal e As quameVik.Android.UsbDeviceEventArgs)
    End Sub

    Public Sub OnUsbChangedInvoke(ByVal sender As Object, ByVal e As quameVik.Android.UsbDeviceEventArgs)
    End Sub

    Public Sub OnUsbStateChanged(ByVal sender As Object, ByVal e As quameVik.Android.UsbDeviceEventArgs)
    End Sub

    Private Sub OnDriverInstalling(ByVal sender As Object, ByVal e As quameVik.Android.UsbDriverEventArgs)
        ' Uses the device carried by the driver event, not the one passed to the constructor, so
        ' each driver-installing report reaches the view for its own device.
        UpdateDeviceView(e.Device, USBConnectState.DriverInstalling)
    End Sub

    Private Sub OnUsbDebugDisabled(ByVal sender As Object, ByVal e As quameVik.Android.AndroidUsbEventArgs)
    End Sub

    Public Sub OnAndroidDeviceNeedEnableUsbDebug(ByVal sender As Object, ByVal e As quameVik.Android.AndroidUsbEventArgs)
    End Sub

    Public Sub OnRefreshConnectState()
    End Sub

    ''' <summary>
    ''' The single Object parameter matches WaitCallback and ParameterizedThreadStart, so this
    ''' method can be queued on the thread pool or started as a thread. The same holds for
    ''' DoDriverDownloadInstallThread.
    ''' </summary>
    Private Sub DoRefreshConnectState(ByVal state As Object)
    End Sub

    Public Sub SwitchView(ByVal state As USBConnectState)
    End Sub

    Public Sub UpdateDeviceView(ByVal dev As quameVik.Android.UsbDevice, ByVal state As USBConnectState)
    End Sub

    ''' <summary>
    ''' Unlike UpdateDeviceView, this also takes the driver event args along with the device and
    ''' state.
    ''' </summary>
    Private Sub UpdateDeviceViewInvoke(ByVal dev As quameVik.Android.UsbDevice, ByVal state As USBConnectState, ByVal e As quameVik.Android.UsbDriverEventArgs)
    End Sub

    Private Sub InitDriverView()
    End Sub

    Private Sub CloseDriverView()
    End Sub

    Private Sub AddDriverView(ByVal view As frmDriverView)
    End Sub

    Private Sub ClearDriverViews()
    End Sub

    Private Sub ShowDeviceView(ByVal dev As quameVik.Android.UsbDevice)
    End Sub

    Private Sub DoDriverDownloadInstallThread(ByVal state As Object)
    End Sub

    Public Sub OnDoDriverDownloadInstall(ByVal e As quameVik.Android.UsbDriverEventArgs)
    End Sub

    Private Sub ShowProgressInvoke(ByVal args As quameVik.Android.UsbDriverEventArgs)
    End Sub

    Public Sub ShowProgress(ByVal args As quameVik.Android.UsbDriverEventArgs)
    End Sub

    ''' <summary>
    ''' This handler and the form and mouse handlers below it carry no Handles clause, so each runs
    ''' only if it is attached with AddHandler.
    ''' </summary>
    Private Sub OnCloseClick(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub OnFormShown(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub OnTopMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub OnTopMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub OnFormKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

End Class
