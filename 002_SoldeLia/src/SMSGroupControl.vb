' Keeps one SMSGroupControl per device and fetches that phone's SMS threads through a socket
' shared by all instances. GetSMSGroupControl is the only way to get an instance, and each call
' also points the shared Socket at the requested device's socket. So GetSMSGroupControl must run
' before GetAllSMSGroup or ClearSMSGroupUnreadSMSCount, which send through Socket with Me.Device.
' GetAllSMSGroup raises its events in order: start, one insert per thread, then end, or start then
' failure. ClearSMSGroupUnreadSMSCount tells the phone first and only then changes local counts,
' through the shared RemoveSMSUnread.
Imports System.Threading
Imports quameVik.Android
Imports quameVik.CoreFoundation


Partial Public Class SMSGroupControl

#Region " Method - Sigleton "

    ''' <summary>
    ''' Keyed by DeviceID, so each device gets exactly one instance. It is also the lock object that
    ''' makes lookup and insertion atomic.
    ''' </summary>
    Private Shared _Dic As New Dictionary(Of String, SMSGroupControl)

    Private Shared mLanguage As LanguageInterface = Nothing

    ''' <summary>
    ''' Private, so instances come only from GetSMSGroupControl. The thread list starts empty, not
    ''' Nothing.
    ''' </summary>
    Private Sub New(dev As AirDevice)
        Me.Device = dev
        Me.mListSMSGroup = New List(Of AirSMSGroup)
    End Sub

    ''' <summary>
    ''' Returns the cached instance, or creates and stores one. For example, two calls with the same
    ''' DeviceID return the same object. TryGetValue runs before Add, so a repeated id never makes
    ''' Add throw.
    ''' </summary>
    Public Shared Function GetSMSGroupControl(dev As AirDevice) As SMSGroupControl
        Dim control As SMSGroupControl = Nothing
        SyncLock _Dic
            ' Runs on every call, even when an instance already exists. Asking for device B
            ' therefore switches the socket that device A's instance uses too.
            SMSGroupControl.Socket = dev.Socket
            If Not _Dic.TryGetValue(dev.DeviceID, control) Then
                control = New SMSGroupControl(dev)
                _Dic.Add(dev.DeviceID, control)
            End If
        End SyncLock
        Return control
    End Function

    ''' <summary>
    ''' Shared across every instance and set in GetSMSGroupControl. Requests choose their phone by
    ''' passing Me.Device alongside it.
    ''' </summary>
    Public Shared Property Socket As AirSocket

    Public Shared Property Language As LanguageInterface
        Get
            Return Nothing
        End Get
        Set(value As LanguageInterface)
        End Set
    End Property

    Public Property Device As AirDevice

#End Region

#Region " Property "

    ''' <summary>
    ''' Set from the parsed reply in GetAllSMSGroup. It keeps its old value when a fetch fails.
    ''' </summary>
    Private mGroupTotal As Integer

    Private mMinTimestamp As Long

    ''' <summary>
    ''' Replaced whole by GetAllSMSGroup, not merged. The property hands out this same list
    ''' reference, so callers that change it change this instance's state.
    ''' </summary>
    Private mListSMSGroup As List(Of AirSMSGroup)

    Private mGetCount As Integer

    Public Property GroupTotal As Integer
        Get
            Return mGroupTotal
        End Get
        Set(value As Integer)
            mGroupTotal = value
        End Set
    End Property

    Public Property MinTimestamp As Long
        Get
            Return mMinTimestamp
        End Get
        Set(value As Long)
            mMinTimestamp = value
        End Set
    End Property

    Public Property ListSMSGroup As List(Of AirSMSGroup)
        Get
            Return mListSMSGroup
        End Get
        Set(value As List(Of AirSMSGroup))
            mListSMSGroup = value
        End Set
    End Property

    Public Property BlnHaveGetToEnd As Object
        Get
            Return Nothing
        End Get
        Set(value As Object)
        End Set
    End Property

    Public Property IsNewSMSGroup As Boolean
        Get
            Return True
        End Get
        Set(value As Boolean)
        End Set
    End Property

    Public Property IsSelected As Boolean
        Get
            Return True
        End Get
        Set(value As Boolean)
        End Set
    End Property

    Public Shared Property FromIsSeleted As Boolean
        Get
            Return True
        End Get
        Set(value As Boolean)
        End Set
    End Property

