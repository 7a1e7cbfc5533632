' A password dialog that confirms the user's password and, if a device was given, unbinds that
' device before closing with OK. Clicking OK, or pressing Enter in the password box, disables both
' buttons, rejects an empty password, and hands the password to
' Platform.Instance.CheckUserPwdRight with a callback. The callback chooses one of three outcomes:
' an error in the check, a wrong password, or a correct one. It queues the matching UI method with
' BeginInvoke, and each of those methods re-enables the buttons unless the dialog closes.
Imports System.Windows.Forms
Imports quameVik.Components
Imports quameVik.Android

Public Class frmCheckUser
    Inherits frmPngBase
    Private UsrInfo As AirUser
    Private mDevice As AirDevice
    Public Sub New(ByVal user As quameVik.Android.AirUser, ByVal device As quameVik.Android.AirDevice)

        ' 此调用是设计器所必需的。
        Me.InitializeComponent()
        Me.UsrInfo = user
        Me.mDevice = device
    End Sub
    Protected Overrides Sub SetInterface()

        '初始化各个控件的语言显示
        Me.lblUserName.Text = Me.UsrInfo.Account
        Me.btnOK.Text = GetMultiLanguage("btnOK", "OK")
        Me.btnCancel.Text = GetMultiLanguage("btnCancel", "Cancel")
        Me.Text = LanguageTextHelper.GetText("checkuser_caption")
        Me.lblInstruction.Text = LanguageTextHelper.GetText("Verify_password")
        ' The first 23 characters of the instruction text become a link whose data is the
        ' reset-password URL.
        Me.lblInstruction.Links.Add(0, 23, AirSetting.UrlResetPassword)
        Me.lblInstruction.LinkBehavior = LinkBehavior.HoverUnderline

    End Sub


    Protected Overrides Sub InitControls()
        '控件初始化

    End Sub

    Private Sub btnSure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Disabling the buttons here keeps a second check from starting while one is pending, and
        ' the result methods below turn them back on.
        Me.SetButtonStatus(False)
        '触发检查用户密码的线程

        Me.lblErrInfo.Text = ""
        Dim errInfoText As String = LanguageTextHelper.GetText("initcontrols_err_pwd_format")
        ' Only a fully empty box is rejected, so a password made only of spaces still goes to the
        ' check.
        If Me.txtpwd.Text = String.Empty Then
            Me.lblErrInfo.Text = errInfoText
            Me.SetButtonStatus(True)
            Return
        End If

        Me.CheckUserPwdRight(Me.txtpwd.Text)


    End Sub
    Private Sub SetButtonStatus(ByVal status As Boolean)
        '禁止确定按钮的连续点击
        Me.btnOK.Enabled = status
        Me.btnCancel.Enabled = status
    End Sub

    Private Sub CheckUserPwdRight(ByVal pwd As String)

        Platform.Instance.CheckUserPwdRight(pwd, AddressOf Me.CheckUserPwdRightCallBack)

    End Sub
    Private Sub CheckUserPwdRightCallBack(ByVal sender As Object)
        ' A sender of any other type is ignored.
        Dim ar = TryCast(sender, AsyncResultEx(Of Boolean))
        If ar IsNot Nothing Then
            If ar.IsAsyncProcessException Then
                Me.BeginInvoke(New MethodInvoker(Sub() Me.DisplayResult(ar)))
            Else
                ' A correct password goes on: the device asked about is unbound, then the window closes.
                If ar.Result Then
                    ' done is True when no device was given; otherwise it needs a socket that
                    ' reports a successful unbind. For example, with a device but no socket, done
                    ' is False. The unbind runs in the callback itself, before anything is queued
                    ' to the UI.
                    Dim done As Boolean = mDevice Is Nothing OrElse (Master.Socket IsNot Nothing AndAlso Master.Socket.UnbindDevice(mDevice))
                    Me.BeginInvoke(New MethodInvoker(Sub() Me.EndCheck(done)))
                Else
                    '验证用户结果不正确

                    Me.BeginInvoke(New MethodInvoker(Sub() Me.displayAuthorizeErrInfo(ar)))

                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' With done False, the dialog stays open with the check-failed text and usable buttons, and
    ''' only a True value closes it with OK.
    ''' </summary>
    Private Sub EndCheck(ByVal done As Boolean)
        If Not done Then
            Me.SetButtonStatus(True)
            Me.lblErrInfo.Text = LanguageTextHelper.GetText("checkuser_err_exception")
            Return
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    '''  检查用户情况完成后，设置控件状态，初始化加载图片
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Private Sub DisplayResult(ByVal sender As Object)

        SetButtonStatus(True)
        Dim ar = TryCast(sender, AsyncResultEx(Of Boolean))
        ' The result is passed on as the sender object, so a failed cast gives Nothing here.
        Me.ShowExceptionMessageBox(Me, "", ar)


    End Sub
    ''' <summary>
    ''' Tells the user that the check itself failed (not that the password is wrong).
    ''' </summary>
    Private Sub ShowExceptionMessageBox(owner As Form, title As String, ar As AsyncResultEx(Of Boolean))
        Me.lblErrInfo.Text = LanguageTextHelper.GetText("checkuser_err_exception")
        MessageBox.Show(owner, Me.lblErrInfo.Text, title)
    End Sub

    Private Sub displayAuthorizeErrInfo(ByVal sender As Object)

        SetButtonStatus(True)


        Dim ar = TryCast(sender, AsyncResultEx(Of Boolean))

        '出错信息显示
        Me.lblErrInfo.Text = LanguageTextHelper.GetText("initcontrols_err_pwd_error")

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnmini_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub txtpwd_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtpwd.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Going through PerformClick sends Enter down the same validation path as a mouse
            ' click.
            Me.btnOK.PerformClick()
        End If
    End Sub
End Class
