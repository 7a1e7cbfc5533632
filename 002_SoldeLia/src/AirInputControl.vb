' Gives a form one object to hand its key, key-press and text events to, and exposes events for
' input-state changes. FormKeyDown and FormKeyUp pass form key events straight to KeyDown and
' KeyUp, so a form can wire either pair. The three flag properties report a fixed True whatever is
' assigned to them.
Imports quameVik.Android
Imports System.Web
Public Class AirInputControl
    '按键状态记录
    Private _UserAirInput As Boolean
    '按键状态记录
    Private _CanInput As Boolean
    Private _IsAirIme As Boolean

    Public Event UserAirInputChanged As EventHandler
    Public Event CanInputChanged As EventHandler
    ''' <summary>
    ''' The event payload pairs a PromptMessageState with an Integer value.
    ''' </summary>
    Public Event PrintScreenStateChanged As EventHandler(Of AirEventArgs(Of PromptMessageState, Integer))
    Public Event UseAirDroidImeResult As EventHandler

    ''' <summary>
    ''' Maps an Integer key to the KeyEventArgs recorded for it.
    ''' </summary>
    Dim _pressingkeys As New Dictionary(Of Integer, KeyEventArgs)

    ''' <summary>
    ''' This property and the two below always return True, and their setters keep nothing, so
    ''' assigning False has no visible effect.
    ''' </summary>
    Public Property UserAirInput() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property CanInput() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Property IsAirIme() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Sub New(ByVal dev As AirDevice)
    End Sub

    Private Sub _AirDev_PrintScreenStateChanged(ByVal state As PromptMessageState, ByVal intValue As Integer)
    End Sub

    Private Sub _AirDev_UseAirDroidIimeError(ByVal state As PromptMessageState)

    End Sub

    Private Sub _AirDev_UseAirDroidImeResponse(ByVal input As AirKeyboardInputSend)
    End Sub

    Public Sub KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    End Sub

    Public Sub TextChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Public Sub KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
    End Sub

    Public Sub InputTextChanged(ByVal sender As Object, ByVal e As AirEventArgs(Of String))
    End Sub

    Public Sub InputCursorlChanged(ByVal sender As Object, ByVal e As AirEventArgs(Of Integer))
    End Sub

    Public Sub ClearPressingKeys()
        Return
    End Sub

    Public Sub FormKeyPross(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    End Sub


    Public Sub FormKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The form handler forwards sender and arguments unchanged, since KeyDown takes the same
        ' KeyEventArgs type.
        Call KeyDown(sender, e)
    End Sub

    Public Sub FormKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Call KeyUp(sender, e)
    End Sub

    Private Sub _AirDev_VirtualKey(ByVal e As quameVik.Android.MouseFunctionKey, Optional ByVal intKind As quameVik.Android.TouchKindType = TouchKindType.AirPointerDown)
    End Sub

    Private Sub menuHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub menuBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub SafeInvoke(ByVal cmdPrintScreen As String)

    End Sub

    Private Shared Sub QueueUserWorkItem(ByVal act As Action)
    End Sub

    Public Sub InputClick(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub AirDev_ImeUninstallOK()
    End Sub

    Public Sub RecoverDefaultIme()
    End Sub

    Public Sub RecoverDefaultIme(ByVal blnShowMessage As Boolean)
    End Sub

    Private Sub DoRecoverDefaultIme(ByVal blnShowMessage As Boolean)
    End Sub

    Public Sub UseAirDroidIme()
    End Sub

    Public Sub UseAirDroidIme(ByVal blnShowMessage As Boolean)
    End Sub

    Private Sub DoUseAirDroidIme(ByVal blnShowMessage As Boolean)
    End Sub

    Public Sub SwichCamera(ByVal blnShowMessage As Boolean)
    End Sub

    Private Sub DoSwichCamera(ByVal blnShowMessage As Boolean)
    End Sub

End Class
