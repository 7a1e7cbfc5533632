' Provides a floating toolbar for a screen-cast session with one device. Its buttons raise events
' for an owner to act on: voice, microphone, stop, screen, audio and handover. A single shared
' instance is handed out by GetInstance, and closing only hides the form so the same instance can
' be shown again. The ChangeVoiceState, ChangeMICState and ChangeAudioState setters marshal onto
' the UI thread to enable or disable their buttons. IsPauseScreen gates the screen, audio and
' handover buttons: while it is True, the screen button shows a notice and the other two do
' nothing.
Imports System.Timers
Imports quameVik.Components
Imports quameVik.Android
Imports quameVik
Imports quameVik.CoreModule
Imports System.Text
Imports quameVik.CoreFoundation

Public Class frmPCSourceTool
    Inherits tbBaseGuiForm

#Region "消息定义"
    Private moApplication As quameVik.Components.IApplication
    Public Event OnMICClick As EventHandler
    Public Event OnVoiceClick As EventHandler
    Public Event OnStopScreen As EventHandler
    Public Event OnScreenClick As EventHandler
    Public Event OnPauseScreen As EventHandler(Of AirEventArgs(Of Boolean))
    ''' <summary>
    ''' It starts as True, so the screen, audio and handover buttons raise nothing until the owner
    ''' sets it to False.
    ''' </summary>
    Private _isPauseScreen As Boolean = True
    Public Property IsPauseScreen As Boolean
        Get
            Return _isPauseScreen
        End Get
        Set(value As Boolean)
            _isPauseScreen = value
        End Set
    End Property
    Private localize As LanguageInterface

    Private ctrStub As New Object
    Private ci As Integer

    Private timer As Timers.Timer
    Private [oldTime] As Date


    Public Event OnSwitchScreen As EventHandler(Of AirEventArgs(Of Integer))


    Public Property [IsOpenVoice] As Boolean
    Public Property [IsOpenMIC] As Boolean
    Public Property [IsOpenAudio] As Boolean

#End Region

    Public Sub New(dev As AirDevice)

        ' This call is required by the designer.
        InitializeComponent()
        Theme = quameVik.Components.Theme.Alpha
        ' Add any initialization after the InitializeComponent() call.
        Me.m_device = dev
        '--- backcolor
        Me.txtHandle = New IntPtr(&HFFFFFF)
        Me.txtForeColor = Color.White
        localize = s_LangSrv
        ' btnStopScreen_Click has no Handles clause, so this line is its only hookup; without it,
        ' OnStopScreen is never raised.
        AddHandler Me.btnStopScreen.MouseClick, AddressOf Me.btnStopScreen_Click
        ' Its buttons are white on black (the form kept the default light grey), and the bar behind the
        ' voice, microphone, audio and handover buttons lies under them, not over them.
        Me.BackColor = Color.Black
        Me.pnlTool.SendToBack()
        ' It floats at the top right of the screen (its start position is manual, and nothing else places it).
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Me.Location = New Point(area.Right - Me.Width, area.Top)
    End Sub
    Private Shared _instance As frmPCSourceTool = Nothing
    Private Shared ReadOnly _instanceLock As New Object
    Private ptMouseDown As Point
    Private ptFormLocation As Point
    ''' <summary>
    ''' The device is used only when the instance is first built: a later call with another device
    ''' still returns the form bound to the first device.
    ''' </summary>
    Public Shared Function GetInstance(dev As AirDevice) As frmPCSourceTool
        If _instance Is Nothing Then
            _instance = New frmPCSourceTool(dev)
        End If
        Return _instance
    End Function
    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        With localize
            InitHistoryControl()
        End With
    End Sub

    Private Sub InitHistoryControl()
        '--- 刷新界面， 避免消息太快引起界面没有初始化完成造成的界面错乱
        Me.pnlTool.Refresh()
    End Sub
    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
    End Sub

    Private Sub Uninstall()
        IsClosed = True
        s_InstanceHandles.Remove(m_device.ID)

    End Sub

    ''' <summary>
    ''' The button is passed as the sender, and the mouse arguments are forwarded unchanged.
    ''' </summary>
    Private Sub btnVoice_Click(sender As Object, e As MouseEventArgs) Handles btnVoice.MouseClick
        RaiseEvent OnVoiceClick(btnVoice, e)
    End Sub

    Private Sub btnMIC_Click(sender As Object, e As MouseEventArgs) Handles btnMIC.MouseClick
        RaiseEvent OnMICClick(btnMIC, e)

    End Sub

    Private Sub btnStopScreen_Click(sender As Object, e As MouseEventArgs)
        RaiseEvent OnStopScreen(btnStopScreen, e)
    End Sub

    Private Sub btnScreen_Click(sender As Object, e As EventArgs) Handles btnScreen.Click
        ' The event is raised only when the screen is not paused; otherwise a localized notice is
        ' shown, with English fallback text.
        If Not Me.IsPauseScreen Then
            RaiseEvent OnScreenClick(btnScreen, e)
            Return
        End If
        MsgBox(LanguageTextHelper.GetText("AV_Feature_NotSupportWizard_tip", "This feature is only available under experience mode."), MsgBoxStyle.OkOnly)
    End Sub

    ''' <summary>
    ''' 暂停控制
    ''' </summary>
    ''' <param name="isTrue"></param>
    Public Sub ChangeScreenState(isTrue As Boolean)
        ' This only raises the event; it changes neither IsPauseScreen nor any button, so
        ' listeners decide what pausing means.
        RaiseEvent OnPauseScreen(btnScreen, New AirEventArgs(Of Boolean)(isTrue))
    End Sub

    ''' <summary>
    ''' 声音控制
    ''' </summary>
    ''' <param name="isTrue"></param>
    Public Sub ChangeVoiceState(isTrue As Boolean)
        ' Invoke runs the change on the form's UI thread and waits for it, so this can be called
        ' from worker threads; it needs the window handle to exist.
        Me.Invoke(New Action(Sub()
                                 Me.btnVoice.Enabled = isTrue
                             End Sub))
    End Sub
    ''' <summary>
    ''' 麦克风控制
    ''' </summary>
    ''' <param name="isTrue"></param>
    Public Sub ChangeMICState(isTrue As Boolean)
        Me.Invoke(New Action(Sub()
                                 Me.btnMIC.Enabled = isTrue
                             End Sub))
    End Sub

    Private Sub btnAudio_Click(sender As Object, e As EventArgs) Handles btnAudio.Click
        If Not Me.IsPauseScreen Then
            ' Audio and handover raise the same OnScreenClick as the screen button, so listeners
            ' tell them apart by the sender; while paused, these two give no notice.
            RaiseEvent OnScreenClick(btnAudio, e)
            Return
        End If

    End Sub
    ''' <summary>
    ''' 音频控制
    ''' </summary>
    ''' <param name="isTrue"></param>
    Public Sub ChangeAudioState(isTrue As Boolean)
        Me.Invoke(New Action(Sub()
                                 Me.btnAudio.Enabled = isTrue
                             End Sub))
    End Sub
    Private Sub btnScreen_Click1(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnHandover_Click(sender As Object, e As EventArgs) Handles btnHandover.Click
        If Not Me.IsPauseScreen Then
            RaiseEvent OnScreenClick(btnHandover, e)
            Return
        End If
    End Sub

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        ' Cancelling the close and hiding instead keeps the shared instance from GetInstance
        ' alive, so it can be shown again.
        Me.Hide()
        pblnCancelClose = True

    End Sub

End Class
