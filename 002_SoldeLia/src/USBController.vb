Imports quameVik.CoreModule

''' <summary>
''' The phones on USB that the cast windows offer, by device id, and the buttons shown for them.
''' </summary>
Public NotInheritable Class USBController

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property USBDevices As New Dictionary(Of String, AirDevice)

    Public Shared ReadOnly Property USBButtons As New List(Of skButton)

    ''' <summary>
    ''' Replaces the list of phones on USB.
    ''' </summary>
    Public Shared Sub SetDevices(devices As List(Of AirDevice))
        SyncLock USBDevices
            USBDevices.Clear()
            If devices Is Nothing Then Return
            For Each dev As AirDevice In devices
                If dev IsNot Nothing AndAlso dev.ID IsNot Nothing Then USBDevices(dev.ID) = dev
            Next
        End SyncLock
    End Sub

End Class
