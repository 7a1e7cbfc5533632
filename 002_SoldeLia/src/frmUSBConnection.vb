Imports System.Threading
Imports SoldeLia.frmUSBDeviceControl

Imports quameVik.Android
Imports quameVik.Android.UsbDevice

Imports quameVik.Components
Imports quameVik.Core
Imports quameVik.Resources

Public Class frmUSBConnection
	Public HasSuccess As Boolean

	Public Event OnGotoScreenshot As EventHandler

	Private mHint As ucVNCHint
	Private mDriverHint As ucVNCHint
	Private mConnectState As USBConnectState
	Private mOriginalSize As Size
	Private mRetryCount As Integer
	Private mConnectDevice As ucVNCConnectDevice
	Private mDeviceStates As Dictionary(Of String, Integer)
	Private mThread As Thread

	Private mIsInline As Boolean = True
	' The window that downloads and installs the driver for this connection.
	Private mDriverForm As SoldeLia.frmUSBDeviceControl
	''' <summary>
	''' Always reports True and ignores assignments; the constructor's flag is kept only in
	''' mIsInline.
	''' </summary>
	Public Property IsInline() As Boolean
		Get
			Return True
		End Get
		Set(ByVal value As Boolean)
		End Set
	End Property

	Protected Overrides Sub InitControls()
		' Skipped in the designer so it never subscribes to the live USB manager.
		If Not Me.DesignMode Then
			AddHandler UsbManager.Manager.OnUsbChanged, AddressOf OnUsbChanged
			AddHandler UsbManager.Manager.DriverDownloadInstall, Sub(s, ev)
																	  If mDriverForm IsNot Nothing Then mDriverForm.OnDoDriverDownloadInstall(ev)
																  End Sub
		End If
	End Sub


	Public Sub New(ByVal dev As AirDevice, ByVal driverFrm As SoldeLia.frmUSBDeviceControl, ByVal blnIsInline As Boolean)
		InitializeComponent()

		mIsInline = blnIsInline
		mDriverForm = driverFrm
		mDevice = dev
		InitControls()


	End Sub

	Public Sub OnUsbChanged(ByVal sender As Object, ByVal e As UsbDeviceEventArgs)
		' Changed may arrive on another thread; Invoke runs the handler on the UI thread and
		' blocks the caller until it returns.
		If Me.InvokeRequired Then
			Me.Invoke(New Action(Of Object, UsbDeviceEventArgs)(AddressOf OnUsbChangedInvoke), sender, e)
		Else
			OnUsbChangedInvoke(sender, e)
		End If

	End Sub

	Public Sub OnUsbChangedInvoke(ByVal sender As Object, ByVal e As UsbDeviceEventArgs)
		If Me.IsDisposed OrElse e.Device Is Nothing OrElse mDevice Is Nothing OrElse e.Device.Serial <> mDevice.DeviceID Then Return
		Select Case e.ConnectionType
			Case quameVik.CoreFoundation.ConnectionType.USBConnected
				ShowStep(USBConnectState.NeedEnableUSBDebug, e.Device)
			Case quameVik.CoreFoundation.ConnectionType.ADBConnected, quameVik.CoreFoundation.ConnectionType.USBDebugConnected
				If mConnectState <> USBConnectState.Connecting Then ConnectDevice()
			Case quameVik.CoreFoundation.ConnectionType.USBDisconnected
				ShowStep(USBConnectState.Offline, e.Device)
		End Select
	End Sub

	' The phone this window connects over USB.
	Private mDevice As AirDevice

	''' <summary>
	''' Shows the connecting step and links the phone over USB on a thread (adb lists it under the
	''' device's id and its port is forwarded): linked, the window closes with HasSuccess; not
	''' listed or not reached, the failure guide (retry, how to turn USB debugging on).
	''' </summary>
	Public Sub ConnectDevice()
		ShowStep(USBConnectState.Connecting, Nothing)
		mThread = New Thread(Sub()
								 Dim usb As UsbDevice = UsbDeviceControl.UsbDeviceManager.GetSharedInstance().RefreshAttachedDevices().FirstOrDefault(Function(u) u.Serial = mDevice.DeviceID)
								 Dim socket As AirSocket = If(Master.Socket, AirSocket.Instance)
								 If usb IsNot Nothing Then
									 If mDevice.DeviceData Is Nothing Then mDevice.DeviceData = New AirMobileData(mDevice)
									 socket.ThreadLinkUSB(mDevice)
									 HasSuccess = mDevice.DeviceStatus = AirDeviceStatus.LAN AndAlso socket.LinkDataService(mDevice)
								 End If
								 If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Return
								 Me.BeginInvoke(New MethodInvoker(Sub()
																	  If HasSuccess Then
																		  Me.Close()
																	  Else
																		  mRetryCount += 1
																		  ShowStep(USBConnectState.Offline, usb)
																	  End If
																  End Sub))
							 End Sub) With {.IsBackground = True}
		mThread.Start()
	End Sub

	' The step of pnlMain: connecting, the failure guide or the brief USB debugging guide.
	Private Sub ShowStep(state As USBConnectState, usb As UsbDevice)
		mConnectState = state
		Dim view As UserControl
		Select Case state
			Case USBConnectState.Connecting
				Dim connecting As New frmUSBConnecting(usb)
				AddHandler connecting.RetryConnect, Sub(s, e) ConnectDevice()
				view = connecting
			Case USBConnectState.NeedEnableUSBDebug
				Dim brief As New frmUSBDebugBriefGuide(usb)
				AddHandler brief.HowOpen, Sub(s, e) frmUSBDebugGuide.ShowGuide(usb)
				AddHandler brief.OnClose, Sub(s, e) Me.Close()
				view = brief
			Case Else
				Dim fail As New frmUSBConnectFailGuide(usb)
				AddHandler fail.RetryConnect, Sub(s, e) ConnectDevice()
				AddHandler fail.OpenUSBDebug, Sub(s, e) frmUSBDebugGuide.ShowGuide(usb)
				view = fail
		End Select
		' The step grows to hold its controls (the connecting step's Retry button stands past its 500 px), keeping its left margin on the right.
		Dim parts = view.Controls.Cast(Of Control)()
		view.Size = New Size(Math.Max(view.Width, parts.Max(Function(c) c.Right) + parts.Min(Function(c) c.Left)), view.Height)
		pnlMain.Controls.Clear()
		pnlMain.Size = view.Size
		Me.ClientSize = New Size(pnlMain.Right, pnlMain.Bottom)
		btnclose.Location = New Point(pnlMain.Right - btnclose.Width - 6, 6)
		pnlMain.Controls.Add(view)
	End Sub

	Private Sub btnclose_Click(sender As Object, e As EventArgs) Handles btnclose.Click
		Me.Close()
	End Sub

	Public Sub OnUsbStateChanged(ByVal sender As Object, ByVal e As UsbDeviceEventArgs)

	End Sub
End Class
