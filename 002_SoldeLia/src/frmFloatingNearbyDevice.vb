' A floating window, built on frmAirBase, that shows nearby devices through one AirDeviceControl
' filling its client area. The constructor stores the AirSocket it is given. InitControls passes
' that socket to the control and subscribes to the control's unlock, quit, drag-enter and
' drag-drop events, so user actions in the control reach this form's handlers. Because
' InitControls reads the Socket field, it depends on the constructor having stored it first.
Imports System.Net.Sockets
Imports System.Security.Permissions
Imports quameVik.Android
Imports quameVik.Components
Imports quameVik.Core
Imports System.Threading
Imports quameVik.CoreFoundation
Imports System.Drawing.Imaging
Imports System.Drawing
Imports SoldeLia.airControls

Public Class frmFloatingNearbyDevice
    Inherits frmAirBase

#Region "Constant"

#End Region

#Region "Feilds"

    ''' <summary>
    ''' Created in InitControls and then held by this form's Controls collection.
    ''' </summary>
    Private deviceNearby As AirDeviceControl
    ''' <summary>
    ''' The link passed in by whoever opens the window. The device control is given this same
    ''' object.
    ''' </summary>
    Private Socket As AirSocket
    Private multiDownload As quameVik.CoreFoundation.MultiThreadDownload
    Private dictMultiDownloadItem As Dictionary(Of String, MultiThreadDownloadItemInfo)
    Private downloadFolderPath As Dictionary(Of String, String)


#End Region

#Region "Constructor"

    ''' <summary>
    ''' InitializeComponent runs first, so the designer's controls exist before the socket is
    ''' stored.
    ''' </summary>
    Public Sub New(ByVal socket As AirSocket)

        ' 此调用是设计器所必需的。

        InitializeComponent()
        Me.Socket = socket
    End Sub

#End Region

    Protected Overrides Sub InitControls()
        Me.deviceNearby = New AirDeviceControl()
        Me.deviceNearby.setAirSocket(Socket)
        ' Dock Fill makes the control resize with the form.
        Me.deviceNearby.Dock = DockStyle.Fill
        AddHandler Me.deviceNearby.GoToUnlockDevice, AddressOf DeviceNearby_GoToUnlock
        AddHandler Me.deviceNearby.OnQuitCurrentFrm, AddressOf DeviceNearby_Quit
        AddHandler deviceNearby.OnDeviceDragDrop, AddressOf DeviceNearby_DragDevice
        AddHandler deviceNearby.OnDeviceDragEnter, AddressOf DeviceNearby_DragEnterDevice

        ' The control is added only after its handlers are attached, so its events are already
        ' wired when it first appears.
        Me.Controls.Add(Me.deviceNearby)
    End Sub

#Region "Private Method"

    Private Sub KeepAlive()

    End Sub

    Private Sub DeviceNearby_DragEnterDevice(ByVal sender As Object, ByVal e As DragEventArgs)

    End Sub

    Private Sub DeviceNearby_DragDevice(ByVal sender As Object, ByVal e As DragEventArgs)

    End Sub
    Private Sub DeviceNearby_GoToUnlock(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Protected Sub ShowGoUnlock(ByVal strText As String, ByVal dev As AirDevice, ByVal blnIsFolder As Boolean)

    End Sub

    Private Sub SafeThread(ByVal pthFun As System.Threading.ParameterizedThreadStart, ByVal obj As Object)

    End Sub

    Private Sub CancelTransfer(ByVal sender As Object)

    End Sub

    Private Sub DeviceNearby_OnFileDrag(ByVal sender As Object, ByVal e As AirFileArgs)

    End Sub

    Private Sub StartDownloadFile(ByVal item As MultiThreadDownloadItem)

    End Sub

#End Region

#Region "Event"

    Private Sub multiDownload_onItemStart(ByVal sender As Object, ByVal e As MultiThreadDownloadEventArgs)
    End Sub

    Private Sub multiDownload_onItemCompleted(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)

    End Sub

    Private Sub DeviceNearby_Quit(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

#End Region


End Class
