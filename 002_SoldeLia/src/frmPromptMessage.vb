' Defines a panel that lets whatever lies beneath it show through, and a prompt-message form built
' on TransparencyForm. The form keeps a PromptMessageState, a set of localized title strings and
' countdown-format strings, and a click event for listeners. SetPromptMessage comes in overloads
' that take the state alone, a size and position alone, or all three.
Imports System.Math
Imports System.Threading.Thread
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Public Class TransparentPanel
    Inherits Panel
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' Starts from the base parameters so the existing window styles are kept and only the
            ' transparent bit is added.
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or &H20 ' WS_EX_TRANSPARENT: what lies below shows through
            Return cp
        End Get
    End Property
    ''' <summary>
    ''' Overriding without calling MyBase.OnPaintBackground skips the panel's own background fill,
    ''' so together with the transparent style the parent's pixels stay visible.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)

    End Sub
End Class
Partial Public Class frmPromptMessage
    Inherits TransparencyForm
#Region "Event"
    Public Event ClickPromptMessage As EventHandler
#End Region
#Region "成员变量"
    ''' <summary>
    ''' Current prompt state held by the form.
    ''' </summary>
    Private iPromptMessageState As PromptMessageState
#End Region
#Region "Language"
    Private TitleReqTrial As String
    Private TitleUpgrade As String
    Private TitleUpgradeNow As String
    Private TitleBuy As String
    Private TitleBuyNow As String
    Private TitleTrialExpired As String
    Private TitleTrialRemaining As String
    Private TitleConnecting As String
    Private TitleConnected As String
    Private TitleDisconnected As String
    Private TitleWaiting As String
    Private TitleWaitShare As String
    Private TitleShareFailed As String
    Private TitleRetry As String
    Private TitleClose As String
    Private TitleLogin As String
    Private TitleNetworkError As String
#Region "倒计时显示"
    ''' <summary>
    ''' Countdown text formats, kept separate from the status titles.
    ''' </summary>
    Private TitleTimeDayAndHour As String
    Private TitleTimeHoursAndMinutes As String
    Private TitleTimeMinutes As String
    Private NanSecond As String
    Private NanSeconds As String
#End Region
#End Region
#Region "GUI"

    Private NMessage As String
#End Region
    Public ReadOnly Property State As PromptMessageState
        Get
            Return Nothing
        End Get
    End Property

    Private Sub Initialize()
    End Sub

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' Overloads share one name, so the argument list alone chooses between state-only,
    ''' placement-only and combined calls.
    ''' </summary>
    Public Overloads Sub SetPromptMessage(ByVal pmsState As PromptMessageState)

    End Sub
    Public Overloads Sub SetPromptMessage(ByVal sz As Size, ByVal pn As Point)

    End Sub

    Public Overloads Sub SetPromptMessage(ByVal sz As Size, ByVal pn As Point, ByVal pmsState As PromptMessageState)

    End Sub
    Private Sub SetWaitCloudPhoneShare()


    End Sub


    Private Sub frmPromptMessage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub


    Private Sub timHide_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


End Class
