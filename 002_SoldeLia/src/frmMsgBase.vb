Imports quameVik.Android.API
Imports quameVik.Android
Imports quameVik.Components

''' <summary>
''' Base for every pop-up. The Shared fields below exist once per process and are seen by all
''' subclasses alike.
''' </summary>
Public Class frmMsgBase
    Inherits tbBaseGuiForm

    Public mAnimationTargetLocation As Point
    Public mIsRunAnimation As Boolean
    ''' <summary>
    ''' Shared, so this holds the last value set by any pop-up, not by this one.
    ''' </summary>
    Public Shared IsShowWindow As Boolean = False

    Private Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As IntPtr) As Boolean

    ''' <summary>
    ''' The List, Dictionary and Queue fields here are not thread-safe, so any access from more than
    ''' one thread must go through one lock.
    ''' </summary>
    Private Shared SyncRoot As New Object
    Protected Shared mListFormKey As New List(Of String)
    ''' <summary>
    ''' Dictionary.Add throws if the key is already present, while the indexer replaces the old
    ''' form.
    ''' </summary>
    Public Shared mDictForm As New Dictionary(Of String, frmMsgBase)
    Public Shared mDictReplyInReplyStatus As New Dictionary(Of String, frmMsgBase)

    ' 来电相关
    Public Shared mDicCallRingingFrm As New Dictionary(Of String, frmMsgBase)
    ''' <summary>
    ''' Separate from the ringing registry, so the same key can hold a ringing and a missed-call
    ''' pop-up at once.
    ''' </summary>
    Public Shared mDicCallMissFrm As New Dictionary(Of String, frmMsgBase)
    Public Shared mDicCallAnswerFrm As New Dictionary(Of String, frmMsgBase)

    ' 好友应答
    Public Shared mDicFriendResponseFrm As New Dictionary(Of String, frmMsgBase)

    Public mBtnFont As Font
    Public mBtnForeClore As Color

    Public Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hwnd As IntPtr, ByVal nIndex As Integer, ByVal wNewLong As Integer) As Integer
    Public Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hwnd As IntPtr, ByVal nIndex As Integer) As Integer

    Public AssociateName As String
    Protected mCanAutoClose As Boolean


#Region "  在 MyBase.LoadComplete 可以正常获取 "
    ''' <summary>
    ''' With no declared return type this returns Object, and the body always returns Nothing.
    ''' </summary>
    Protected Function IsOnlyDevice()
        Return Nothing
    End Function

    Protected Sub FocusForm()
    End Sub

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
    End Sub

    Protected Overrides Sub OnClosed(e As EventArgs)
        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' The base lays the pop-up's docked panels out (its buttons below its content).
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
    End Sub