#End Region


#Region " Control - ClearNoNewSMSGroup "

    Public Sub ClearNoNewSMSGroup()

    End Sub


#End Region

#Region " Control - ClearSMSGroup "

    ''' <summary>
    ''' Shared, so one flag covers all devices at once.
    ''' </summary>
    Private Shared TagIsClearing As Boolean = False

    Public Shared Sub ClearSMSGroup()

    End Sub

#End Region

#Region " Control - GetNextSMSGroup(inCount) "


    Public Sub GetNextSMSGroup(inCount As Integer)

    End Sub

#End Region

#Region " Control  - GetAllSMSGroup "

    ''' <summary>
    ''' Fetches the phone's threads (newest first) into ListSMSGroup; raises InsertRowEvent with
    ''' each thread (sender) and EndGetSMSGroupEvent, or GetSMSGroupFailureEvent when the phone
    ''' gives no list.
    ''' </summary>
    Public Sub GetAllSMSGroup()
        ' Raised before the phone is asked, so listeners see a start even when failure follows.
        RaiseEvent StartGetSMSGroupEvent(Me, EventArgs.Empty)
        Dim strReply As String = Socket.GetDataFromPhone(Me.Device, AirSocket.URL_SMS_THREADS)
        ' An empty or Nothing reply is never parsed. Both it and a Nothing parse result lead to
        ' the failure branch.
        Dim result As AirSMSGroupResult = If(String.IsNullOrEmpty(strReply), Nothing, AirSMSGroupResult.ParseSMSGroupResult(strReply))
        If result Is Nothing Then
            RaiseEvent GetSMSGroupFailureEvent(Me, EventArgs.Empty)
            ' On failure, GroupTotal, MinTimestamp and ListSMSGroup keep their previous values.
            ' EndGetSMSGroupEvent is not raised, so listeners must also treat the failure event as
            ' the end of loading.
            Return
        End If
        Me.GroupTotal = result.Total
        Me.MinTimestamp = result.MinTimestamp
        ' The list's items carry the thread's summary beside its id, title and recipients.
        Dim listGroup As New List(Of AirSMSGroup)
        ' The reply is parsed a second time as JSON to walk its "recipients" array, and each
        ' element must be a JsonObject. An empty array gives an empty list and still ends with
        ' EndGetSMSGroupEvent.
        For Each jo As JsonObject In JsonParser.ParseString(strReply).GetValue("recipients")
            listGroup.Add(AirSMSGroup.ParseSMSGroup(jo))
        Next
        ' The list is filled completely before it is assigned, so readers never see it half built.
        Me.ListSMSGroup = listGroup
        ' Rows are raised after the assignment and in reply order, so handlers that read
        ' ListSMSGroup already see the full new list.
        For Each smsGroup As AirSMSGroup In listGroup
            RaiseEvent InsertRowEvent(smsGroup, EventArgs.Empty)
        Next
        RaiseEvent EndGetSMSGroupEvent(Me, EventArgs.Empty)
    End Sub


#End Region

#Region " Control - GetNextSMSGroup()"

    Private TagIsGettingNext As Boolean


    Public Sub GetNextSMSGroup()

    End Sub

#End Region

#Region " Control - RefreshSMSGroup "

    Public Sub RefreshSMSGroup(smsGroup As AirSMSGroup)

    End Sub

    Public Sub RefreshSMSGroup(listSMSGroup As List(Of AirSMSGroup))

    End Sub

    Public Sub RefreshSMSGroupRow(smsGroup As AirSMSGroup)


    End Sub

#End Region

