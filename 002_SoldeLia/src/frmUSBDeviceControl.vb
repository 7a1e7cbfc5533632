' Partial form whose shown logic is a driver download-and-install hook.
' device_OnDoDriverDownloadInstall moves the UsbDriverEventArgs onto the UI thread with
' BeginInvoke, and doDriverDownloadInstall then marks them handled. The class also declares shared
' events and a shared dictionary of frmUSBDevice forms keyed by string.
Imports System.Windows.Forms
Imports quameVik.Android
Imports quameVik.CoreFoundation

Partial Public Class frmUSBDeviceControl
    Inherits SoldeLia.frmPngBase

#Region "------- Delegates ------"

    Private Delegate Sub delReceiveDriverEventArgs(ByVal args As UsbDriverEventArgs)

#End Region

#Region "------- Fields -------"

    Private Shared _formUSBDeviceControlDictionary As New Dictionary(Of String, frmUSBDevice)

#End Region

#Region "------- Constructors -------"

    Public Shared Event AllDeviceConnectEnd As EventHandler
    Public Shared Event OnRefreshConnectState(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region "------- Methods -------"

#Region "- initialize"

#End Region




    Private Sub device_OnDoDriverDownloadInstall(ByVal sender As Object, ByVal e As UsbDriverEventArgs)
        ' BeginInvoke queues the call and returns at once, so the code that raised the event does
        ' not see Hander change when it returns; the form's window handle must already exist.
        Me.BeginInvoke(New delReceiveDriverEventArgs(AddressOf doDriverDownloadInstall), e)
    End Sub

    Private Sub dev_OnErrorOccured(sender As Object, e As AndroidUsbEventArgs)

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

#End Region


End Class
