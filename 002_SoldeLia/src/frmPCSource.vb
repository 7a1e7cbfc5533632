Imports quameVik.CoreModule
Imports System.Timers
Imports quameVik.Android

Partial Public Class frmPCSource
    Inherits frmPngBase

    ''' <summary>
    ''' These fields are Shared, so every instance of this form reads and writes the same state.
    ''' </summary>
    Private Shared mShownForms As New Dictionary(Of String, frmPCSource)
    ''' <summary>
    ''' This timer is shared by all instances and fires every 1000 ms. System.Timers.Timer raises
    ''' Elapsed on a thread-pool thread, so any handler that touches controls must marshal to the UI
    ''' thread.
    ''' </summary>
    Private Shared updateScreenTime As System.Timers.Timer = New System.Timers.Timer(1000)
    Private Shared mDevice As Object = Nothing
    Private Shared mRemoteDevices As New Dictionary(Of String, String)
    Private Shared mIsConnecting As Boolean = False
    Private Shared mRetryCount As Integer = 0
    Private Shared mLastState As Object = Nothing
    ''' <summary>
    ''' This one lock object is shared across instances because the state it guards is also Shared.
    ''' </summary>
    Private Shared mLocker As Object = New Object()

    ''' <summary>
    ''' Starts as True, so a form that has not been shown yet counts as closed.
    ''' </summary>
    Public Property IsClosed As Boolean = True
    ''' <summary>
    ''' The lookup key is the full type name, e.g. "SoldeLia.frmPCSource", so there is at most one
    ''' entry per form type. The app argument plays no part in the lookup.
    ''' </summary>
    Public Shared Function GetInstance(ByVal app As quameVik.Components.IApplication) As frmPCSource
        Dim formName As String = GetType(frmPCSource).ToString
        ' Returns Nothing when no form is registered under the key, so callers must check before
        ' use.
        If mShownForms.ContainsKey(formName) Then
            Return mShownForms(formName)
        Else
            Return Nothing
        End If
    End Function

    Public Event OnHideDeviceInfo(sender As Object, e As EventArgs)
    Public Event OnCastingScreen(sender As Object, e As CastingScreenEventArgs)

    Public Sub New(ByVal app As quameVik.Components.IApplication)
        MyBase.New()
        InitializeComponent()
        RegisterResize()
        mShownForms(GetType(frmPCSource).ToString) = Me

        Me.SetInterface()
    End Sub

#Region "IInterfaceSupportable"
    Protected Overrides Sub SetInterface()

    End Sub

#End Region

#Region "Form"
    ''' <summary>
    ''' The living room (its picture and link) shows only while this PC lives.
    ''' </summary>
    Private Sub pnlLivefInit(ByVal sender As Object, ByVal e As EventArgs)
        Dim living As Boolean = Me.mPCFormState = PCFormState.LivingSuccess
        Me.pnlLivingRoom.Visible = living
        Me.livingPicBox.Visible = living
        Me.lnkLiving.Visible = living
    End Sub

    ''' <summary>
    ''' The cast information ("This PC lives at" and its address) shows only while this PC lives.
    ''' </summary>
    Private Sub pnlCastInfo(ByVal sender As Object, ByVal e As EventArgs)
        Dim living As Boolean = Me.mPCFormState = PCFormState.LivingSuccess
        Me.lblCast_PClive_Title.Visible = living
        Me.lblCast_PClive_Content.Visible = living
    End Sub
    Private Sub ChangeBackColor(Optional ByVal blnServerBackColor As Boolean = True)
        Me.currPCBackColor = If(blnServerBackColor, Color.White, Me.BackColor)
        Me.pnlCode.BackColor = Me.currPCBackColor
        Me.txtCode.BackColor = Me.currPCBackColor
    End Sub
    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)

    End Sub
    Public Sub ChangePosition(ByVal offset As Integer)


    End Sub

    Private Sub ChangePCState(Optional ByVal state As PCFormState = PCFormState.Successfu)

    End Sub
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, unlike the shared System.Timers.Timer above.
    ''' </summary>
    Private UpdateTimer As System.Windows.Forms.Timer
    Private Sub pnlConnection_Load(ByVal sender As Object, ByVal item As quameVik.CoreModule.skItemInfo)

    End Sub
    ''' <summary>
    ''' The code box sits in its bordered panel, above the guide that fills the left side; the
    ''' living room and the cast information follow the form's state.
    ''' </summary>
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Me.pnlCode.Controls.Add(Me.txtCode)
        Me.txtCode.SetBounds(1, (Me.pnlCode.Height - Me.txtCode.Height) \ 2, Me.pnlCode.Width - 2, Me.txtCode.Height)
        Me.pnlCode.BringToFront()
        Me.lblTitle.AutoSize = True
        Me.lblGuide.SendToBack()
        Me.picConnecting.Visible = False
        Me.lblConnecting.Visible = False
        Me.ChangeBackColor()
        Me.pnlLivefInit(Me, EventArgs.Empty)
        Me.pnlCastInfo(Me, EventArgs.Empty)
        Me.ActiveControl = Me.txtCode
    End Sub
    Private Sub lnkLiving_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' The address where this PC lives under the code (the room the broadcast server opened for it).
    ''' </summary>
    Private Function GetLivingURL(ByVal code As String) As String
        Return MyLiving.GetLivingClient(code).ShareUrl
    End Function
