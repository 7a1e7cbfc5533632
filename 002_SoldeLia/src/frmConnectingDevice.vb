' Runs a device-connection window whose pnlMain holds two views: a connecting view and a failure
' view with retry and guide links. The connection work and the messages go through
' ConnectStateHandle, which is built with this form, the device and the application. The public
' Show* and ConnectDevice calls, as well as the link and retry handlers, all forward to it.
' ShowStep keeps exactly one view visible and starts or stops the connecting view's timer to
' match. The outcome reaches callers as events: connecting, failed, success, cancel, or skip.
Imports AirDroid_CefSharp.WinForms
Imports quameVik.Android
Imports quameVik.BaseDevice
Imports quameVik.Components
Imports quameVik.Core

Partial Public Class frmConnectingDevice
#Region "Event"
    ''' <summary>
    ''' OnSkip and OnConnectSuccess pass only EventArgs with no sender, unlike the EventHandler
    ''' events below.
    ''' </summary>
    Public Event OnSkip(ByVal e As EventArgs)
    Public Event OnConnectSuccess(ByVal e As EventArgs)
    Public Event OnCancelConnect As EventHandler
    Public Event OnConnectFailed As EventHandler
    Public Event OnConnecting As EventHandler
#End Region

    Private Enum ConnectState
        State_Connecting_Device
    End Enum

    Private connectHandle As ConnectStateHandle
    ''' <summary>
    ''' StartLoop runs one DoLoopState at once, then enables the timer. Both loop methods check
    ''' Enabled before setting it, so repeated calls do not restart anything.
    ''' </summary>
    Private ReadOnly loopTimer As New System.Windows.Forms.Timer()
    ''' <summary>
    ''' Defaults to True; here it is only stored and returned.
    ''' </summary>
    Private shadowVisibleValue As Boolean = True

    Public Property ShadowVisible() As Boolean
        Get
            Return shadowVisibleValue
        End Get
        Set(ByVal value As Boolean)
            shadowVisibleValue = value
        End Set
    End Property

    Public Sub New(ByVal application As quameVik.Components.IApplication, ByVal device As AirDevice, Optional ByVal blnShowCancel As Boolean = False)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.SetApplication(application)

        Me.pnlMain.BackgroundStyle.SetResourceImage(ResID.frmSelectApp_Main)

        Me.Icon = My.Resources.App_ICO

        SetManagedControls(pnlMain)
        SetManagedControls(btnMini)
        SetManagedControls(btnclose)
        ucConnecting = New ucConnectingDevice(device) With {.Dock = DockStyle.Fill}
        ' The failure view starts hidden, so the form opens on the connecting view.
        ucFailure = New ucConnectDeviceFailure() With {.Dock = DockStyle.Fill, .Visible = False}
        pnlMain.Controls.Add(ucConnecting)
        pnlMain.Controls.Add(ucFailure)
        AddHandler ucConnecting.lblSubText.LinkClicked, AddressOf GuideText_Click
        AddHandler ucConnecting.OnCancel, AddressOf Skip_Click
        AddHandler ucFailure.lblConnectedFailure.LinkClicked, AddressOf GuideLink_Click
        ' Retry runs the same InitConnectDevice as the public ConnectDevice.
        AddHandler ucFailure.Retry, AddressOf ConnectDevice
        ' Built last, after both views and their handlers exist; blnShowCancel is passed on to the
        ' handle.
        connectHandle = New ConnectStateHandle(device, Me, application, blnShowCancel)
    End Sub

    ''' <summary>The connecting step (with its timer) and the failure step (retry, the guide link) of pnlMain.</summary>
    Private ucConnecting As ucConnectingDevice
    Private ucFailure As ucConnectDeviceFailure

    Private Sub ShowStep(blnFailed As Boolean)
        ucFailure.Visible = blnFailed
        ucConnecting.Visible = Not blnFailed
        ' Going back to the connecting view resets its timer rather than resuming it, while
        ' failing stops it.
        If blnFailed Then ucConnecting.StopTimer() Else ucConnecting.ResetTimer()
    End Sub

    Private Sub StopLoop()
        If loopTimer.Enabled Then
            loopTimer.Enabled = False
        End If
    End Sub

    Private Sub StartLoop()
        connectHandle.DoLoopState()
        If Not loopTimer.Enabled Then
            loopTimer.Enabled = True
        End If
    End Sub
    Private Sub PauseConnect()
        connectHandle.Pause()
    End Sub
    Private Sub PushConnect()
        connectHandle.Push()
    End Sub
    Private Sub RaiseConnectFailed()
        ucFailure.LoadingText = LNG("连接失败，查看连接指南", "The device could not be connected. How to connect")
        ucFailure.RetryText = LNG("重试", "Retry")
        ' The view switches before the event, so subscribers already see the failure view.
        ShowStep(True)
        RaiseEvent OnConnectFailed(Me, New EventArgs)
    End Sub
    Private Sub RaiseConnectSuccess()
        RaiseEvent OnConnectSuccess(New EventArgs)
    End Sub

    Private Sub RaiseCancelConnect()
        RaiseEvent OnCancelConnect(Me, New EventArgs)
    End Sub

    Private Sub RaiseConnecting()
        ucConnecting.LoadingText = LNG("正在连接设备", "Connecting to the device")
        ShowStep(False)
        RaiseEvent OnConnecting(Me, New EventArgs)
    End Sub

    Public Sub ShowNeedManualAuth()
        connectHandle.ShowNeedManualAuthMsg()
    End Sub

    Public Sub ShowManualAuthFailed()
        connectHandle.ShowManualAuthFailedMsg()
    End Sub

    Public Sub ShowInUsed()
        connectHandle.ShowInUsedMsg()
    End Sub

    Private Sub ShowControls()
        Me.btnclose.Show()
    End Sub

    ''' <summary>
    ''' Adds nothing beyond the base implementation.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
    End Sub

    Private Sub ExecuteState(ByVal state As ConnectState)
        connectHandle.ExecuteState(state)
    End Sub

    Private Sub GuideLink_Click(ByVal sender As Object, ByVal e As EventArgs)
        connectHandle.ShowAutoAuthenticationGuide()
    End Sub

    Private Sub GuideText_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' This link leads to the same guide as the failure view's link.
        connectHandle.ShowAutoAuthenticationGuide()
    End Sub

    ''' <summary>
    ''' Has the EventHandler signature, so it can serve both as the Retry handler and as a direct
    ''' call.
    ''' </summary>
    Public Sub ConnectDevice(ByVal sender As Object, ByVal e As EventArgs)
        connectHandle.InitConnectDevice()
    End Sub

    Private Sub btnclose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnclose.Click
        ' Subscribers hear about the cancel before CloseForm runs, while the form is still open.
        RaiseEvent OnCancelConnect(Me, New EventArgs)
        Me.CloseForm()
    End Sub
    ''' <summary>
    ''' The connecting step's button: notifies, and the connection goes on without this window.
    ''' </summary>
    Private Sub Skip_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent OnSkip(New EventArgs)
        ' Hide rather than close keeps this instance, with its connectHandle, alive.
        Me.Hide()
    End Sub
End Class
