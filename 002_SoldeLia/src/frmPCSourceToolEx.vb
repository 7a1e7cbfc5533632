' Provides a borderless Windows Forms toolbar, derived from tbBaseGuiForm, that is handed out as
' one shared instance. GetInstance builds the form on first use, and later calls return that same
' instance. The constructor links the form to the main window's message center in frmMain and
' applies a width and height stored in My.Settings. Subscribers learn of toolbar actions through
' its events, which cover the microphone, voice, screen, stop, pause and screen switching.
Imports quameVik
Imports quameVik.Android
Imports quameVik.Controls
Imports quameVik.Components
Imports quameVik.CoreFoundation
Imports quameVik.CoreModule
Imports System.Drawing
Imports System.Timers
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class frmPCSourceToolEx
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Set in the constructor to frmMain.MsgCenter, so the toolbar shares the main window's message
    ''' center rather than owning one.
    ''' </summary>
    Private _app As quameVik.Components.IApplication
    Private _TextLang As quameVik.CoreFoundation.LanguageInterface
    Dim _flag As Object
    Dim _screenRotation As Integer
    Dim _time As System.Timers.Timer
    Dim _time1 As DateTime
    Private _isPauseScreen As Boolean
    Dim isShowMenu As Boolean

    Public Const WDA_EXCLUDEFROMCAPTURE As Integer = &H11
    ''' <summary>
    ''' Holds the single toolbar form handed out by GetInstance. It stays Nothing until the first
    ''' call, and nothing in this class resets it afterwards.
    ''' </summary>
    Private Shared _self As frmPCSourceToolEx = Nothing
    ''' <summary>
    ''' Shared lock object that serialises the creation step in GetInstance, so two threads cannot
    ''' each construct a form.
    ''' </summary>
    Private Shared ReadOnly _lockObj As Object = New Object()
    Dim _mouseDownLocation As Point
    Dim _normalSize As Size
    Dim _normalLocation As Point
    Dim _formLocation As Point
    Dim _toolLocation As Point

    Public Declare Function SetWindowDisplayAffinity Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal dwAffinity As UInteger) As UInteger

    Public Event OnMICClick As EventHandler
    Public Event OnVoiceClick As EventHandler
    Public Event OnStopScreen As EventHandler
    Public Event OnScreenClick As EventHandler
    ''' <summary>
    ''' Unlike the plain EventHandler events above, these two events pass a value through
    ''' AirEventArgs: a Boolean for pause and an Integer for the screen switch.
    ''' </summary>
    Public Event OnPauseScreen As EventHandler(Of AirEventArgs(Of Boolean))
    Public Event OnSwitchScreen As EventHandler(Of AirEventArgs(Of Integer))

    Public Property IsPauseScreen As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' The tool bar serves the main window's message center.
    ''' </summary>
    Public Sub New(ByVal dev As AirDevice)
        ' 此调用是 Windows 窗体设计器所必需的。
        Me.InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。


        Me._app = frmMain.MsgCenter
        ' Removes the standard frame and title bar, so Windows draws no border or caption for the
        ' toolbar.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' Applied after InitializeComponent, so the size saved in My.Settings replaces whatever
        ' size the designer set.
        Me.Width = My.Settings.PCSourceToolExWidth
        Me.Height = My.Settings.PCSourceToolExHeight
    End Sub

    Private Sub OnDeviceEvent(ByVal a As Object, ByVal c As quameVik.Android.AirEventArgs)
    End Sub

    ''' <summary>
    ''' The device argument matters only on the call that creates the form. Later calls return the
    ''' existing instance, whatever device they pass.
    ''' </summary>
    Public Shared Function GetInstance(ByVal dev As AirDevice) As frmPCSourceToolEx
        ' This unlocked check lets every call after the first return without taking the lock.
        If frmPCSourceToolEx._self Is Nothing Then
            Dim obj As Object = frmPCSourceToolEx._lockObj
            SyncLock obj
                ' Rechecked inside the lock because another thread may have created the form
                ' between the first check and acquiring the lock.
                If frmPCSourceToolEx._self Is Nothing Then
                    frmPCSourceToolEx._self = New frmPCSourceToolEx(dev)
                End If
            End SyncLock
        End If
        Return frmPCSourceToolEx._self
    End Function

    Protected Overrides Sub InitControls()
    End Sub

    Private Sub RefreshLayout(Optional ByVal force As Boolean = False)
    End Sub

    Public Function RTCScreenToScreen(ByVal DisplayIndex As Integer) As Integer
        Return 0
    End Function

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        ' Calling the base implementation keeps the framework's Shown handling, so Shown
        ' subscribers still run.
        MyBase.OnShown(e)
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)
        ' The base call raises the Closing event, so handlers can still set e.Cancel to keep the
        ' form open.
        MyBase.OnClosing(e)
    End Sub

    Private Sub ShowWaiting()
    End Sub

    Private Sub Tool_MouseDown(ByVal a As Object, ByVal c As MouseEventArgs)
    End Sub

    Private Sub Tool_MouseMove(ByVal a As Object, ByVal c As MouseEventArgs)
    End Sub

    Private Sub Tool_MouseUp(ByVal a As Object, ByVal c As MouseEventArgs)
    End Sub

    Private Sub Tool_DoubleClick(ByVal a As Object, ByVal c As EventArgs)
    End Sub

    Private Sub ToggleMaximizeRestore()
    End Sub

    Private Sub Timer_Elapsed(ByVal a As Object, ByVal c As System.Timers.ElapsedEventArgs)
    End Sub

    Private Sub UpdateMenu()
    End Sub

    Private Sub ToolButton1_Click(ByVal a As Object, ByVal c As EventArgs)
    End Sub

    Private Sub ToolButton2_Click(ByVal a As Object, ByVal c As EventArgs)
    End Sub

    Private Sub ToolButton3_Click(ByVal a As Object, ByVal c As EventArgs)
    End Sub

    Private Sub ScreenSelected(ByVal a As Object, ByVal c As AirEventArgs(Of Integer))
    End Sub

    Private Sub ToolButton4_Click(ByVal a As Object, ByVal c As EventArgs)
    End Sub

    Private Sub ToolButton5_Click(ByVal a As Object, ByVal c As EventArgs)
    End Sub

    Private Sub ToolButton6_Click(ByVal a As Object, ByVal c As EventArgs)
    End Sub

    Private Sub ToolButton7_Click(ByVal a As Object, ByVal c As EventArgs)
    End Sub

    Public Sub ChangeScreenState(ByVal isTrue As Boolean)
    End Sub

    Public Sub ChangeVoiceState(ByVal isTrue As Boolean)
    End Sub

    Public Sub ChangeMICState(ByVal isTrue As Boolean)
    End Sub

    Private Sub UpdateButtonsLayout()
    End Sub

    Private Sub UpdateToolLayout()
    End Sub

    Public Sub ChangeAudioState(ByVal isTrue As Boolean)
    End Sub

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
    End Sub

End Class
