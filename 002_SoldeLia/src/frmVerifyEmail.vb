' Keeps the signed-in user on a verification window until the account's email address is verified.
' InitControls starts EmailAndVerify on a background thread. Each server answer goes through
' OnServiceCallback into mVerified, then through SetControlValue, which reposts to the main
' window's UI thread. There, RefreshView either closes this window and shows frmMain, or reveals
' the message and buttons. OK resends the mail, and Cancel and close share Control_Click, which
' chooses between frmMain and signing out.
Imports quameVik.Components
Imports quameVik.Android
Imports System.Threading

Public Class frmVerifyEmail
    Inherits frmPngBase

    ''' <summary>The account server's last answer: the address is verified.</summary>
    Private mVerified As Boolean

    Public Sub New()
        MyBase.New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化代码。

    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()


        Me.pnlMain.ForeColor = Color.WhiteSmoke

        Me.SetStartPosition(FormStartPosition.CenterScreen)

        Me.btnclose.Location = New Point(Me.Width - Me.btnclose.Width, 1)

        ' With VB's Double division, a 250-high form puts both buttons at y 150, three fifths of
        ' the way down, on either side of the centre with a 16-pixel gap.
        Me.btnOK.Location = New Point(Me.Width / 2 - Me.btnOK.Width - 8, Me.Height / 5 * 3)
        Me.btnCancel.Location = New Point(Me.Width / 2 + 8, Me.Height / 5 * 3)

        Me.btnOK.Text = LanguageTextHelper.GetText("btnOK", "OK")

        Me.btnCancel.Text = LanguageTextHelper.GetText("btnCancel", "Cancel")


        pngList.SetPng(Me, My.Resources.verifyemail)
        ' Polling starts as soon as the controls are set up, before any button is shown.
        Me.StartThread(AddressOf EmailAndVerify)
    End Sub

#Region "事件"
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)

        ' A Yes result starts one more polling loop while the form closes. Like the first, it ends
        ' on a verified answer, or once the form is disposed, the main window is gone or the user
        ' is signed out.
        If Me.DialogResult = Windows.Forms.DialogResult.Yes Then
            Dim workThread As Thread = New Thread(AddressOf EmailAndVerify)
            workThread.IsBackground = True
            workThread.Start()
        End If
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        lblErrInfo.Visible = False
        ' Everything starts hidden; the first unverified answer from the poll brings the message
        ' and buttons up through RefreshView.
        Me.btnOK.SetDisplay(tbButton.DisplayType.Hide)
        Me.btnCancel.SetDisplay(tbButton.DisplayType.Hide)
        picLoading.Visible = False
        btnOK.Visible = False
        btnCancel.Visible = False
    End Sub
#End Region


#Region "事件处理"
    Private Sub btnOK_Click() Handles btnOK.Click

        btnOK.Visible = False
        btnCancel.Visible = False
        ' The spinner is shown first. When no user is signed in, the method ends here with the
        ' spinner still shown and both buttons hidden.
        picLoading.Visible = True

        If AirService.Instance.IsUserLogin Then

            picLoading.Visible = False
            btnOK.Visible = True
            btnCancel.Visible = True
            lblErrInfo.Visible = True
            lblErrInfo.Text = String.Format(LanguageTextHelper.GetText("lblVerifyEmailMessage", "The mail was sent again: open its link to verify the address."))
            Me.btnCancel.SetDisplay(tbButton.DisplayType.Normal)
            Me.btnOK.SetDisplay(tbButton.DisplayType.Normal)
            ' The confirmation text is put up before the resend request is made.
            AirService.Instance.ReSendVerifyEamil()
        End If
    End Sub

    Private Sub btnclose_Click(sender As Object, e As EventArgs) Handles btnclose.Click
        Me.Control_Click(sender, e)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Control_Click(sender, e)
    End Sub

    Private Sub ShowButtons()

        Me.btnOK.SetDisplay(tbButton.DisplayType.Normal)
        Me.btnCancel.SetDisplay(tbButton.DisplayType.Normal)

    End Sub

    Private Sub StartThread(ByVal start As ParameterizedThreadStart)
        Dim workThread As Thread = New Thread(start)
        workThread.IsBackground = True
        ' Me is passed as the thread's state, which EmailAndVerify ignores.
        workThread.Start(Me)
    End Sub

    ''' <summary>
    ''' Asks the account server, every two seconds while the window is open and the account signed in,
    ''' until the address is verified (the link of its mail was opened).
    ''' </summary>
    Private Sub EmailAndVerify(ByVal state As Object)
        Do
            Dim verified As Boolean = AirSocket.Instance.HasEmailVerified()
            ' The server is asked before the exit check, so an answer that arrives after the
            ' window closed or the user signed out is dropped.
            If Me.IsDisposed OrElse MainForm.Instance Is Nothing OrElse Not AirService.Instance.IsUserLogin Then Return
            OnServiceCallback(verified)
            If verified Then Return
            Thread.Sleep(2000)
        Loop
    End Sub

    Private Sub Input_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)


    End Sub

    Private Sub CloseAndShowMain()
        If Not Me.IsDisposed Then
            Me.Close()
            MainForm.Instance.ShowForm(GetType(frmMain))
        End If
    End Sub

    Private Sub OnServiceCallback(ByVal state As Object)
        ' Written on the polling thread and read by RefreshView on the UI thread after the repost.
        mVerified = CBool(state)
        SetControlValue()
    End Sub

    Private Sub ShowRegisterSuccess(ByVal email As String)
        Thread.Sleep(500)

        MainForm.Instance.ShowForm(GetType(frmRegisterSuccess), False, False, False)
    End Sub

    Private Sub SetControlValue()
        If (MainForm.Instance.IsInvokeRequired()) Then
            ' Reposts through the main window's thread rather than this form's; there the reposted
            ' call takes the other branch.
            MainForm.Instance.BeginInvoke(New setControlValueDelegate(AddressOf SetControlValue))
        Else
            RefreshView()
        End If
    End Sub

    ''' <summary>
    ''' Verified, the window gives way to the home page; else it asks for the verification (its
    ''' message and buttons).
    ''' </summary>
    Private Sub RefreshView()
        ' The repost may run after this form closed, hence the disposal check here as well.
        If Me.IsDisposed Then Return
        If mVerified Then
            CloseAndShowMain()
            Return
        End If
        picLoading.Visible = False
        lblErrInfo.Visible = True
        btnOK.Visible = True
        btnCancel.Visible = True
        ShowButtons()
    End Sub

    ''' <summary>
    ''' Cancel and close: an account that may skip the verification (CanSkipMailVerify) goes on
    ''' to the home page unverified; any other signs out.
    ''' </summary>
    Private Sub Control_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim user As AirUser = AirSocket.Instance.User
        ' A missing user takes the sign-out branch.
        If user IsNot Nothing AndAlso user.CanSkipMailVerify Then
            CloseAndShowMain()
        Else
            Me.Close()
            AirSocket.Instance.Logout()
        End If
    End Sub

#End Region

End Class
