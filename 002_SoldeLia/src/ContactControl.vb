Imports quameVik.Android
Imports quameVik.Core
Imports quameVik.CoreFoundation

Partial Public Class ContactControl
    Public Sub New(dev As AirDevice)
        ' The group list starts empty rather than Nothing, so code that walks the groups can count
        ' on a list right after construction.
        Me.mLstGroups = New List(Of KeyValuePair(Of String, List(Of Contact)))()
    End Sub

    Public Shared Function GetContactControl(dev As AirDevice) As ContactControl
        Return Nothing
    End Function

    ''' <summary>
    ''' These events are Shared, so a handler attached here hears from every ContactControl
    ''' instance, not just one device's.
    ''' </summary>
    Public Shared Event AddContactEvent As AddContactHandler
    Public Shared Event AddGroupEvent As AddGroupHandler

    Public Sub AddContact(item As Contact)
    End Sub

    Private Function GetKey(value As String) As String
        Return Nothing
    End Function

    Public Sub Clear()

    End Sub

    ''' <summary>
    ''' One Shared dictionary serves all devices; any access from more than one thread would need
    ''' outside locking, as Dictionary itself does not lock.
    ''' </summary>
    Private Shared mDicControls As Dictionary(Of String, ContactControl) = New Dictionary(Of String, ContactControl)()
    Private mLstGroups As List(Of KeyValuePair(Of String, List(Of Contact)))

End Class
