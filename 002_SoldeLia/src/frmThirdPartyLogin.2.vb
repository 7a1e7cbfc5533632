' Hosts an embedded browser for a third-party sign-in and passes the result back to the sign-in
' window that owns it. ShowThirdPartyLogin creates the form, shows it, then navigates to the
' sign-in page for the chosen type. Browser handlers are attached in BeforeFormShow. From then on
' the page drives the form in two ways: messages it posts can close, minimise or update the form,
' and navigation to the success page is cancelled so its query string can be sent to the owning
' frmLogin.
Imports System.ComponentModel
Imports quameVik.Components
Imports quameVik.Android
Imports selbeLia
Imports selbeLia.WinForms

Public Class frmThirdPartyLogin

    Inherits frmPngBase

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()


        Me.BackgroundImage = My.Resources.Form_thirdpartylogin
        Me.Size = Me.BackgroundImage.Size

        ' The info label's colour depends on whether the pro version is running.
        Me.lblInfo.ForeColor = If(tbUICommon.IsProVersion, Color.FromArgb(3, 146, 225), Color.FromArgb(160, 190, 36))
    End Sub

    Protected Overrides Sub BeforeFormShow()
        MyBase.BeforeFormShow()

        ' The handlers must already be attached when navigation starts, or the success URL would
        ' not be caught.
        InitwbLogin()
    End Sub

    Public Shared Sub ShowThirdPartyLogin(ByVal mParamForm As Form, thirdPartyType As SoldeLia.ThirdPartyType)
        Dim inst As New frmThirdPartyLogin
        inst.ShowMe(mParamForm)

        ' Navigation starts only after ShowMe has returned.
        inst.NavigateThirdPartyLogin(thirdPartyType)

    End Sub

    Private Sub NavigateThirdPartyLogin(thirdPartyType As SoldeLia.ThirdPartyType)
        ' The statistic is logged as MobileWX whatever type was passed in.
        StatisticsCommon.AuthActionStarted(StatisticsPlanInfo.AuthFrom.MobileWX)

        ' Only the WX type is handled here, so any other value leaves the browser without a page.
        Select Case thirdPartyType
            Case SoldeLia.ThirdPartyType.WX
                Me.TitleText = "AirDroid 微信登录"
                Me.lblInfo.Text = "微信登录说明"
                lblInfo.TextAlign = ContentAlignment.MiddleLeft
                Me.CenterToParent()
                ' The sign-in URL carries the device type and the page language as query values.
                wbLogin.NavigateTo($"{UrlTools.GetMainUrl()}/app/account/wechat/mobile/login?{ClientCommon.DeviceType}&lang={SettingData.PageLang}")
        End Select
    End Sub


    Private Sub InitwbLogin()

        AddHandler wbLogin.NewMessage, AddressOf wbLogin_NewMessage
        AddHandler wbLogin.Navigating, AddressOf wbLogin_Navigating

    End Sub

    ''' <summary>
    ''' Recurses through the whole control tree so that dragging on any child control moves the
    ''' form.
    ''' </summary>
    Private Sub InitMouseMove(conParan As Control)
        AddHandler Me.MouseDown, AddressOf frmAbout_MouseDown : AddHandler Me.MouseMove, AddressOf frmAbout_MouseMove : AddHandler Me.MouseUp, AddressOf frmAbout_MouseUp
        For Each con As Control In conParan.Controls

            AddHandler con.MouseDown, AddressOf frmAbout_MouseDown : AddHandler con.MouseMove, AddressOf frmAbout_MouseMove : AddHandler con.MouseUp, AddressOf frmAbout_MouseUp

            Me.InitMouseMove(con)
        Next
    End Sub

