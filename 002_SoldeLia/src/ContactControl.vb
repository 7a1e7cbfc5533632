' Keeps one contact control per device and sorts each device's contacts into first-letter groups.
' GetContactControl looks up or creates the control for a DeviceID under a lock on the shared
' registry. AddContact files a contact into its group and raises the events, and Groups exposes
' the result in ordinal key order. The events are Shared, so a handler attached once hears
' additions from every device's control.
Imports quameVik.Android
Imports quameVik.Core
Imports quameVik.CoreFoundation

Partial Public Class ContactControl
    Public Sub New(dev As AirDevice)
        Me.mLstGroups = New List(Of KeyValuePair(Of String, List(Of Contact)))()
    End Sub

    ''' <summary>
    ''' Returns the same instance for the same DeviceID, and IDs compare case-sensitively because
    ''' the dictionary uses the default String comparer. A Nothing dev throws NullReferenceException
    ''' at dev.DeviceID.
    ''' </summary>
    Public Shared Function GetContactControl(dev As AirDevice) As ContactControl
        Dim control As ContactControl = Nothing
        ' Lookup and insert stay under one lock, so two threads asking for a new device cannot
        ' both create a control and collide on Add.
        SyncLock mDicControls
            If Not mDicControls.TryGetValue(dev.DeviceID, control) Then
                control = New ContactControl(dev)
                mDicControls.Add(dev.DeviceID, control)
            End If
        End SyncLock
        Return control
    End Function

    Public Shared Event AddContactEvent As AddContactHandler
    Public Shared Event AddGroupEvent As AddGroupHandler

    ''' <summary>
    ''' Files the contact under the group of its name's first letter (a new group raises
    ''' AddGroupEvent), then raises AddContactEvent with the contact.
    ''' </summary>
    Public Sub AddContact(item As Contact)
        Dim strKey As String = GetKey(item.FirstName)
        Dim index As Integer = mLstGroups.FindIndex(Function(g) g.Key = strKey)
        If index < 0 Then
            mLstGroups.Add(New KeyValuePair(Of String, List(Of Contact))(strKey, New List(Of Contact)))
            ' Sorting moves the new group, so its index is looked up again. With groups A and C,
            ' adding "bob" appends B at index 2, the sort gives A, B, C, and B ends at index 1.
            ' Ordinal order puts "#" before "A"–"Z" and non-ASCII letters such as "É" after "Z".
            mLstGroups.Sort(Function(a, b) String.CompareOrdinal(a.Key, b.Key))
            index = mLstGroups.FindIndex(Function(g) g.Key = strKey)
            ' Raised before the contact is added, so an AddGroupEvent handler sees the new group
            ' still empty.
            RaiseEvent AddGroupEvent(strKey, EventArgs.Empty)
        End If
        ' A Nothing item has already thrown at item.FirstName, before any group was created.
        mLstGroups(index).Value.Add(item)
        RaiseEvent AddContactEvent(item, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The groups (first letter, "#" for the rest) with their contacts, in letter order.
    ''' </summary>
    Public ReadOnly Property Groups As List(Of KeyValuePair(Of String, List(Of Contact)))
        Get
            ' Returns the internal list itself, so changes made through it skip the sorting and
            ' the events in AddContact.
            Return mLstGroups
        End Get
    End Property

    ''' <summary>
    ''' Nothing or "" gives "#", "anna" gives "A", and "42 Street" gives "#" because its uppercased
    ''' first character is not a letter.
    ''' </summary>
    Private Function GetKey(value As String) As String
        Dim c As Char = If(String.IsNullOrEmpty(value), "#"c, Char.ToUpperInvariant(value(0)))
        Return If(Char.IsLetter(c), c.ToString(), "#")
    End Function

    ''' <summary>
    ''' Empties the groups without raising any event and leaves this control in the shared registry.
    ''' </summary>
    Public Sub Clear()
        mLstGroups.Clear()
    End Sub

    Private Shared mDicControls As Dictionary(Of String, ContactControl) = New Dictionary(Of String, ContactControl)()
    ''' <summary>
    ''' Only the registry is locked; AddContact and Clear change this list without a lock of their
    ''' own.
    ''' </summary>
    Private mLstGroups As List(Of KeyValuePair(Of String, List(Of Contact)))

End Class
