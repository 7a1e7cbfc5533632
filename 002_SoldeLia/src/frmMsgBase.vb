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

    Private Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As Long) As Boolean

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

    Public Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hwnd As Long, ByVal nIndex As Long, ByVal wNewLong As Long) As Long
    Public Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hwnd As Long, ByVal nIndex As Long) As Long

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
    End Sub

    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
    End Sub

#End Region
    ''' <summary>
    ''' When called without an argument, blnActive is False.
    ''' </summary>
    Public Shared Sub UpdatePosition(Optional ByVal blnActive As Boolean = False)

    End Sub

#Region " 私有函数 "

#End Region
    Public Shared Sub AddNotifyForm(ByVal strKey As String, frm As frmMsgBase)

    End Sub
    Public Shared Sub RemoveNotifyForm(ByVal strKey As String)

    End Sub


#Region " 清理 "

#End Region
    Public Shared Sub ClearFrom()

    End Sub
    Public Shared Sub ShowNotify(ByVal strContent As String, dev As AirDevice, soc As AirSocket)

    End Sub
    Public Shared Sub ShowNotify(ByVal strSKU As String, strTitle As String, strContent As String, dev As AirDevice, soc As AirSocket)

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
    Public Shared Sub ShowForm(sck As AirSocket, ByVal e As AirEventArgs)

    End Sub

    Private Shared Sub timer_tick(state As Object)

    End Sub

    Private Shared Sub ShowCallRingReply(args As AirEventArgs,
                               sck As AirSocket,
                               strKey As String,
                               callState As AirCallState)

    End Sub

    Private Shared Sub ShowCallMissReply(args As AirEventArgs,
                               sck As AirSocket,
                               strKey As String,
                               callState As AirCallState)


    End Sub

    ''' <summary>
    ''' With no declared return type the result is Object, and callers must cast it.
    ''' </summary>
    Private Shared Function GetAvailableLocation(dev As AirDevice,
                                         strKey As String)

    End Function

#Region " 提供窗口动画通过Bound的更新 "
    Public Shared Sub AddCallRingingForm(dev As AirDevice, frm As frmMsgBase)

    End Sub

    Public Shared Sub RemoveCallRingingForm(dev As AirDevice)

    End Sub

    Public Shared Sub AddCallMissForm(dev As AirDevice, frm As frmMsgBase)

    End Sub

    Public Shared Sub RemoveCallMissForm(dev As AirDevice)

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
