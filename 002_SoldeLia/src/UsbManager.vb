''' <summary>
''' The program's watcher of phones on USB: the windows of the USB connection subscribe to it.
''' It stands in for the system's USB device notifications (a device, not rebuilt here): the
''' events come from whoever reports a change through the Report methods.
''' </summary>
Public Class UsbManager

    Private Shared ReadOnly mManager As New UsbManager()

    Public Shared ReadOnly Property Manager As UsbManager
        Get
            Return mManager
        End Get
    End Property

    ''' <summary>A phone was plugged in or pulled out.</summary>
    Public Event OnUsbChanged As EventHandler(Of UsbDeviceEventArgs)

    ''' <summary>The USB state of a phone changed (debugging allowed, driver ready ...).</summary>
    Public Event OnUsbStateChanged As EventHandler(Of UsbDeviceEventArgs)

    ''' <summary>A driver for a phone must be downloaded and installed.</summary>
    Public Event DriverDownloadInstall As EventHandler(Of UsbDriverEventArgs)

    ''' <summary>A phone on USB must have USB debugging turned on before adb reaches it.</summary>
    Public Event OnAndroidNeedEnableUsbDebug As EventHandler(Of AndroidUsbEventArgs)

    Public Sub ReportAndroidNeedEnableUsbDebug(e As AndroidUsbEventArgs)
        RaiseEvent OnAndroidNeedEnableUsbDebug(Me, e)
    End Sub

    Public Sub ReportUsbChanged(e As UsbDeviceEventArgs)
        RaiseEvent OnUsbChanged(Me, e)
    End Sub

    Public Sub ReportUsbStateChanged(e As UsbDeviceEventArgs)
        RaiseEvent OnUsbStateChanged(Me, e)
    End Sub

    Public Sub ReportDriverDownloadInstall(e As UsbDriverEventArgs)
        RaiseEvent DriverDownloadInstall(Me, e)
    End Sub

End Class
