Imports quameVik.Android

''' <summary>
''' The state the floating window shares with the device views: the friend list's changes and the
''' count of unread messages it shows.
''' </summary>
Public NotInheritable Class AirFloatingCtrl

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Raised when a friend was added, changed or removed.
    ''' </summary>
    Public Shared Event OnFriendChanged As EventHandler(Of AirFriendArgs)

    ''' <summary>
    ''' Unread messages shown on the floating window; a view that shows them sets it back to 0.
    ''' </summary>
    Public Shared Property UnReadCount As Integer

End Class