#Region " Control - ClearSMSGroupUnreadSMSCount "

    ''' <summary>
    ''' The thread was read: the phone marks its messages read, then the thread counts none new
    ''' and the unread notices of its number go.
    ''' </summary>
    Public Sub ClearSMSGroupUnreadSMSCount(smsGroup As AirSMSGroup)
        Dim post As New Specialized.NameValueCollection()
        ' The post carries only this field, with the numeric GroupId sent as text.
        post("threadId") = smsGroup.GroupId.ToString()
        ' An empty reply counts as failure. The unread count and the notices are then left as they
        ' were, so the thread still shows as unread.
        If String.IsNullOrEmpty(Socket.GetDataFromPhone(Me.Device, AirSocket.URL_SMS_READ, post)) Then Return
        ' Changed only after the phone has answered, which keeps the local count from running
        ' ahead of the phone.
        smsGroup.UnReadMessageCount = 0
        RemoveSMSUnread(Me.Device, smsGroup.ContactPhoneNumber)
    End Sub


#End Region

#Region " Control - AddSMSGroupUnreadSMSCount "

    Public Sub AddSMSGroupUnreadSMSCount(smsGroup As AirSMSGroup, blnIsSelected As Boolean)


    End Sub

#End Region


#Region " Control - RemoveSMSGroupUnreadSMSCount "

    Public Sub RemoveSMSGroupUnreadSMSCount(smsGroup As AirSMSGroup)

    End Sub

#End Region

#Region " Control - AddSMSGroupFromContact "

    Public Function AddSMSGroupFromContact(strContactName As String, inContactGroupId As Integer, strContactPhone As String, strContent As String) As AirSMSGroup

        Return Nothing

    End Function

#End Region

#Region " Control - SelectedSMSGroupFromContact "

    Public Sub SelectedSMSGroupFromPhone(strContactPhone As String)


    End Sub

#End Region

#Region "  Control - SelectedSMSGroup "


    Public Sub SelectedSMSGroup(smsGroup As AirSMSGroup)


    End Sub
#End Region

#Region " 移除到 NewSMSGroupControl "

    Public Function AirSMSGroupEquals(smsGroup1 As AirSMSGroup, smsGroup2 As AirSMSGroup) As Boolean

        Return True

    End Function

    Private mListCreateSMSGroup As New List(Of AirSMSGroup)

    Public Event InsertRowEvent As InsertRowHandler

    Public Event RemoveRowEvent As RemoveRowHandler

    Public Event RefreshRowEvent As InsertRowHandler

    ''' <summary>
    ''' Shared and tied to Master.User rather than to this instance, so it touches the user's
    ''' notices for every device.
    ''' </summary>
    Public Shared Sub RemoveSMSUnread(dev As AirDevice, strNumber As String)
        ' The user's unread notices of messages from that number (frmMsgCenter counts them) are read.
        Dim usr As AirUser = Master.User
        ' With no user there are no notices to mark.
        If usr Is Nothing Then Return
        ' Holds the Notifys lock while iterating, so other code that locks the same collection
        ' cannot change it mid-loop.
        SyncLock usr.Notifys
            For Each one As AirNotify In usr.Notifys.Where(Function(n) n.NotifyType = AirNotifyType.Sms AndAlso
                                                               AirdroidContact.RemoveNationCode(n.Sku) = AirdroidContact.RemoveNationCode(strNumber))
                ' Marks every item read. For example, TotalItems 5 with ReadCount 2 becomes
                ' ReadCount 5, leaving 0 unread.
                one.ReadCount = one.TotalItems
            Next
        End SyncLock
    End Sub

    Public Event MoveRowEvent As MoveRowHandler

    Public Event SelectedRowEvent As SelectedRowHandler

    ''' <summary>
    ''' Raised by GetAllSMSGroup with Me as sender when the phone gives no list. No end event
    ''' follows it.
    ''' </summary>
    Public Event GetSMSGroupFailureEvent As SMSGroupNotificationHandler

    Public Event HaveGetToEndEvent As SMSGroupNotificationHandler

    Public Event StartGetSMSGroupEvent As SMSGroupNotificationHandler

    Public Event EndGetSMSGroupEvent As SMSGroupNotificationHandler

    Public Event CannotDeleteSMSGroupEvent As SMSGroupNotificationHandler

    Public Event IsDeleteSMSGroupEvent As IsDeleteSMSGroupHandler

    Public Event DeletingDeleteSMSGroupEvent As DeletingDeleteSMSGroupHandler

    Public Event FailureDeleteSMSGroupEvent As FailureDeleteSMSGroupHandler

    Public Event SucceedDeleteSMSGroupEvent As SucceedDeleteSMSGroupHandler

    Public Event NewMessageGroupSelectedEvent As NewMessageGroupSelectedHandler

    Public Event GroupSelectedEvent As GroupSelectedHandler