#End Region
    ''' <summary>
    ''' When called without an argument, blnActive is False.
    ''' </summary>
    Public Shared Sub UpdatePosition(Optional ByVal blnActive As Boolean = False)
        ' The notices stack at the top right, below the call pop-ups, oldest first.
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Dim forms As List(Of frmMsgBase)
        Dim y As Integer
        SyncLock SyncRoot
            y = area.Top + 10 + 160 * mDicCallRingingFrm.Keys.Concat(mDicCallMissFrm.Keys).Distinct().Count()
            forms = mListFormKey.Select(Function(k) mDictForm(k)).ToList()
        End SyncLock
        ' And below the missed calls' summaries, which open under their pop-ups.
        For Each summary As frmMoreMissCall In Application.OpenForms.OfType(Of frmMoreMissCall)()
            y = Math.Max(y, summary.Bottom + 10)
        Next
        For Each frm As frmMsgBase In forms
            frm.Location = New Point(area.Right - 310, y)
            y += frm.Height + 10
        Next
    End Sub

    ''' <summary>
    ''' The session's main window, which owns the pop-ups so that they close with the session (its end closes
    ''' the windows it owns); Nothing without one (the menu's sign-out disposes it, and leaves it as MainForm.Instance).
    ''' </summary>
    Friend Shared Function SessionWindow() As Form
        Dim main As MainForm = MainForm.Instance
        Return If(main Is Nothing OrElse main.IsDisposed, Nothing, main)
    End Function

#Region " 私有函数 "

#End Region
    ''' <summary>
    ''' frm is the notice of strKey: the one shown before under that key closes, and frm leaves
    ''' the registry when it closes.
    ''' </summary>
    Public Shared Sub AddNotifyForm(ByVal strKey As String, frm As frmMsgBase)
        Dim old As frmMsgBase = Nothing
        SyncLock SyncRoot
            mDictForm.TryGetValue(strKey, old)
            mDictForm(strKey) = frm
            mListFormKey.Remove(strKey)
            mListFormKey.Add(strKey)
        End SyncLock
        AddHandler frm.FormClosed, Sub(s, e)
                                       Dim current As frmMsgBase = Nothing
                                       SyncLock SyncRoot
                                           If mDictForm.TryGetValue(strKey, current) AndAlso current Is frm Then RemoveNotifyForm(strKey)
                                       End SyncLock
                                   End Sub
        If old IsNot Nothing AndAlso Not old.IsDisposed Then old.Close()
        UpdatePosition()
    End Sub
    Public Shared Sub RemoveNotifyForm(ByVal strKey As String)
        SyncLock SyncRoot
            mDictForm.Remove(strKey)
            mListFormKey.Remove(strKey)
        End SyncLock
        UpdatePosition()
    End Sub


#Region " 清理 "

#End Region
    Public Shared Sub ClearFrom()

    End Sub
    Public Shared Sub ShowNotify(ByVal strContent As String, dev As AirDevice, soc As AirSocket)

    End Sub
    ''' <summary>
    ''' A notice of dev at the top right: strTitle over strContent and the phone's name. strSKU is
    ''' what it tells of (a message's sender number): the notice of the same one on that phone
    ''' gives way to it, and its Reply button opens that thread of the phone's messages.
    ''' </summary>
    Public Shared Sub ShowNotify(ByVal strSKU As String, strTitle As String, strContent As String, dev As AirDevice, soc As AirSocket)
        Dim frm As New frmMsgBase With {.Text = strTitle, .AssociateName = strSKU, .ClientSize = New Size(300, 110), .FormBorderStyle = FormBorderStyle.FixedToolWindow,
                                        .ShowInTaskbar = False, .TopMost = True, .StartPosition = FormStartPosition.Manual, .Owner = SessionWindow()}
        frm.Controls.Add(New tbLabel With {.Name = "lblTitle", .Text = strTitle, .Font = New Font(frm.Font, FontStyle.Bold), .Location = New Point(10, 8), .Size = New Size(280, 22)})
        frm.Controls.Add(New tbLabel With {.Name = "lblContent", .Text = strContent, .Location = New Point(10, 32), .Size = New Size(280, 22)})
        frm.Controls.Add(New tbLabel With {.Text = dev.DeviceName, .ForeColor = Color.Gray, .Location = New Point(10, 56), .Size = New Size(280, 20)})
        Dim btnReply As New tbButton With {.Name = "btnReply", .Text = "Reply", .Location = New Point(140, 80), .Size = New Size(75, 26)}
        Dim btnClose As New tbButton With {.Text = "Close", .Location = New Point(220, 80), .Size = New Size(70, 26)}
        AddHandler btnReply.Click, Sub(s, e)
                                       frmSMS.ShowSMS(dev, strSKU)
                                       frm.Close()
                                   End Sub
        AddHandler btnClose.Click, Sub(s, e) frm.Close()
        frm.Controls.Add(btnReply)
        frm.Controls.Add(btnClose)
        AddNotifyForm(dev.DeviceID & "|" & strSKU, frm)
        frm.Show()
    End Sub

    Public Shared Function ShowControlNotify(ByVal strName As String, strTitle As String, strContent As String) As frmMsgBase
        Return Nothing
    End Function

    Public Shared Sub CloseControlNotify(ByVal strName As String)

    End Sub

    ''' <summary>
    ''' Each entry is an untyped Object array, so readers must cast its elements in the same order
    ''' they were queued.
    ''' </summary>
    Private Shared _queue_result As New Queue(Of Object())
    ''' <summary>
    ''' Shared, so there is one busy state for all pop-ups.
    ''' </summary>
    Private Shared _busy As Boolean = False
    ''' <summary>
    ''' The pop-up of what the phone told (the link's CallBack): a call's state (an AirCallState,
    ''' or the phone's "call" message) rings, or shows the missed call; a message it received
    ''' shows as a notice. Runs on the UI thread.
    ''' </summary>
    Public Shared Sub ShowForm(sck As AirSocket, ByVal e As AirEventArgs)
        Dim owner As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault()
        If owner IsNot Nothing AndAlso owner.InvokeRequired Then
            owner.BeginInvoke(New Action(Of AirSocket, AirEventArgs)(AddressOf ShowForm), sck, e)
            Return
        End If
        Dim sms As AirSMS = TryCast(e.Msg, AirSMS)
        If sms IsNot Nothing Then
            ' Do not disturb holds the notice back.
            If Not AirSetting.IsSilentMode Then ShowNotify(sms.PhoneNumber, If(String.IsNullOrEmpty(sms.Name), sms.PhoneNumber, sms.Name), sms.Content, e.Device, sck)
            Return
        End If
        Dim callState As AirCallState = TryCast(e.Msg, AirCallState)
        If callState Is Nothing AndAlso e.Error = "call" AndAlso TypeOf e.Msg Is AirMsgBase Then
            callState = AirCallState.Convert(quameVik.CoreFoundation.JsonParser.ParseString(CType(e.Msg, AirMsgBase).Content))
        End If
        If callState Is Nothing Then Return
        Dim strKey As String = e.Device.DeviceID
        Select Case callState.CallStateType
            Case AirCallStateType.Ringing
                ' Do not disturb holds back the ringing; the missed call still shows.
                If Not AirSetting.IsSilentMode Then ShowCallRingReply(e, sck, strKey, callState)
            Case AirCallStateType.MissCall
                ShowCallMissReply(e, sck, strKey, callState)
            Case AirCallStateType.HookOff, AirCallStateType.EndCall
                RemoveCallRingingForm(e.Device)
        End Select
    End Sub

    Private Shared Sub timer_tick(state As Object)

    End Sub

    Private Shared Sub ShowCallRingReply(args As AirEventArgs,
                               sck As AirSocket,
                               strKey As String,
                               callState As AirCallState)
        Dim contact As PhoneContact = If(callState.Contacts.FirstOrDefault(), New PhoneContact With {.Name = callState.Name, .PhoneNumber = callState.PhoneNumber})
        If String.IsNullOrEmpty(contact.PhoneNumber) Then contact.PhoneNumber = callState.PhoneNumber
        Dim frm As New frmCallInfo(contact, args.Device, sck) With {.Owner = SessionWindow()}
        frm.Location = GetAvailableLocation(args.Device, strKey)
        AddCallRingingForm(args.Device, frm)
        frm.Show()
    End Sub

    Private Shared Sub ShowCallMissReply(args As AirEventArgs,
                               sck As AirSocket,
                               strKey As String,
                               callState As AirCallState)
        RemoveCallRingingForm(args.Device)
        Dim frm As New frmMissCall(callState, args.Device, sck) With {.Owner = SessionWindow()}
        frm.Location = GetAvailableLocation(args.Device, strKey)
        AddCallMissForm(args.Device, frm)
        frm.Show()
        frmMoreMissCall.UpdateMissCall(args.Device, callState)
    End Sub

    ''' <summary>
    ''' The top-right corner of the screen, below the pop-ups of other devices.
    ''' </summary>
    Private Shared Function GetAvailableLocation(dev As AirDevice,
                                         strKey As String) As Point
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Dim others As Integer
        SyncLock SyncRoot
            others = mDicCallRingingFrm.Keys.Concat(mDicCallMissFrm.Keys).Where(Function(k) k <> strKey).Distinct().Count()
        End SyncLock
        Return New Point(area.Right - 310, area.Top + 10 + 160 * others)
    End Function

#Region " 提供窗口动画通过Bound的更新 "
    Public Shared Sub AddCallRingingForm(dev As AirDevice, frm As frmMsgBase)
        RemoveCallRingingForm(dev)
        SyncLock SyncRoot
            mDicCallRingingFrm(dev.DeviceID) = frm
        End SyncLock
        ' The notices make room below the call pop-ups (they lay hidden under a new one).
        UpdatePosition()
    End Sub

    ''' <summary>
    ''' The ringing pop-up of dev goes (the call was answered, ended or missed).
    ''' </summary>
    Public Shared Sub RemoveCallRingingForm(dev As AirDevice)
        Dim frm As frmMsgBase = Nothing
        SyncLock SyncRoot
            If mDicCallRingingFrm.TryGetValue(dev.DeviceID, frm) Then mDicCallRingingFrm.Remove(dev.DeviceID)
        End SyncLock
        If frm IsNot Nothing AndAlso Not frm.IsDisposed Then frm.Close()
    End Sub

    Public Shared Sub AddCallMissForm(dev As AirDevice, frm As frmMsgBase)
        Dim old As frmMsgBase = Nothing
        SyncLock SyncRoot
            mDicCallMissFrm.TryGetValue(dev.DeviceID, old)
            mDicCallMissFrm(dev.DeviceID) = frm
        End SyncLock
        If old IsNot Nothing AndAlso old IsNot frm AndAlso Not old.IsDisposed Then old.Close()
        UpdatePosition()
    End Sub

    ''' <summary>
    ''' Forgets frm as dev's missed-call pop-up (it is closing).
    ''' </summary>
    Public Shared Sub RemoveCallMissForm(dev As AirDevice, frm As frmMsgBase)
        SyncLock SyncRoot
            Dim current As frmMsgBase = Nothing
            If mDicCallMissFrm.TryGetValue(dev.DeviceID, current) AndAlso current Is frm Then mDicCallMissFrm.Remove(dev.DeviceID)
        End SyncLock
    End Sub

    Public Shared Sub RemoveCallMissForm(dev As AirDevice)
        Dim frm As frmMsgBase = Nothing
        SyncLock SyncRoot
            If mDicCallMissFrm.TryGetValue(dev.DeviceID, frm) Then mDicCallMissFrm.Remove(dev.DeviceID)
        End SyncLock
        If frm IsNot Nothing AndAlso Not frm.IsDisposed Then frm.Close()
    End Sub

    Public Shared Sub AnimationRemove(frm As frmMsgBase)

    End Sub

    Public Shared Sub AnimationAdd(frm As frmMsgBase)

    End Sub

    Private Shared Sub TimerGo()

    End Sub

    Private Shared Sub AnimationStart(frm As frmMsgBase)

    End Sub


#End Region

    Public Shared Sub RunAnimationAdd(frm As frmMsgBase)
    End Sub


    Private Sub momentum_OnOldWindowRemoved(sender As Object, e As AirEventArgs)
    End Sub

    Private Sub OnReplaceWindowChange(strKey As String)

    End Sub

End Class
