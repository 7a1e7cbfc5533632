' Shows a dialog that keeps asking the account service for the account's verification state until
' it reaches a final result. InitControls starts a chain of one-second timer callbacks to
' ThreadGetVerifyStatet, and each call schedules the next one until the state is passed or failed.
' A failure shows a localized message, and a pass updates settings and the device manager,
' refreshes user info and closes the form. mblnPolling keeps only one chain running, and
' mblnClosed, set when closing is not cancelled, stops it.
Imports quameVik.CoreObsolete.Event
Imports quameVik.Components
Imports System.Threading

Public Class frmVerifyEmail
    Inherits SoldeLia.frmPngBase
    ''' <summary>
    ''' True while a poll chain is scheduled. OnOK starts a new chain only when this is False.
    ''' </summary>
    Private mblnPolling As Boolean = False
    Private mblnClosed As Boolean = False
    Public Sub New()
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()



    End Sub


    Protected Overrides Sub InitControls()


        '绑定属性
        BindProperties()

        '注册事件
        mblnPolling = True
        ' The first status check runs after one second, and the OK button is centred after half a
        ' second.
        Helper.Timer.setTimeout(AddressOf ThreadGetVerifyStatet, 1000)
        Helper.Timer.setTimeout(AddressOf SetButtonLocation, 500)
        SetInterface()

    End Sub

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
        ' The flag is set only when no handler cancelled the close, so a cancelled close keeps
        ' polling alive.
        If Not pblnCancelClose Then mblnClosed = True

    End Sub

    '设置界面的属性
    Protected Overrides Sub SetInterface()

        lblAddFriend.Text = LanguageHelper.getValue("Verified People")
        'Button设置
        btnOK.normal_State = System.Drawing.Color.FromArgb(31, 118, 214)
        btnOK.hover_State = System.Drawing.Color.FromArgb(31, 118, 214)
        btnOK.down_State = ColorHelper.LightLightColor
        btnOK.Text = LanguageHelper.getValue("confirm")

        btnCancel.normal_Border = Color.Transparent
        btnCancel.hover_Border = Color.Transparent
        btnCancel.down_Border = Color.Transparent
        btnCancel.normal_State = Color.Transparent
        btnCancel.hover_State = Color.Transparent
        btnCancel.down_State = Color.Transparent
        btnCancel.normal_gradientBig = System.Drawing.Color.FromArgb(20, 238, 238, 238)
        btnCancel.hover_gradientBig = System.Drawing.Color.FromArgb(20, 238, 238, 238)
        btnCancel.down_gradientBig = System.Drawing.Color.FromArgb(20, 238, 238, 238)
        btnCancel.Text = LanguageHelper.getValue("Cancel")

        btnOK.Text = LanguageHelper.getValue("confirm")

    End Sub

    Private Sub SetButtonLocation()
        ' Centres OK horizontally in line with Cancel. For example, a form 400 wide and a button
        ' 100 wide give x = 150.
        Me.btnOK.Location = New Point((Me.Width - Me.btnOK.Width) \ 2, Me.btnCancel.Top)

    End Sub
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click, btnclose.Click
        ' Closing or cancelling by the user turns off the verify tips dialog setting.
        UserSettings.Instance().ShowVerifyTipsDialog = False
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        OnOK()

    End Sub

    Private Sub OnOK()
        lblErrInfo.Text = ""

        ' Stops a second chain from running alongside one that is already pending.
        If mblnPolling Then Return
        mblnPolling = True
        Helper.Timer.setTimeout(AddressOf ThreadGetVerifyStatet, 1000)
    End Sub


    Private Sub AutoLogin(ByVal handler As ParameterizedThreadStart)

        ' The thread is named after the handler's method, so it can be identified.
        Dim thread As Thread = New Thread(handler)
        thread.Name = handler.Method.Name
        thread.Start()
    End Sub
    Private Sub AutoLoginManageAccount(objObject As Object)
        UserSettings.Instance().ShowVerifyTipsDialog = True
        Me.Close()

    End Sub
    Private Sub txtMail_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub ThreadGetVerifyStatet()

        ' This check is repeated after the service call, because the form may close while that
        ' call runs.
        If mblnClosed OrElse Me.IsDisposed Then
            mblnPolling = False
            Return
        End If
        Dim state As String = AccountService.Current.checkAccountVerifyState()
        If mblnClosed OrElse Me.IsDisposed Then
            mblnPolling = False
            Return
        End If
        Select Case state
            ' Both failure states end polling and are used as localization keys for the error
            ' label.
            Case "活体检测失败", "未通过验证"
                mblnPolling = False
                picLoading.Visible = False
                OnAddFailed(LanguageHelper.getValue(state))
            Case "已通过验证"
                mblnPolling = False
                UserSettings.Instance().ShowVerifyTipsDialog = False
                DeviceController.Instance().curDeviceManage.SetAccountVerifyState(True)
                OnUserInfoRefresh()
            Case Else

                picLoading.Visible = True
                ' Any other state, including an unexpected one, shows the spinner and checks again
                ' after one second.
                Helper.Timer.setTimeout(AddressOf ThreadGetVerifyStatet, 1000)
        End Select



    End Sub

    Private Sub ThreadInviteFriend(ByVal obj As Object)

    End Sub


    Private Sub OnAddFailed(ByVal strMsg As String)
        Me.lblErrInfo.Text = strMsg
    End Sub

    Private Sub OnSuccessClose()
        CloseWithSuccess()
    End Sub

    Private Sub OnUserInfoRefresh()
        UserInfoManager.getInstance().RefreshUserInfo(False)
        Me.Close()
    End Sub

    Private Sub btnOK_Resize(sender As System.Object, e As System.EventArgs)

    End Sub
End Class