#End Region

    Public Sub ChangePosition(ByVal bIsHighDPI As Boolean)

    End Sub

    Private Sub frmPCSource_ShowDeviceInfo(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub frmPCSource_HideDeviceInfo(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    ''' <summary>
    ''' Opens the history of the codes cast to, as it stands now (a window kept from before reloads it);
    ''' an entry picked there fills the code box.
    ''' </summary>
    Private Sub btnHistory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHistory.Click
        If mHistory Is Nothing OrElse mHistory.IsDisposed Then
            mHistory = New frmHistory()
        Else
            mHistory.LoadHistory()
        End If
        ' Under the code box that it fills, as a drop-down list (its own start position is manual).
        mHistory.Location = Me.pnlCode.PointToScreen(New Point(0, Me.pnlCode.Height))
        mHistory.Show(Me)
    End Sub
    Private Sub mHistory_HistorySelected(ByVal sender As Object, ByVal e As EventArgs) Handles mHistory.HistorySelected
        Me.txtCode.Text = mHistory.SelectedHistory.Code
        mHistory.Hide()
    End Sub
    ''' <summary>
    ''' Shares this PC's screen with the device whose code is in the code box.
    ''' </summary>
    Private Sub btnCreate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCreate.Click
        Me.GetDevice()
    End Sub
    Private Sub btnReturn_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStop.Click
        Me.StopConnect()
    End Sub
    Private Sub txtCode_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtCode.KeyPress
    End Sub
    Private Sub textBox1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCode.KeyDown
    End Sub
    Private Sub textBox1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
    End Sub
    Private Sub picConnecting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picConnecting.Click, lblConnecting.Click
        ' A click only stops the connection while the connecting indicator is visible. Clicking
        ' the label or a hidden indicator otherwise does nothing.
        If Me.picConnecting.Visible = False Then
        Else
            Me.StopConnect()
        End If
    End Sub

    ''' <summary>
    ''' Tab, Enter, Escape and the arrows are marked as handled, so they never move focus or close
    ''' the form; the base class never sees them. Other keys go on, so the code can be typed.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        Select Case keyData And Keys.KeyCode
            Case Keys.Tab, Keys.Enter, Keys.Escape, Keys.Left, Keys.Right, Keys.Up, Keys.Down
                Return True
        End Select
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ''' <summary>
    ''' Connecting shows the indicator, a shared screen the stop button.
    ''' </summary>
    Private Sub ChangeOnPCConnectState(ByVal state As PCFormState)
        Me.mPCFormState = state
        Me.picConnecting.Visible = state = PCFormState.Connecting
        Me.lblConnecting.Visible = state = PCFormState.Connecting
        Dim sharing As Boolean = state = PCFormState.Successfu OrElse state = PCFormState.LivingSuccess
        Me.btnStop.Visible = sharing
        Me.pnlLivefInit(Me, EventArgs.Empty)
        Me.pnlCastInfo(Me, EventArgs.Empty)
        ' While the screen is shared, the floating tool can stop it.
        Dim tool As frmPCSourceTool = frmPCSourceTool.GetInstance(TryCast(mDevice, AirDevice))
        RemoveHandler tool.OnStopScreen, AddressOf Me.frmToolOnStopScreen
        If sharing Then
            AddHandler tool.OnStopScreen, AddressOf Me.frmToolOnStopScreen
            tool.Show()
        Else
            tool.Hide()
        End If
    End Sub
    Public Function RTCScreenToScreen(ByVal DisplayIndex As Integer) As Integer
    End Function

#Region "Get Monitor First Frame Time"
    Private Sub FlushMinicapLable(Optional ByVal firstTime As Boolean = True)

    End Sub

    ''' <summary>
    ''' Tells the user strMsg; with isTryAgen its retry button looks the code up again (isCancel adds Cancel).
    ''' </summary>
    Private Sub ShowMessage(ByVal strMsg As String, Optional ByVal icon As tbMessageBoxIcon = tbMessageBoxIcon.PopupsError, Optional ByVal isTryAgen As Boolean = False, Optional ByVal isCancel As Boolean = True)
        Dim buttons As MessageBoxButtons = If(isTryAgen AndAlso isCancel, MessageBoxButtons.RetryCancel, MessageBoxButtons.OK)
        Dim result As DialogResult = tbMessageBox.Show(Me, strMsg, Me.btnCreate.Text, buttons, icon)
        If isTryAgen AndAlso (result = DialogResult.Retry OrElse result = DialogResult.OK) Then Me.GetDevice(True)
    End Sub

    Private Sub OnTimedEvent(source As Object, e As ElapsedEventArgs)

    End Sub
#End Region

#Region "AROB015 RTC Form"

    Private Sub ChangeBitrate(ByVal sender As Object, ByVal e As AirEventArgs(Of Integer))
    End Sub
    Private Sub InputReceived(ByVal sender As Object, ByVal e As AirEventArgs(Of Boolean))
    End Sub
    Private Sub Input(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Public Sub frmToolOnStopScreen(ByVal sender As Object, ByVal e As EventArgs)
        Me.StopConnect()
    End Sub

    Private Sub ResetConnectionLogo(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
#End Region
    Private mClient As MqttRTCClient

    ''' <summary>
    ''' On a worker thread (obj: the code): looks up the device under the code and shares this PC's screen
    ''' with it through the casting's signalling (the broker of url_mqtt, under this account's device id);
    ''' the session is kept in the history of codes.
    ''' </summary>
    Private Sub InitServer(ByVal obj As Object)
        Dim strCode As String = CStr(obj)
        Dim result As ExecuteResult = AirSocket.Instance.GetDeviceBySharecode(strCode)
        If Not result.Result Then
            ' The server's answer (a wrong code) tells why; without one the service failed.
            Me.BeginInvoke(New MethodInvoker(Sub()
                                                 Me.ChangeOnPCConnectState(PCFormState.ConnectionFail)
                                                 If String.IsNullOrEmpty(result.Message) Then Me.HandleAPIError(AirErrorCode.GetDeviceFailed) Else Me.ShowMessage(result.Message)
                                             End Sub))
            Return
        End If
        Dim dev As AirDevice = CType(result.Value, AirDevice)
        mDevice = dev
        If mClient IsNot Nothing Then mClient.Stop(False)
        mClient = MyRTC.GetClient(MqttDeviceType.Cast_Win, MqttFeatureType.VirtualDisplay, RTCMode.ScreenShare, AirSocket.Instance.DeviceID, dev.DeviceID)
        mClient.TargetDevice = dev
        mClient.ShareCode = strCode
        mClient.MqttClientID = AirSocket.Instance.DeviceID & "-share"
        mClient.SetUrlAndPort(AirSetting.GetServerSetting("127.0.0.1:1883", "url_mqtt"))
        mClient.StartShare(True)
        AirSetting.AddPCCastShareCode(New AirRemoteSupportHistory(strCode, If(String.IsNullOrEmpty(dev.device_name), dev.model, dev.device_name), ""))
        Me.BeginInvoke(New MethodInvoker(Sub() Me.ChangeOnPCConnectState(PCFormState.Successfu)))
        ' The screen also goes live on the broadcast server (url_living), in a room under the code.
        Dim living As LivingClient = MyLiving.GetLivingClient(strCode)
        RemoveHandler living.LivingErrorCallback, AddressOf Me.OnLivingCallback
        AddHandler living.LivingErrorCallback, AddressOf Me.OnLivingCallback
        living.Start(strCode)
    End Sub

    ''' <summary>
    ''' The broadcast server's answer to this PC going live: once its room is open, while the screen is
    ''' still shared, the window shows the address where this PC lives.
    ''' </summary>
    Private Sub OnLivingCallback(ByVal sender As Object, ByVal e As LivingEventArgs)
        If e.Step <> LivingStep.PresenterResponse OrElse Not String.IsNullOrEmpty(e.ErrMsg) Then Return
        Dim code As String = CType(sender, LivingClient).LivingID
        Me.BeginInvoke(New MethodInvoker(Sub()
                                             If Me.mPCFormState <> PCFormState.Successfu Then Return
                                             Me.lblCast_PClive_Content.Text = Me.GetLivingURL(code)
                                             Me.lblCast_PClive_Content.AutoLayout()
                                             Me.ChangeOnPCConnectState(PCFormState.LivingSuccess)
                                         End Sub))
    End Sub

    Private Sub ServerStateChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private currPCBackColor As Color
    Private Sub FlushControls()
    End Sub

    Private Sub ChangeConnectionCode(ByVal strNewCode As String, ByVal colorNewCode As Color)
    End Sub

#Region "MobileSourceCtrl"




    Public Sub GetDevice(Optional ByVal blnRetry As Boolean = False)
        Dim code As String = Me.txtCode.Text.Replace(" ", "").Replace("-", "").Trim(ChrW(0))
        ' Without a code there is nothing to look up: the window asks for it.
        If code = "" Then
            Me.ShowMessage(Me.lblTitle.Text, tbMessageBoxIcon.Warning)
            Return
        End If
        Me.ChangeOnPCConnectState(PCFormState.Connecting)
        Threading.ThreadPool.QueueUserWorkItem(AddressOf Me.InitServer, code)
    End Sub

    Private Sub HandlePCMsgTimeout()
    End Sub
    ''' <summary>
    ''' A request the server did not answer: the service error with its code, and a retry.
    ''' </summary>
    Private Sub HandleAPIError(ByVal errorCode As AirErrorCode)
        Me.ShowMessage(AirGlobal.ErrMsgService & " (" & CInt(errorCode) & ")", tbMessageBoxIcon.PopupsError, True)
    End Sub

    Private Sub UpdateTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub CheckConnectStatus(ByVal sender As Object, ByVal e As AirEventArgs)
    End Sub
    Private Sub CloseConnectingActionLogo(ByVal blnClose As Boolean)
    End Sub
    Private Sub EnabledMirrorWindowLogo(ByVal blnEnabled As Boolean)
    End Sub

    Private Sub HandleCnFailErr(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Private Sub AddMouseHandlers(ByVal ctrl As Control)
    End Sub

    Private Sub WndMouseClickHandler(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub
    Private Sub WndMouseDownHandler(sender As Object, e As System.Windows.Forms.MouseEventArgs)
    End Sub
    Private Sub WndMouseUpHandler(sender As Object, e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub MouseClickHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnControl_MouseClick(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnControl_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' When no key is passed, the default is -1 cast to AirMsgType, which marks that no key was
    ''' supplied.
    ''' </summary>
    Private Sub KeyClickHandler(Optional ByVal key As AirMsgType = CType(-1, AirMsgType))

    End Sub


#End Region

    ''' <summary>
    ''' Stops sharing this PC's screen; the window asks for a code again.
    ''' </summary>
    Public Sub StopConnect(Optional ByVal blnShowMe As Boolean = False, Optional ByVal forceStop As Boolean = False)
        If mClient IsNot Nothing Then mClient.Stop(True)
        MyLiving.DisposeAll()
        Me.ChangeOnPCConnectState(PCFormState.ConnectionCode)
    End Sub

    Private Sub ReconnectPhone(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub DisconnectPhone(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub InitRemoteDevices()

    End Sub
End Class