#Region "移动"
    Private ISF_MouseIsDowned As Boolean = False
    Private ISF_MouseX As Integer
    Private ISF_MouseY As Integer

    ''' <summary>
    ''' Stores the cursor's offset from the form's top-left corner. For example, with the cursor at
    ''' X 500 and Left at 300 the offset is 200, so moving the cursor to 550 sets Left to 350.
    ''' </summary>
    Private Sub frmAbout_MouseDown(sender As Object, e As MouseEventArgs)
        ISF_MouseX = MousePosition.X - Me.Left
        ISF_MouseY = MousePosition.Y - Me.Top
        ISF_MouseIsDowned = True
    End Sub

    Private Sub frmAbout_MouseMove(sender As Object, e As MouseEventArgs)
        If ISF_MouseIsDowned Then
            Me.Left = MousePosition.X - ISF_MouseX
            Me.Top = MousePosition.Y - ISF_MouseY
        End If
    End Sub

    Private Sub frmAbout_MouseUp(sender As Object, e As MouseEventArgs)
        ISF_MouseIsDowned = False
    End Sub
#End Region


    Private Sub ShowFail()
        lblInfo.Visible = True
    End Sub

    Private Sub btnMini_Click(sender As Object, e As EventArgs) Handles btnMini.Click
        StatisticsCommon.AuthActionClickUI(StatisticsPlanInfo.AuthFrom.MobileWX, "min")
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        StatisticsCommon.AuthActionClickUI(StatisticsPlanInfo.AuthFrom.MobileWX, "close")
        MyBase.HideMe()
    End Sub

    ''' <summary>
    ''' The page posts these strings, and any other message is ignored. Note that closePage calls
    ''' Close, whereas the close button only calls HideMe.
    ''' </summary>
    Private Sub wbLogin_NewMessage(ByVal sender As tbWebBrowser, ByVal message As String)
        Select Case message
            Case "closePage"
                Me.Close()
            Case "minPage"
                Me.WindowState = FormWindowState.Minimized
            Case "autoLoginSuccessNoneEmailCode"
                lblInfo.Visible = False
        End Select
    End Sub

    Private Sub wbLogin_Navigating(sender As Object, e As WebNavigatingEventArgs)
        ' The target URL is lower-cased and the prefix is lowercase, so the match ignores case.
        ' Cancelling keeps the browser from loading the success page.
        e.Cancel = e.TargetUrl.ToLower.StartsWith("https://www.cast-portal.example/authsuccess.html")
        If e.Cancel Then
            ' The page hands over the account and a token for its automatic sign-in (an, auto_token):
            ' the sign-in window that opened this one signs in with them, and this window goes.
            Dim query As System.Collections.Specialized.NameValueCollection = System.Web.HttpUtility.ParseQueryString(New Uri(e.TargetUrl).Query)
            ' If the owner is not a frmLogin, no sign-in happens, but the window still closes.
            Dim login As frmLogin = TryCast(Me.Owner, frmLogin)
            ' ThreadLogin runs on a background task, so the UI thread is never blocked by the
            ' sign-in.
            Task.Factory.StartNew(Sub()
                                      If login IsNot Nothing Then login.ThreadLogin(query("an"), Nothing, query("auto_token"))
                                  End Sub)
            ' BeginInvoke delays Close until the Navigating handler has returned.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End If
    End Sub

    Private Sub wbLogin_Error(sender As Object, e As LoadErrorEventArgs)
    End Sub

    Private Sub lblInfo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Dim mForm As New frmAuthTip
        Dim strTitle As String
        Dim strText As String
        Dim strLearnMoreLink As String = ""
        ' The window text decides which failure title, message and help article are shown.
        Dim isWX = Me.Text = "AirDroid 微信登录"
        If isWX Then
            strTitle = "微信登录失败"
            strText = "如果你玩微信登录遇到问题，请检查你的微信版本，并点击““获取最新版本””升级你的微信应用。"
            strLearnMoreLink = ClientCommon.GetHelpUrl("121209159703")
        Else
            strTitle = "第三方登录失败"
            strText = "第三方登录已发生错误，请检查你的登录信息"
            strLearnMoreLink = ClientCommon.GetHelpUrl("360034716014")
        End If


        mForm.ShowMe(strTitle, strText, , , False, True, strLearnMoreLink, isWX)
    End Sub


    Private Sub wbLogin_DocumentCompleted(ByVal sender As Object, ByVal e As WebNavigatedEventArgs)
        ' The browser language cookie is set again after every page finishes loading.
        CommonFunc.SetBrowserLangCookie()
    End Sub
End Class
