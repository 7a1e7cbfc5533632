' Keeps one message controller per device and SMS thread in a shared two-level cache, and moves a
' thread's messages between the phone and the list the UI reads. GetSMSMessageControl hands out
' the cached controller and also sets the shared Socket. GetShowSMSMessage then pulls the thread's
' messages over that socket, converts them and raises AddAfterMessageEvent. SendNewMessage builds
' one outgoing message per recipient and passes each to SendSMS, which appends it to
' ListSMSMessage and raises UpdateMessageStatusEvent. Loading and sending both run on the calling
' thread. Small argument, comparer and parameter holder classes follow.
Imports System.Threading
Imports quameVik
Imports quameVik.Components
Imports quameVik.Android

Partial Public Class SMSMessageControl
    ''' <summary>
    ''' The outer key is DeviceID and the inner key is GroupID. Every access in the shown code takes
    ''' SyncLock on this dictionary object. RemoveSMSMessageControl removes a single group entry,
    ''' and a device's inner dictionary stays even when it becomes empty.
    ''' </summary>
    Private Shared dicSMSMessageControl As Dictionary(Of String, Dictionary(Of String, SMSMessageControl)) = New Dictionary(Of String, Dictionary(Of String, SMSMessageControl))

    Private Shared langSMSMessageControl As quameVik.CoreFoundation.LanguageInterface = Nothing
    Private Shared queueGetSMS As Queue(Of SMSMessageControl) = New Queue(Of SMSMessageControl)
    Private Shared threadGetSMS As Thread = Nothing

    Private Shared threadReloadShowSMS As Thread = Nothing

    Private Shared queueSendSms As Queue(Of SMSMessageControl) = New Queue(Of SMSMessageControl)
    Private Shared threadSendSmsWorker As Thread = Nothing

    Private Shared queueCommon As Queue(Of Object()) = New Queue(Of Object())

    Private threadWork As Thread
    Private smsGroup As AirSMSGroup
    Private threadLoad As Thread
    Private grpSMS As SMSGroupControl
    Private _blnHaveGetToEnd As Boolean
    Private _hshCacheSMSCotent As Dictionary(Of String, String)
    Public mListNewMessageContact As List(Of NewMessageContact)
    Private _lnMaxTimestamp As Long = 0
    Private _lnMinTimestamp As Long = 0
    Private _lnSelectMinTimestamp As Long = Long.MaxValue
    Private _isNewMessage As Boolean = False
    Private _isSelected As Boolean = False
    Private intGetSMSCount As Integer = 0
    Private _strNewMessageContent As String = ""
    Private _isChangeMaxTimestamp As Boolean = False

    ''' <summary>
    ''' The constructor is private, so in the shown code instances come only from
    ''' GetSMSMessageControl. The content cache starts empty for each controller.
    ''' </summary>
    Private Sub New(dev As AirDevice, smsGroup As AirSMSGroup)
        Me.Device = dev
        Me.smsGroup = smsGroup
        _hshCacheSMSCotent = New Dictionary(Of String, String)
    End Sub
    ''' <summary>
    ''' The first request for a device/group pair creates both the inner dictionary and the
    ''' controller. Later calls with the same DeviceID and GroupID return that same instance. For
    ''' example, two calls for device "A" and group "5" yield one controller, and the smsGroup
    ''' passed on the second call is ignored, because the instance keeps the Group it was built
    ''' with.
    ''' </summary>
    Public Shared Function GetSMSMessageControl(dev As AirDevice, smsGroup As AirSMSGroup) As SMSMessageControl
        Dim tmpDev As Dictionary(Of String, SMSMessageControl)
        Dim smsControl As SMSMessageControl
        SyncLock SMSMessageControl.dicSMSMessageControl
            ' The shared Socket is overwritten on every call, so the device requested most
            ' recently decides which socket all controllers use for loads and sends.
            SMSMessageControl.Socket = dev.Socket
            If Not SMSMessageControl.dicSMSMessageControl.TryGetValue(dev.DeviceID, tmpDev) Then
                tmpDev = New Dictionary(Of String, SMSMessageControl)()
                SMSMessageControl.dicSMSMessageControl.Add(dev.DeviceID, tmpDev)
            End If
            If Not tmpDev.TryGetValue(smsGroup.GroupID, smsControl) Then
                smsControl = New SMSMessageControl(dev, smsGroup)
                tmpDev.Add(smsGroup.GroupID, smsControl)
            End If


        End SyncLock
        Return smsControl
    End Function

    Private Shared Function CreateSMSMessageControl(dev As AirDevice, strGroupID As String, intIndex As Integer, strPhone As String, strContent As String) As SMSMessageControl
    End Function

    ''' <summary>
    ''' A device or group that isn't in the cache is a no-op, because Dictionary.Remove returns
    ''' False instead of throwing. Callers still holding the removed controller can keep using it,
    ''' but the next GetSMSMessageControl call for that pair builds a fresh instance with an empty
    ''' list.
    ''' </summary>
    Public Shared Sub RemoveSMSMessageControl(dev As AirDevice, smsGroup As AirSMSGroup)
        Dim tmpDev As Dictionary(Of String, SMSMessageControl)
        SyncLock SMSMessageControl.dicSMSMessageControl
            If SMSMessageControl.dicSMSMessageControl.TryGetValue(dev.DeviceID, tmpDev) Then
                tmpDev.Remove(smsGroup.GroupID)
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' This socket is shared by every controller on every device. It is Nothing until the first
    ''' GetSMSMessageControl call, and LoadSMSMessage and SendSMS read it without a check, so a
    ''' controller must be obtained first.
    ''' </summary>
    Public Shared Property Socket As AirSocket


    Public Shared Property Language As CoreFoundation.LanguageInterface
        Set(value As CoreFoundation.LanguageInterface)
        End Set
        Get
            Return Nothing
        End Get
    End Property

    Public Property Device As AirDevice

    Public Property Group As AirSMSGroup
        Set(value As AirSMSGroup)
            ' This writes the same field that SendNewMessage reads for its fallback number and
            ' GroupId. Changing it redirects later loads to another thread id, while the
            ' controller stays cached under its original GroupID.
            smsGroup = value
        End Set
        Get
            Return smsGroup
        End Get
    End Property

    ''' <summary>
    ''' 最大时间
    ''' </summary>
    Public Property MaxTimestamp As Long
        Set(value As Long)
        End Set
        Get
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' 最小时间
    ''' </summary>
    Public Property MinTimestamp As Long
        Set(value As Long)
        End Set
        Get
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' The thread's messages, oldest first, as the phone last listed them.
    ''' </summary>
    Public Property ListSMSMessage As List(Of quameVik.CoreFoundation.SMSMessage) = New List(Of quameVik.CoreFoundation.SMSMessage)
    ''' <summary>
    ''' 是否获取到末尾
    ''' </summary>
    Public Property BlnHaveGetToEnd As Boolean
        Set(ByVal value As Boolean)
            ' LoadSMSMessage writes this after each load: it is True when the number of messages
            ' returned reaches the total the phone reports.
            _blnHaveGetToEnd = value
        End Set
        Get
            Return _blnHaveGetToEnd
        End Get
    End Property
    Public Property IsNewMessage As Boolean
        Set(value As Boolean)
        End Set
        Get
            Return True
        End Get
    End Property

    Public Property ListNewMessageContact As List(Of NewMessageContact)
        Set(value As List(Of NewMessageContact))
            ' This wraps the public field mListNewMessageContact, which is Nothing until assigned.
            ' When it holds contacts, SendNewMessage uses them in place of the thread's own
            ' number.
            mListNewMessageContact = value
        End Set
        Get
            Return mListNewMessageContact
        End Get
    End Property


    Public Property IsSelected As Boolean
        Set(ByVal value As Boolean)
        End Set
        Get
            Return True
        End Get
    End Property
    Public Property NewMessageContent As String
        Set(ByVal value As String)
        End Set
        Get
            Return Nothing
        End Get
    End Property
    Public Event DeleteSMSMessageFailureEvent As SMSMessageNotificationHandler
    Public Event DeleteSMSMessageSucceedEvent As DeleteSMSMessageSucceedHandler
    Public Event AddBeforeMessageEvent As AddBeforeMessageHandler
    Public Event AddAfterMessageEvent As AddAfterMessageHandler

    Public Event UpdateMessageStatusEvent As UpdateMessageStatusHandler

    Public Sub OnUpdateMessageStatusEvent(dev As AirDevice, smsGroup As AirSMSGroup, smsMessage As CoreFoundation.SMSMessage, smsStatus As MessageStatus)

    End Sub
    Public Event MessageChange As MessageChangeHandler
    Public Event FailureGetSMSMessageEvent As SMSMessageNotificationHandler
    Public Event HaveGetToEndEvent As HaveGetToEndHandler
    Public Event StartGetSMSMessageEvent As SMSMessageNotificationHandler
    Public Event EndGetSMSMessageEvent As SMSMessageNotificationHandler
    Public Event NoSelectedContactEvent As SMSMessageNotificationHandler

    Public Shared Sub ClearSMSMessage()
    End Sub
    Public Sub GetSMSMessageBefore(lnSelectMinTimestamp As Long)
    End Sub
    ''' <summary>
    ''' Loads the thread's messages from the phone (AddAfterMessageEvent when done).
    ''' </summary>
    Public Sub GetShowSMSMessage()
        LoadSMSMessage(Me)
    End Sub

    ''' <summary>
    ''' Sends strContent to the thread's number (or the picked contacts of a new message).
    ''' </summary>
    Public Function SendNewMessage(strContent As String) As Boolean
        ' Recipients come from only one source. Picked contacts win, and the thread's number is
        ' used only when no contact is picked. Numbers are not de-duplicated, so two contacts with
        ' the same mPhone produce two sends.
        Dim listPhone As New List(Of String)
        If ListNewMessageContact IsNot Nothing AndAlso ListNewMessageContact.Count > 0 Then
            listPhone.AddRange(ListNewMessageContact.Select(Function(c) c.mPhone))
        ElseIf smsGroup IsNot Nothing AndAlso Not String.IsNullOrEmpty(smsGroup.ContactPhoneNumber) Then
            listPhone.Add(smsGroup.ContactPhoneNumber)
        End If
        ' With no recipient at all, nothing is sent: NoSelectedContactEvent fires and the result
        ' is False.
        If listPhone.Count = 0 Then
            RaiseEvent NoSelectedContactEvent(Me, EventArgs.Empty)
            Return False
        End If
        For Each strPhone As String In listPhone
            ' GroupID carries the thread id as text only when GroupId is positive. For example,
            ' GroupId 7 gives "7", while GroupId 0 or no group gives an empty string, which is
            ' what reaches Socket.SendSms. CreateDate is the local clock at the time of building.
            Dim smsSend As New CoreFoundation.SMSMessage With {.PhoneNumber = strPhone, .Content = strContent, .IsSend = True, .CreateDate = Now,
                .GroupID = If(smsGroup IsNot Nothing AndAlso smsGroup.GroupId > 0, smsGroup.GroupId.ToString(), "")}
            ' Each send completes before the next one starts. SendSMS returns no outcome, so True
            ' below only means every recipient was attempted, not that every message was
            ' delivered.
            SendSMS(Me, smsSend)
        Next
        Return True
    End Function


    Public Function SendRetryMessage(sendSMS As CoreFoundation.SMSMessage) As Object

    End Function


    Public Sub DeleteSMSMessage(listSMSMessage As List(Of String))

    End Sub

    Private Sub ThreadDeleteSMSMessage(ByVal state As Object)
    End Sub

    Public Sub RemoveDeleteSMSMessage(listSMSMessage As List(Of String))

    End Sub

    Public Function GetSMSByID(strID As String) As CoreFoundation.SMSMessage

    End Function

    Public Function SendSMSMessageUnNewGroup(strContent As String) As Boolean
        Return True
    End Function

    Private Function CheckPhone(ByVal phoneid As String) As Boolean
        Return True
    End Function


    Private Sub AddNewSMSMessage(newSMSMessage As CoreFoundation.SMSMessage)
        ' The message goes on the end, matching the list's oldest-first order. There is no check
        ' for a duplicate MessageROWID, and the next LoadSMSMessage replaces the whole list
        ' anyway.
        ListSMSMessage.Add(newSMSMessage)
    End Sub

    Private Sub theadReloadShowSMS_DoWork()
    End Sub

    Private Sub CommonOnUpdateMessageStatusEvent()
        ' Handlers get Me as sender and EventArgs.Empty, so they must read ListSMSMessage to see
        ' what changed.
        RaiseEvent UpdateMessageStatusEvent(Me, EventArgs.Empty)
    End Sub

    Private Sub CommonOnAddAfterMessageEvent()
        ' As with the status event, no data travels in the arguments, and listeners re-read
        ' ListSMSMessage and BlnHaveGetToEnd.
        RaiseEvent AddAfterMessageEvent(Me, EventArgs.Empty)
    End Sub

    Private Sub CommonOnAddBeforeMessageEvent()

    End Sub

    Private Shared Sub AddGetSMSQueue(conSMSMessage As SMSMessageControl)
    End Sub

    Private Shared Sub AddSendSMSQueue(conSMSMessage As SMSMessageControl)
    End Sub

    Private Shared Sub ThreadGetSMS_DoWork()
    End Sub

    ''' <summary>
    ''' Asks the phone for the messages of the controller's thread and keeps them in
    ''' ListSMSMessage (AddAfterMessageEvent).
    ''' </summary>
    Private Shared Sub LoadSMSMessage(conSMSMessage As SMSMessageControl)
        ' The thread is requested by GroupId in the query string. For example, group 42 asks for
        ' URL_SMS_MESSAGES followed by "?threadId=42".
        Dim strReply As String = Socket.GetDataFromPhone(conSMSMessage.Device, AirSocket.URL_SMS_MESSAGES & "?threadId=" & conSMSMessage.Group.GroupId)
        ' A Nothing or empty reply leaves the list, the end flag and the listeners untouched, so
        ' callers see no event in that case.
        If String.IsNullOrEmpty(strReply) Then Return
        Dim result As AirSMSMessageResult = AirSMSMessageResult.ParseSMSMessageResult(strReply)
        Dim listSMS As New List(Of CoreFoundation.SMSMessage)
        ' If() substitutes an empty list when the parser gives Nothing. A reply with no messages
        ' therefore still clears ListSMSMessage and still raises the event.
        For Each sms As quameVik.Android.SMSMessage In If(result.ListSMSMessage, New List(Of quameVik.Android.SMSMessage))
            ' Only Inbox messages count as received, and every other SmsType is marked as sent.
            ' Read is True only for the exact text "1". SmsDate is treated as Unix milliseconds
            ' and shown in local time, so 1000 becomes one second past the epoch. CLng throws on
            ' text that is not numeric.
            listSMS.Add(New CoreFoundation.SMSMessage With {.MessageROWID = sms.SmsId, .GroupID = sms.SmsThreadId, .PhoneNumber = sms.SmsAddress,
                        .Content = sms.SmsBody, .IsSend = sms.SmsType <> SMSType.Inbox, .Read = sms.SmsIsRead = "1",
                        .CreateDate = DateTimeOffset.FromUnixTimeMilliseconds(CLng(sms.SmsDate)).LocalDateTime})
        Next
        ' The list is replaced, not merged. Messages appended by SendSMS since the last load stay
        ' only if the phone returns them again.
        conSMSMessage.ListSMSMessage = listSMS
        ' For example, 20 messages returned with a Total of 20 sets the flag to True, while 20
        ' returned out of 35 sets it to False.
        conSMSMessage.BlnHaveGetToEnd = listSMS.Count >= result.Total
        ' The event is raised only after both the list and the flag are set, so handlers see
        ' consistent values.
        conSMSMessage.CommonOnAddAfterMessageEvent()
    End Sub

    Private Shared Sub ThreadCommon_DoWork()
    End Sub

    Private Sub GetSMSMessage_DoWork(ByVal state As Object)
    End Sub

    Private Sub AddAfterSMSMessageList(listSMS As List(Of CoreFoundation.SMSMessage))
    End Sub

    Private Sub AddBeforeSMSMessageList(lnTimestamp As Long, listSMS As List(Of CoreFoundation.SMSMessage))
    End Sub

    Private Function CheckHaveMoreSMS() As Boolean
        Return True
    End Function

    Private Sub GetSMSMessageByTimestamp(lnTimestamp As Long)
    End Sub

    Private Sub SendSMS_DoWork(ByVal state As Object)
    End Sub

    ''' <summary>
    ''' Sends one message through the phone; the sent message (as the phone keeps it) joins the
    ''' thread's list, and UpdateMessageStatusEvent tells the outcome.
    ''' </summary>
    Public Shared Sub SendSMS(conSMSMessage As SMSMessageControl, sendSMS As CoreFoundation.SMSMessage)
        ' The send goes through the shared Socket on behalf of this controller's Device, using the
        ' number, text and GroupID prepared by the caller.
        Socket.SendSms(conSMSMessage.Device, sendSMS.PhoneNumber, sendSMS.Content, sendSMS.GroupID)
        Dim sent As AirSMS = Socket.LastSentSms
        ' When the socket reports a sent message, the phone's MessageROWID and GroupID overwrite
        ' the local ones. A message built with an empty GroupID thus picks up the thread the phone
        ' filed it in. When nothing is reported, the message keeps the values it was built with.
        If sent IsNot Nothing Then
            sendSMS.MessageROWID = sent.MessageROWID
            sendSMS.GroupID = sent.GroupID
        End If
        ' The message is appended and the status event raised whether or not the socket reported
        ' anything, so listeners must inspect the message itself.
        conSMSMessage.AddNewSMSMessage(sendSMS)
        conSMSMessage.CommonOnUpdateMessageStatusEvent()
    End Sub


    Private Shared Sub ThreadSendSms_DoWork()
    End Sub

    Public Sub ThreadSendSMS(sendSMS As CoreFoundation.SMSMessage)

    End Sub

    Public Shared Sub SendSendSMSStatistics(code As AirErrorCode, dev As AirDevice)
    End Sub


    Private Sub SMSMessageControl_AirSocketVerifyFailureEvent(e As AirEventArgs)

    End Sub

    Private Sub UpdateMessageStatusEventProcess()
    End Sub


    Private Shared Sub ThreadSendSms_SendingAttachmentEvent(sender As Object, e As AirEventArgs)
    End Sub
End Class

Public Class MediaEventArgs
    Private _files As String()
    Private _node As tbTreeNode
    Private _type As AndroidMediaTypes

    Public Sub New(arrFile As String(), node As tbTreeNode, type As AndroidMediaTypes)
    End Sub

    Public Property Files As String()
        Set(value As String())
        End Set
        Get
            Return Nothing
        End Get
    End Property

    Public Property Node As tbTreeNode
        Set(value As tbTreeNode)
        End Set
        Get
            Return Nothing
        End Get
    End Property

    Public Property Type As AndroidMediaTypes
        Set(value As AndroidMediaTypes)
        End Set
        Get
            Return Nothing
        End Get
    End Property

End Class

''' <summary>
''' Implements IComparer so it can be passed to List(Of PackageInfo).Sort or similar sorting calls.
''' </summary>
Public Class ApplePackageReaderSort
    Implements IComparer(Of CoreFoundation.PackageInfo)

    Public Sub New()

    End Sub

    Public Function Compare(x As CoreFoundation.PackageInfo, y As CoreFoundation.PackageInfo) As Integer Implements IComparer(Of CoreFoundation.PackageInfo).Compare

    End Function
