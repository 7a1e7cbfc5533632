' A device-limit dialog built on frmPngBase. The constructor styles the form, binds to the
' application's main device and subscribes to device and user-device change notifications. A
' shared OpenGuidance event lets code raise guidance requests through ShowOpenNotyGuidance without
' holding a form instance, and the shared mOpenNotyGuidanceFrom field is reset whenever an
' instance closes. Dragging with the left button moves the window by the cursor's offset from the
' press point. AutoLogin runs a given routine on a new thread.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Windows
Imports System.Web
Imports DG.Util
Imports quameVik.Android

Public Class frmMaxDeviceUnbind : Inherits frmPngBase
    Public Shared Event OpenGuidance(app As IApplication, dev As AirDevice)
    ''' <summary>
    ''' Shared across all instances and set back to Nothing in BeforeFormClose.
    ''' </summary>
    Public Shared mOpenNotyGuidanceFrom As String = Nothing
    Public Sub New(mApplication As IApplication)
        '此调用是设计器所必需的。
        InitializeComponent()
        SetInterface()
        InitLocationSize()
        ShowAddDevice()
        ' The UI setup calls above run before _Application is assigned, so they cannot rely on it.
        _Application = mApplication
        _AndroidItem = _Application.MainDevice
        AddHandler UserManager.CurrentUser.OnDevicesChanged, AddressOf OnUserInfoRefresh
        AddHandler _Application.OnChangeDevice, AddressOf OnChangeDevice
        '在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

#Region "setting"
    ''' <summary>
    ''' ui interface ex size ... 
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetInterface()
        Me.BackColor = System.Drawing.Color.White
        Title = "Delete devices over limit"
        ShowCloseButton = True
        pnlTop.BackColor = Color.Transparent
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub
    Private Sub ShowAddDevice()
    End Sub
    Protected Overrides Sub BeforeFormShow()
        Utils.SetWindowNoActivate(Me.Handle)
    End Sub

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        ' The close is cancelled only when DialogResult is OK. Any other result, such as the
        ' Cancel set by btnClose_Click, lets the form close.
        pblnCancelClose = Me.DialogResult = Windows.Forms.DialogResult.OK
        mOpenNotyGuidanceFrom = Nothing
    End Sub
#End Region


    ''' <summary>
    ''' init font is by language and OS version 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitFont()
    End Sub
    ''' <summary>
    ''' some size and location setting 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitLocationSize()
        ' A major version of 10 or higher gives pnlMain a 1-pixel padding on every side. Older
        ' systems keep the designer padding.
        If Environment.OSVersion.Version.Major >= 10 Then
            Me.pnlMain.Padding = New Padding(1, 1, 1, 1)
        End If
    End Sub

    Public Shared Sub ShowOpenNotyGuidance(mApplication As IApplication, dev As AirDevice)
        ' Subscribers receive the application and device passed in, regardless of whether any form
        ' is open.
        RaiseEvent OpenGuidance(mApplication, dev)
    End Sub
#Region "mouse move "

    ''' <summary>
    ''' Only children whose runtime type name exactly matches a list entry are searched recursively;
    ''' the match is case-sensitive. Every direct child gets the drag handlers either way.
    ''' </summary>
    Private Sub InitMouseMove(ByVal conParan As Control)
        Dim ObjectnameList = New List(Of String)
        ObjectnameList.Add("PictureBox")
        ObjectnameList.Add("Panel")
        ObjectnameList.Add("Label")
        ObjectnameList.Add("button")
        For Each ctrl As Control In conParan.Controls
            If ObjectnameList.Contains(ctrl.GetType.Name) Then
                InitMouseMove(ctrl)
            End If
            AddHandler ctrl.MouseDown, AddressOf Me.frmAbout_MouseDown
            AddHandler ctrl.MouseMove, AddressOf Me.frmAbout_MouseMove
            AddHandler ctrl.MouseUp, AddressOf Me.frmAbout_MouseUp
        Next
    End Sub
    Private _MovePoints As Point
    Private _MoveState As Boolean = False
    Private Sub frmAbout_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlMain.MouseDown, pnlTop.MouseDown
        _MoveState = True
        ' Records the press position in the sender's client coordinates; later moves measure their
        ' offset from it.
        _MovePoints = New Point(e.X, e.Y)
    End Sub

    Private Sub frmAbout_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlMain.MouseMove, pnlTop.MouseMove
        ' Moving happens only while the left button is down after a press recorded by
        ' frmAbout_MouseDown.
        If (e.Button = MouseButtons.Left) And (_MoveState = True) Then
            ' Example: the form is at (100,100) and the press was at (10,5). Dragging to (30,25)
            ' shifts the form by (20,20) to (120,120).
            Dim _tmpPoint As Point = Me.Location + (e.Location - _MovePoints)
            Me.Location = _tmpPoint
        End If
    End Sub

    Private Sub frmAbout_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlMain.MouseUp, pnlTop.MouseUp
        _MoveState = False
    End Sub

#End Region


#Region "buttons"
    ''' <summary>
    ''' mini button click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnMini_Click(sender As Object, e As EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub cbShowOpenNotifyGuiDance_CheckedChanged(sender As Object, e As EventArgs)

    End Sub


#End Region

#Region "List"
    Friend WithEvents dgvTask As tbDataGridViewMultpleSelection
    Private Sub InitDataGridView()

    End Sub
    Private Sub OnSelectionChanged(sender As Object, e As EventArgs)

    End Sub
#End Region
    ''' <summary>
    ''' Unbind real operations 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnUnbind_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub UnbindDevice(objUrl As Object)

    End Sub

    Private Sub EndUnbindDevice(strRet As String)

    End Sub

    Private Sub btnGoPremium_Click(sender As Object, e As EventArgs)

    End Sub


#Region "web"

    Private Sub AutoLogin(handler As ParameterizedThreadStart, objParas As Object)
        ' The new thread is a foreground thread by default, so it can keep the process alive until
        ' the handler returns.
        Dim thread1 As Thread = New Thread(handler)
        thread1.Start(objParas)
    End Sub

    Private Sub AutoLoginManageAccount(objObject As Object)
        ' Branches on whether the current user has a session token.
        Dim lvUserToken As String = UserManager.CurrentUser.SToken
        If String.IsNullOrEmpty(lvUserToken) Then
        Else
        End If
    End Sub

    Private Sub AutoLoginChangeDeviceCount(objObject As Object)

    End Sub

    Private Sub OnChangeDevice(sender As Object, e As AirEventArgs)
    End Sub
    Private Sub OnUserInfoRefresh()
    End Sub
#End Region

End Class
