Imports quameVik.Android
Imports quameVik.CoreFoundation

''' <summary>
''' The messages of a phone (the main frame's GotoSMS opens it): its threads, the messages of the
''' picked thread, the phone's contacts to pick recipients from, and the editor with the emoji and
''' faces pickers.
''' </summary>
Public Class frmSMS
    Inherits Form

    Private Shared mDicForms As New Dictionary(Of String, frmSMS)

    Private mDevice As AirDevice
    Private mGroups As SMSGroupControl
    Private mMessages As SMSMessageControl
    Private WithEvents lstThreads As New ListBox With {.Dock = DockStyle.Left, .Width = 260, .IntegralHeight = False}
    Private WithEvents lstContacts As New ListBox With {.Dock = DockStyle.Right, .Width = 200, .IntegralHeight = False}
    Private lstMessages As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False, .HorizontalScrollbar = True}
    Private tblRecipients As New TableSelectContact With {.Dock = DockStyle.Top, .Height = 48}
    Private pnlEditor As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
    Private WithEvents txtContent As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True}
    Private WithEvents btnEmoji As New Button With {.Dock = DockStyle.Right, .Width = 60, .Text = "Emoji"}
    Private WithEvents btnFaces As New Button With {.Dock = DockStyle.Right, .Width = 60, .Text = "Faces"}
    Private WithEvents btnSend As New Button With {.Dock = DockStyle.Right, .Width = 70, .Text = "Send"}
    Private WithEvents frmEmojiPicker As frmEmoji
    Private WithEvents frmFacesPicker As frmAndroidSMSFaces

    ''' <summary>
    ''' Opens (or brings up) the messages of dev; with strPhone, the thread of that number.
    ''' </summary>
    Public Shared Function ShowSMS(dev As AirDevice, strPhone As String) As frmSMS
        Dim frm As frmSMS = Nothing
        If dev.Socket Is Nothing Then dev.Socket = AirSocket.Instance
        If Not mDicForms.TryGetValue(dev.DeviceID, frm) OrElse frm.IsDisposed Then
            frm = New frmSMS(dev)
            mDicForms(dev.DeviceID) = frm
        End If
        frm.Show()
        frm.Activate()
        frm.LoadThreads()
        If Not String.IsNullOrEmpty(strPhone) Then frm.SelectPhone(strPhone)
        Return frm
    End Function

    Private Sub New(dev As AirDevice)
        mDevice = dev
        Me.Text = "Messages - " & dev.DeviceName
        Me.Size = New Size(900, 560)
        pnlEditor.Controls.Add(txtContent)
        pnlEditor.Controls.Add(btnEmoji)
        pnlEditor.Controls.Add(btnFaces)
        pnlEditor.Controls.Add(btnSend)
        Me.Controls.Add(lstMessages)
        Me.Controls.Add(tblRecipients)
        Me.Controls.Add(pnlEditor)
        Me.Controls.Add(lstContacts)
        Me.Controls.Add(lstThreads)
        mGroups = SMSGroupControl.GetSMSGroupControl(dev)
        AddHandler AirSocket.Instance.CallBack, AddressOf Socket_CallBack
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        RemoveHandler AirSocket.Instance.CallBack, AddressOf Socket_CallBack
        MyBase.OnFormClosed(e)
    End Sub

    ''' <summary>
    ''' A message the phone received (pushed over the link): the threads and the open thread show
    ''' it.
    ''' </summary>
    Private Sub Socket_CallBack(sender As Object, e As AirEventArgs)
        Dim sms As AirSMS = TryCast(e.Msg, AirSMS)
        If sms Is Nothing OrElse e.Device Is Nothing OrElse e.Device.DeviceID <> mDevice.DeviceID Then Return
        Me.BeginInvoke(New Action(Sub()
                                      Dim item As ThreadItem = TryCast(lstThreads.SelectedItem, ThreadItem)
                                      LoadThreads()
                                      SelectPhone(If(item IsNot Nothing, item.Group.ContactPhoneNumber, sms.PhoneNumber))
                                  End Sub))
    End Sub

    Public Sub LoadThreads()
        mGroups.GetAllSMSGroup()
        lstThreads.Items.Clear()
        For Each g As AirSMSGroup In mGroups.ListSMSGroup
            lstThreads.Items.Add(New ThreadItem(g))
        Next
        Dim contacts As AirdroidContact = AirdroidContact.Instance(mDevice, mDevice.Socket)
        Dim control As ContactControl = ContactControl.GetContactControl(mDevice)
        control.Clear()
        lstContacts.Items.Clear()
        If contacts.Load(True) Then
            For Each c As Contact In contacts.Contacts
                control.AddContact(c)
            Next
            For Each g In control.Groups
                For Each c As Contact In g.Value
                    For Each p As ContactItem In c.PhoneNumbers
                        lstContacts.Items.Add(New ContactSelectInfo With {.DisplayName = c.FirstName, .Number = p.Value})
                    Next
                Next
            Next
        End If
        lstContacts.DisplayMember = "DisplayName"
    End Sub

    Private Sub SelectPhone(strPhone As String)
        For Each item As ThreadItem In lstThreads.Items
            If AirdroidContact.RemoveNationCode(item.Group.ContactPhoneNumber) = AirdroidContact.RemoveNationCode(strPhone) Then
                lstThreads.SelectedItem = item
                Return
            End If
        Next
        tblRecipients.AddNewContactToPanel(New ContactSelectInfo With {.DisplayName = strPhone, .Number = strPhone})
    End Sub

    Private Sub lstThreads_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstThreads.SelectedIndexChanged
        Dim item As ThreadItem = TryCast(lstThreads.SelectedItem, ThreadItem)
        If item Is Nothing Then Return
        tblRecipients.RemoveAllContacts()
        mMessages = SMSMessageControl.GetSMSMessageControl(mDevice, item.Group)
        mMessages.GetShowSMSMessage()
        ShowMessages()
        ' Opened, the thread is read: on the phone, and in the list.
        If item.Group.UnReadMessageCount = 0 Then Return
        mGroups.ClearSMSGroupUnreadSMSCount(item.Group)
        lstThreads.Items(lstThreads.SelectedIndex) = item
    End Sub

    Private Sub ShowMessages()
        lstMessages.Items.Clear()
        If mMessages Is Nothing Then Return
        For Each sms As quameVik.CoreFoundation.SMSMessage In mMessages.ListSMSMessage
            lstMessages.Items.Add(String.Format("{0:g}  {1}  {2}", sms.CreateDate, If(sms.IsSend, "me >", "<"), sms.Content))
        Next
        If lstMessages.Items.Count > 0 Then lstMessages.TopIndex = lstMessages.Items.Count - 1
    End Sub

    ''' <summary>
    ''' A contact double-clicked becomes a recipient of a new message.
    ''' </summary>
    Private Sub lstContacts_DoubleClick(sender As Object, e As EventArgs) Handles lstContacts.DoubleClick
        Dim info As ContactSelectInfo = TryCast(lstContacts.SelectedItem, ContactSelectInfo)
        If info Is Nothing Then Return
        lstThreads.ClearSelected()
        mMessages = Nothing
        lstMessages.Items.Clear()
        tblRecipients.AddNewContactToPanel(info)
    End Sub

    ''' <summary>
    ''' Sends the text to the picked thread, or to the picked recipients (a new thread each);
    ''' the list then shows what the phone keeps.
    ''' </summary>
    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        If txtContent.Text.Length = 0 Then Return
        Dim recipients As List(Of ContactSelectInfo) = tblRecipients.SelectedContacts
        If mMessages Is Nothing AndAlso recipients.Count = 0 Then Return
        If mMessages Is Nothing Then
            Dim newGroup As New AirSMSGroup With {.ContactPhoneNumber = recipients(0).Number, .ContactName = recipients(0).DisplayName}
            mMessages = SMSMessageControl.GetSMSMessageControl(mDevice, newGroup)
            mMessages.ListNewMessageContact = recipients.Select(Function(r) New NewMessageContact With {.mName = r.DisplayName, .mPhone = r.Number}).ToList()
        End If
        If mMessages.SendNewMessage(txtContent.Text) Then txtContent.Clear()
        Dim strPhone As String = If(recipients.Count > 0, recipients(0).Number, Nothing)
        SMSMessageControl.RemoveSMSMessageControl(mDevice, mMessages.Group)
        LoadThreads()
        If strPhone IsNot Nothing Then SelectPhone(strPhone) Else ShowMessages()
    End Sub

    Private Sub btnEmoji_Click(sender As Object, e As EventArgs) Handles btnEmoji.Click
        If frmEmojiPicker Is Nothing OrElse frmEmojiPicker.IsDisposed Then frmEmojiPicker = New frmEmoji()
        frmEmojiPicker.StartPosition = FormStartPosition.Manual
        frmEmojiPicker.Location = btnEmoji.PointToScreen(New Point(0, -frmEmojiPicker.Height))
        frmEmojiPicker.Show(Me)
    End Sub

    Private Sub frmEmojiPicker_EmojiSelected(sender As Object, e As AirEventArgs(Of String)) Handles frmEmojiPicker.EmojiSelected
        txtContent.SelectedText = e.Value
        If frmEmojiPicker.cbAutoClose.Checked Then frmEmojiPicker.Hide()
    End Sub

    Private Sub btnFaces_Click(sender As Object, e As EventArgs) Handles btnFaces.Click
        If frmFacesPicker Is Nothing OrElse frmFacesPicker.IsDisposed Then
            frmFacesPicker = New frmAndroidSMSFaces()
            frmFacesPicker.InitialFaces()
        End If
        frmFacesPicker.Show(Me)
    End Sub

    Private Sub frmFacesPicker_FaceChange(faceString As String) Handles frmFacesPicker.FaceChange
        txtContent.SelectedText = faceString
        frmFacesPicker.Hide()
    End Sub

    ''' <summary>
    ''' A thread in the list: who, and its newest message.
    ''' </summary>
    Private Class ThreadItem
        Public ReadOnly Group As AirSMSGroup
        Public Sub New(g As AirSMSGroup)
            Group = g
        End Sub
        Public Overrides Function ToString() As String
            Return String.Format("{0} ({1}{2}): {3}", Group.ContactName, Group.MessageCount, If(Group.UnReadMessageCount > 0, ", " & Group.UnReadMessageCount & " new", ""), Group.Summary)
        End Function
    End Class

End Class