#End Region


#Region " Control - GotoSendSMS "


    Public Function GotoSendSMS(strContactId As String, strContactName As String, strContactPhone As String) As AirSMSGroup

        Return Nothing

    End Function

#End Region

#Region " Control - CreateNewSMSGroup "

    Public Function CreateNewSMSGroup() As AirSMSGroup

        Return Nothing

    End Function

#End Region

#Region " Control - RefreshNewSMSGroup "

    Public Sub RefreshNewSMSGroup(smsGroup As AirSMSGroup, strContactMessage As String)

    End Sub

    Public Sub RefreshNewSMSGroup(smsGroup As AirSMSGroup, strContactId As String, strContactName As String, strContactPhone As String)

    End Sub

#End Region

#Region " Control - SelectedSMSGroupRow "

    Public Sub SelectedSMSGroupRow(dev As AirDevice, smsGroup As AirSMSGroup)

    End Sub

#End Region

#Region " Control - DeleteSMSGroup "

    Private TagIsDeleting As Boolean

    Public Sub DeleteSMSGroup(smsGroup As AirSMSGroup)

    End Sub

    Public Sub DeleteSMSGroup(smsGroup As AirSMSGroup, blnIsAuto As Boolean)

    End Sub


#End Region

#Region " Control - DeleteNewSMSGroup(smsGroup As AirSMSGroup, blnIsAuto As Boolean) "

    Public Sub DeleteNewSMSGroup(smsGroup As AirSMSGroup, blnIsAuto As Boolean)

    End Sub

#End Region

#Region " Control - DeleteNoNewSMSGroup "


    Private ListDeleteSMSGroup As List(Of AirSMSGroup)

    Private TagIsDeletingNoNew As Boolean = False

    ''' <summary>
    ''' This Thread field is why System.Threading is imported.
    ''' </summary>
    Private ThreadDeleteNoNewSMSGroup As Thread

    Private mDeleteCount As Integer

    Public Sub DeleteNoNewSMSGroup(smsGroup As AirSMSGroup)

    End Sub

    Private Sub DeleteNoNewSMSGroup()

    End Sub

    ''' <summary>
    ''' A Sub taking a single Object matches the ParameterizedThreadStart delegate, so it can be
    ''' passed to a Thread as its entry point.
    ''' </summary>
    Private Sub DeleteNoNewSMSGroup(o As Object)

    End Sub

    Public Sub DeleteNoNewSMSGroupRow(smsGroup As AirSMSGroup)

    End Sub

#End Region

#Region " ListDeleteSMSGroup "

    Private Function DeleteSMSGroupQueueDequeue() As AirSMSGroup

        Return Nothing

    End Function

    Private Function DeleteSMSGroupQueueAdd(smsGroup As AirSMSGroup) As Integer

        Return 0

    End Function

    Private Function DeleteSMSGroupQueueRemove(smsGroup As AirSMSGroup) As Integer

        Return 0

    End Function

    Private Function DeleteSMSGroupQueueIndexOf(smsGroup As AirSMSGroup) As Integer

        Return 0

    End Function

    ''' <summary>
    ''' This overload and the AirSMSGroup one are chosen at compile time by the argument's type.
    ''' </summary>
    Private Function DeleteSMSGroupQueueRemove(strContactPhone As String) As Integer

        Return 0

    End Function

#End Region


#Region " Queue(SMSGroup) "

    Private QueueSMSGroup As Queue(Of AirSMSGroup)

    Private ThreadSMSGroup As Thread

    ''' <summary>
    ''' Like DeleteNoNewSMSGroup(o), its single Object parameter fits ParameterizedThreadStart.
    ''' </summary>
    Private Sub GotoSMSGroup(o As Object)

    End Sub

    Private Sub GotoSMSGroup()

    End Sub

    Private Function SMSGroupQueueDequeue(smsGroup As AirSMSGroup) As AirSMSGroup

        Return Nothing

    End Function


#End Region

End Class
