Imports System.Threading

''' <summary>
''' The program's first window: user name, password and a sign-in button. Signing in hands on to
''' the account socket of the library (AirSocket.Login); on success the main window opens and
''' this window hides until the main window closes.
''' </summary>
Public Class frmLogin
    Inherits frmPngBase

    ''' <summary>
    ''' Set by the -runapp switch before the window is constructed: the program was started with
    ''' the system, so the window opens minimized.
    ''' </summary>
    Public Shared Property IsAutoRun As Boolean = False

    ''' <summary>
    ''' The sign-in window of this process, for code that must bring it back.
    ''' </summary>
    Public Shared ReadOnly Property Instance As frmLogin
        Get
            Return mInstance
        End Get
    End Property

    ''' <summary>
    ''' The title of the hidden window that a second launch of the program signals
    ''' (Common.DoSendMessage); set before the window is constructed.
    ''' </summary>
    Public Shared Property BroadcastWindowName As String = "actionReciveBroadcast"

    Private Shared mInstance As frmLogin
    Private mMouseDownPoint As Point
    Private mIsMouseDown As Boolean
    Private mReceiver As BroadcastReceiver

    Public Sub New()
        Me.InitializeComponent()
        mInstance = Me
        mReceiver = New BroadcastReceiver(Me, BroadcastWindowName)

        Me.Text = GetMultiLanguage("login_caption", "Sign in")
        Me.lblTitle.Text = Me.Text
        Me.lblUserName.Text = GetMultiLanguage("login_user_name", "Account")
        Me.lblPassword.Text = GetMultiLanguage("login_password", "Password")
        Me.btnLogin.Text = GetMultiLanguage("login_button", "Sign in")
        Me.lnkRegister.Text = GetMultiLanguage("login_register", "Create an account")
        Me.lnkThirdParty.Text = GetMultiLanguage("login_third_party", "Sign in with WeChat")
        Me.txtUserName.Text = AirSetting.Account

        If IsAutoRun Then
            Me.WindowState = FormWindowState.Minimized
        End If
    End Sub

    ''' <summary>
    ''' Started with -runapp after a sign-in that left its token: the account signs in by itself.
    ''' </summary>
    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        Dim token As String = AirSetting.AutoToken
        If IsAutoRun AndAlso AirSetting.IsAutoLogin AndAlso Not String.IsNullOrEmpty(token) AndAlso Not String.IsNullOrEmpty(AirSetting.Account) Then
            Me.SetLoginEnable(False)
            Dim th As New Thread(Sub() Me.ThreadLogin(AirSetting.Account, Nothing, token))
            th.IsBackground = True
            th.Start()
        End If
    End Sub

    ''' <summary>
    ''' Brings the sign-in window back to the front with the sign-in panel shown.
    ''' </summary>
    Public Sub ShowLoginWithoutSound()
        Me.pnl3.Visible = True
        Me.lblErrInfo.Text = ""
        Me.SetLoginEnable(True)
        Me.Show()
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
        Me.Activate()
        If Me.txtUserName.Text.Length = 0 Then
            Me.txtUserName.Focus()
        Else
            Me.txtPassword.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Signs in with the account and password typed; the register link registers them first.
    ''' </summary>
    Private Sub btnLogin_Click(sender As Object, e As EventArgs) Handles btnLogin.Click, lnkRegister.LinkClicked
        Dim register As Boolean = sender Is Me.lnkRegister
        Dim acct As String = Me.txtUserName.Text.Trim()
        Dim pwd As String = Me.txtPassword.Text
        If acct.Length = 0 OrElse pwd.Length = 0 Then
            Me.lblErrInfo.Text = GetMultiLanguage("login_err_empty", "Enter the account and the password.")
            Return
        End If

        ' The buttons stay disabled until the answer comes back, so a second click starts nothing.
        Me.SetLoginEnable(False)
        Me.lblErrInfo.Text = ""
        Dim th As New Thread(Sub() If Not register OrElse Me.ThreadRegister(acct, pwd) Then Me.ThreadLogin(acct, pwd, Nothing))
        th.IsBackground = True
        th.Start()
    End Sub

    ''' <summary>Signs in with the password, or with autoToken (an automatic sign-in) when given.</summary>
    Friend Sub ThreadLogin(acct As String, pwd As String, autoToken As String)
        Dim socket As AirSocket = Nothing
        Dim user As AirUser = Nothing
        Dim err As String = Nothing
        Try
            socket = AirSocket.Instance
            If autoToken Is Nothing Then
                socket.Login(acct, pwd)
            Else
                socket.AutoLogin(acct, autoToken)
            End If
            user = socket.User
        Catch ex As Exception
            err = ex.Message
        End Try

        If Me.IsDisposed Then Return
        Me.BeginInvoke(New MethodInvoker(Sub() Me.EndLogin(acct, socket, user, err)))
    End Sub

    Private Sub EndLogin(acct As String, socket As AirSocket, user As AirUser, err As String)
        Me.SetLoginEnable(True)
        If user Is Nothing Then
            Dim msg As String = GetMultiLanguage("login_err_failed", "Sign-in failed. Check the account and the password.")
            ' A request that got no answer (ErrorCode.HttpError) names the server as unreachable.
            If err = CInt(ErrorCode.HttpError).ToString() Then
                msg = GetMultiLanguage("login_err_network", "The account server could not be reached. Check the network connection and try again.")
            ElseIf Not String.IsNullOrEmpty(err) Then
                msg = msg & vbCrLf & err
            End If
            Me.lblErrInfo.Text = msg
            Return
        End If

        AirSetting.Account = acct
        Master.Socket = socket
        Master.User = user
        Me.txtPassword.Text = ""

        Dim main As MainForm = MainForm.Instance
        If main Is Nothing OrElse main.IsDisposed Then
            main = New MainForm()
            ' Closing the main window while signed in ends the program, whose message loop runs on
            ' this window; after the session ended it only goes.
            AddHandler main.FormClosed, Sub(s, ev)
                                            If socket.User IsNot Nothing Then Me.Close()
                                        End Sub
        End If
        RemoveHandler socket.CallBack, AddressOf Socket_CallBack
        AddHandler socket.CallBack, AddressOf Socket_CallBack
        If user.MailVerify Then main.ShowForm(GetType(frmMain))
        main.Show()
        main.Activate()
        Me.Hide()
        ' An account whose address is not verified is asked to verify it first: the home page
        ' opens once it is verified, or skipped where the account may (frmVerifyEmail.CloseAndShowMain).
        If Not user.MailVerify Then Call New frmVerifyEmail().ShowMe(main)
        ' The second program receives casts: its cast window opens with a new share code.
        ' Its sender mode shares this PC's screen instead, in the frame of the PC-source window.
        If quameVik.CoreFoundation.Folder.AppType = quameVik.CoreFoundation.RunType.CastSender Then frmPCSourceFrame.ShowFrame() : Return
        If quameVik.CoreFoundation.Folder.IsAirDroidCast Then Call New frmSOS(frmMain.MsgCenter, True).Show()
    End Sub

    ''' <summary>
    ''' The session ended (signed out, or signed in elsewhere): the main window hides and this
    ''' window comes back; signed in elsewhere, the knocked-out notice tells so.
    ''' </summary>
    Private Sub Socket_CallBack(sender As Object, e As AirEventArgs)
        If e.Type <> AirMsgType.Closed OrElse CType(sender, AirSocket).User IsNot Nothing OrElse Me.IsDisposed Then Return
        RemoveHandler CType(sender, AirSocket).CallBack, AddressOf Socket_CallBack
        Me.BeginInvoke(New MethodInvoker(Sub() Me.EndSession(e.Msg)))
    End Sub

    Private Sub EndSession(code As Object)
        Master.User = Nothing
        ' As the main menu's sign-out does: the main window hides and its home page goes with the
        ' session, so that the next sign-in builds a new one.
        Dim main As MainForm = MainForm.Instance
        If main IsNot Nothing AndAlso Not main.IsDisposed Then
            main.Hide()
            ' The windows it opened in the session (friends ...) go, as the menu's sign-out disposes them with it.
            For Each owned As Form In main.OwnedForms
                owned.Close()
            Next
            frmPCSourceFrame.EndWithSession()
        End If
        Dim page As frmMsgCenter = frmMain.MsgCenter
        If page IsNot Nothing Then
            Dim home As Form = page.ParentForm
            page.Close()
            If home IsNot Nothing Then home.Close()
        End If
        Me.ShowLoginWithoutSound()
        If TypeOf code Is AirErrorCode AndAlso (CType(code, AirErrorCode) = AirErrorCode.Knockout OrElse CType(code, AirErrorCode) = AirErrorCode.KnockoutByMyself) Then
            Using frm As New frmKnockOut(If(CType(code, AirErrorCode) = AirErrorCode.Knockout, AirKnockOutType.LoginConflict, AirKnockOutType.KNOCKOUT))
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ShowDialog(Me)
            End Using
        End If
    End Sub

    Private Sub SetLoginEnable(enable As Boolean)
        Me.btnLogin.Enabled = enable
        Me.txtUserName.Enabled = enable
        Me.txtPassword.Enabled = enable
        Me.lnkRegister.Enabled = enable
    End Sub

    Private Sub btnclose_Click(sender As Object, e As EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub

    Private Sub btnmini_Click(sender As Object, e As EventArgs) Handles btnmini.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Registers the account (the nickname is the e-mail's name); False, with the server's message
    ''' shown, when it was refused.
    ''' </summary>
    Private Function ThreadRegister(acct As String, pwd As String) As Boolean
        Try
            AirSocket.Instance.Register(acct, pwd, acct.Split("@"c)(0), "", "")
            Return True
        Catch ex As Exception
            Me.BeginInvoke(New MethodInvoker(Sub()
                                                 Me.SetLoginEnable(True)
                                                 Me.lblErrInfo.Text = GetMultiLanguage("register_err_failed", "The account could not be created.") & vbCrLf & ex.Message
                                             End Sub))
            Return False
        End Try
    End Function

    Private Sub lnkThirdParty_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkThirdParty.LinkClicked
        frmThirdPartyLogin.ShowThirdPartyLogin(Me, ThirdPartyType.WX)
    End Sub

    ''' <summary>
    ''' A second launch asked for the program: the main window comes forward once signed in,
    ''' otherwise this window.
    ''' </summary>
    Private Sub ShowToUser()
        Dim main As MainForm = MainForm.Instance
        If main IsNot Nothing AndAlso Not main.IsDisposed Then
            If main.WindowState = FormWindowState.Minimized Then main.WindowState = FormWindowState.Normal
            main.Show()
            main.Activate()
            main.BringToFront()
        Else
            Me.ShowLoginWithoutSound()
        End If
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        If mInstance Is Me Then mInstance = Nothing
        mReceiver.Dispose()
        MyBase.OnFormClosed(e)
    End Sub

    ''' <summary>
    ''' The hidden window, titled BroadcastWindowName, that receives the text a second launch sends
    ''' (WM_COPYDATA) and brings the program forward.
    ''' </summary>
    Private Class BroadcastReceiver
        Inherits Form

        Private Const WM_COPYDATA As Integer = &H4A
        Private ReadOnly mOwner As frmLogin

        Public Sub New(owner As frmLogin, caption As String)
            mOwner = owner
            Me.Text = caption
            Me.ShowInTaskbar = False
            Me.FormBorderStyle = FormBorderStyle.None
            Me.CreateHandle()
            ' Without window messages (Mono) the text comes through Common.ListenMessage.
            quameVik.CoreFoundation.Common.ListenMessage(caption, Sub(text) If mOwner.IsHandleCreated AndAlso Not mOwner.IsDisposed Then mOwner.BeginInvoke(New MethodInvoker(AddressOf mOwner.ShowToUser)))
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = WM_COPYDATA Then
                mOwner.BeginInvoke(New MethodInvoker(AddressOf mOwner.ShowToUser))
                m.Result = New IntPtr(1)
                Return
            End If
            MyBase.WndProc(m)
        End Sub

    End Class

#Region "Move the borderless window"

    Private Sub frmLogin_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown, pnl3.MouseDown, lblTitle.MouseDown
        If e.Button = MouseButtons.Left Then
            mIsMouseDown = True
            mMouseDownPoint = Control.MousePosition
        End If
    End Sub

    Private Sub frmLogin_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove, pnl3.MouseMove, lblTitle.MouseMove
        If mIsMouseDown Then
            Dim pt As Point = Control.MousePosition
            Me.Location = New Point(Me.Left + pt.X - mMouseDownPoint.X, Me.Top + pt.Y - mMouseDownPoint.Y)
            mMouseDownPoint = pt
        End If
    End Sub

    Private Sub frmLogin_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp, pnl3.MouseUp, lblTitle.MouseUp
        mIsMouseDown = False
    End Sub

#End Region

End Class
