Imports System.Windows.Forms
Imports quameVik.Android
Imports quameVik.CoreFoundation

''' <summary>
''' Form for USB-connected devices. Its handlers are registered under the client id of the device's
''' user.
''' </summary>
Public Class frmUSBDeviceControl
    Inherits SoldeLia.frmPngBase

#Region "------- Delegates ------"

    Private Delegate Sub delReceiveDriverEventArgs(ByVal args As UsbDriverEventArgs)

#End Region

#Region "------- Fields -------"

    ''' <summary>
    ''' Shared by every instance of this form.
    ''' </summary>
    Private Shared _formUSBDeviceControlDictionary As New Dictionary(Of String, frmUSBDevice)

#End Region

#Region "------- Constructors -------"

    Public Shared Event AllDeviceConnectEnd As EventHandler
    Public Shared Event OnRefreshConnectState(ByVal sender As Object, ByVal e As EventArgs)
    Public Sub New(ByVal device As AirDevice)
        InitializeComponent()
        ' device.User must not be Nothing, because its ClientId is the registration key.
        SharedCore.EventUsbChanged.Add(device.User.ClientId, AddressOf OnUsbChanged)

        SharedCore.EventAndroidNeedEnableUsbDebug.Add(device.User.ClientId, AddressOf OnAndroidDeviceNeedEnableUsbDebug)
    End Sub

#End Region

#Region "------- Methods -------"

#Region "- initialize"

    Protected Overrides Sub InitControls()
        SetFormSize(500, 299)
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
    End Sub

#End Region

    Public Sub OnUsbChanged(sender As Object, e As UsbDeviceEventArgs)
        ' Invoke blocks the raising thread until the handler has finished on the UI thread, and it
        ' needs the form's handle to exist.
        Me.Invoke(
                Sub()
                    OnUsbChangedInvoke(sender, e)
                End Sub
        )
    End Sub

    Public Sub OnUsbChangedInvoke(sender As Object, e As UsbDeviceEventArgs)

    End Sub

    Public Sub OnUsbStateChanged(sender As Object, e As UsbDeviceEventArgs)

    End Sub



    Private Sub device_OnDoDriverDownloadInstall(ByVal sender As Object, ByVal e As UsbDriverEventArgs)
        ' BeginInvoke queues the work on the UI thread without blocking the thread that raised the
        ' driver event.
        Me.BeginInvoke(New delReceiveDriverEventArgs(AddressOf doDriverDownloadInstall), e)
    End Sub

    Private Sub dev_OnErrorOccured(sender As Object, e As AndroidUsbEventArgs)

    End Sub

    Public Sub OnAndroidDeviceNeedEnableUsbDebug(ByVal sender As Object, ByVal e As AndroidUsbEventArgs)

    End Sub

    Public Shared Sub RefreshConnectState()

    End Sub

    Public Sub AddDevice(dev As UsbDevice, ByVal device As AirDevice)
        ' Defaults to a device that is not connecting and is not forced in.
        AddDevice(dev, False, False, device)
    End Sub

    Public Sub AddDevice(ByVal dev As UsbDevice, ByVal blnIsConnecting As Boolean, ByVal blnMustAdd As Boolean, ByVal device As AirDevice)


    End Sub


    Public Sub RemoveDevice(ByVal dev As UsbDevice)



    End Sub

    Public Sub RemoveDevice(ByVal strDeviceID As String)


    End Sub



    Private Sub UpdateUsbCabel(dev As UsbDevice, state As USBConnectState, args As UsbDriverEventArgs)

    End Sub

    Private Sub SetAndroidDeviceTransferringMirrorLog(ByVal dev As UsbDevice)


    End Sub

    Private Sub SetAndroidDeviceLoginLog(ByVal dev As UsbDevice)


    End Sub


    Private Sub SetAndroidDeviceHaveNoLoginCompanyAccountLog(obj As Object)

    End Sub


    Private Sub doDriverDownloadInstall(e As UsbDriverEventArgs)

        e.Hander = "Handled"
    End Sub

    Public Sub ShowProgress(ByVal args As UsbDriverEventArgs)

    End Sub
#End Region

    Public Shared Sub ClearAllWindow()

    End Sub


End Class