End Class

''' <summary>
''' The SortType given to the constructor is held in _tempType for the comparisons.
''' </summary>
Public Class DataGridViewRowComparer
    Implements IComparer(Of DataGridViewRow)

    Private _tempType As SortType

    Public Sub New(tempType As SortType)
    End Sub

    Public Function Compare(x As DataGridViewRow, y As DataGridViewRow) As Integer Implements IComparer(Of DataGridViewRow).Compare
    End Function
End Class


''' <summary>
''' Bundles the arguments for a tree or path load into one object, so they can be handed to a worker
''' as a single state value.
''' </summary>
Public Class ThreadPara
    #Region "Fields"

    Private _strName As String
    Private _strPath As String
    Private _strFullPath As String
    Private _nodeType As TreeNodeType
    Private _blnLoadDetail As Boolean
    Private _blnLoadTreeNode As Boolean
    Private _blnIsGoToPath As Boolean
    Private _blnIsRefresh As Boolean
    Private _blnCanUseCache As Boolean

    Public Property Name As String
        Set(value As String)
        End Set
        Get
            Return Nothing
        End Get
    End Property

    Public Property Path As String
        Set(value As String)
        End Set
        Get
            Return Nothing
        End Get
    End Property

    Public Property FullPath As String
        Set(value As String)
        End Set
        Get
            Return Nothing
        End Get
    End Property

    Public Property NodeType As TreeNodeType
        Set(value As TreeNodeType)
        End Set
        Get
            Return Nothing
        End Get
    End Property

    Public Property LoadDetail As Boolean
        Set(value As Boolean)
        End Set
        Get
            Return True
        End Get
    End Property

    Public Property LoadTreeNode As Boolean
        Set(value As Boolean)
        End Set
        Get
            Return True
        End Get
    End Property

    Public Property IsGoToPath As Boolean
        Set(value As Boolean)
        End Set
        Get
            Return True
        End Get
    End Property

    Public Property IsRefresh As Boolean
        Set(value As Boolean)
        End Set
        Get
            Return True
        End Get
    End Property

    Public Property CanUseCache As Boolean
        Set(value As Boolean)
        End Set
        Get
            Return True
        End Get
    End Property

    #End Region

    #Region "Constructor"

    ''' <summary>
    ''' The last three flags are optional and default to False, so a call with six arguments
    ''' describes a plain load with no path jump, no refresh and no cache use.
    ''' </summary>
    Public Sub New(strName As String, strPath As String, strFullPath As String, nodeType As TreeNodeType, blnLoadDetail As Boolean, blnLoadTreeNode As Boolean, Optional blnIsGoToPath As Boolean = False, Optional bIsRefresh As Boolean = False, Optional blnCanUseCache As Boolean = False)
    End Sub

    #End Region
End Class

''' <summary>
''' Groups the search roots, the search text and the three scope flags into one object that can be
''' passed as a single argument.
''' </summary>
Public Class SearchPara
    #Region "Fields"

    Private _searchPaths As List(Of String)
    Private _strSearchText As String
    Private _blnSearchFolder As Boolean
    Private _blnSearchFolderTop As Boolean
    Private _blnSearchApp As Boolean

    Public Property SearchPaths As List(Of String)
        Set(value As List(Of String))
        End Set
        Get
            Return Nothing
        End Get
    End Property

    Public Property SearchText As String
        Set(value As String)
        End Set
        Get
            Return Nothing
        End Get
    End Property

    Public Property SearchFolder As Boolean
        Set(value As Boolean)
        End Set
        Get
            Return True
        End Get
    End Property

    Public Property SearchFolderTop As Boolean
        Set(value As Boolean)
        End Set
        Get
            Return True
        End Get
    End Property

    Public Property SearchApp As Boolean
        Set(value As Boolean)
        End Set
        Get
            Return True
        End Get
    End Property

    #End Region

    #Region "Constructor"

    ''' <summary>
    ''' The first parameter is a list of paths despite its str prefix, and it corresponds to
    ''' SearchPaths.
    ''' </summary>
    Public Sub New(strSearchPath As List(Of String), strSearchText As String, blnSearchFolder As Boolean, blnSearchFolderTop As Boolean, blnSearchApp As Boolean)
    End Sub

    #End Region
End Class
