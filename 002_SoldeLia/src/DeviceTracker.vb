''' <summary>
''' The device the user works with now: the one selected in the main window's device list.
''' </summary>
Public Class DeviceTracker

    Public ReadOnly Property Device As AirDevice
        Get
            Dim layout As frmMainLayoutCentral = frmMainLayoutCentral.Instance
            Dim user As AirUser = Master.User
            If layout Is Nothing OrElse user Is Nothing OrElse user.Devices Is Nothing Then Return Nothing
            Dim item As ListViewItem = layout.LastSelectedItem
            Dim key As String = If(item Is Nothing, Nothing, TryCast(item.Tag, String))
            Dim dev As AirDevice = Nothing
            If key IsNot Nothing AndAlso user.Devices.TryGetValue(key, dev) Then Return dev
            Return Nothing
        End Get
    End Property

End Class
