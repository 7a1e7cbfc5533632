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
	End Sub

	Public Sub OnUsbStateChanged(ByVal sender As Object, ByVal e As UsbDeviceEventArgs)

	End Sub
End Class
