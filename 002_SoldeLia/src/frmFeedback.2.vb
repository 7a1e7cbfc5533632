' Shows one feedback window at a time that hosts an embedded browser pointed at the service
' server's feedback page. ShowFeedback reuses the shared instance or creates a new one once the
' old one is disposed. The constructor builds the page URL from the client id, language and
' optional account email; in the non-CefSharp build, version, device and attachment parameters are
' added when log data exists. The CefSharp build loads the URL in the constructor, while the other
' build navigates on Shown and swaps in fallback HTML on a navigation error.
Imports quameVik.Components
Imports quameVik.Client
Imports quameVik.Core
Imports quameVik.Device
Imports quameVik.Android
Imports AirDroid_CefSharp
Imports AirDroid_CefSharp.CefSharpWinFormsBrowser

Imports CefSharp

Public Class frmFeedback

    '反馈
    Private Shared feedbackform As frmFeedback = Nothing

    ''' <summary>
    ''' The email only matters when a new form is created; while a form is alive, later calls reuse
    ''' it and ignore the argument.
    ''' </summary>
    Public Shared Sub ShowFeedback(ByVal strEmail As String)

        If feedbackform Is Nothing OrElse feedbackform.IsDisposed Then
            ' Owned by the session's main window, it closes with the session (sign-out, knocked out).
            feedbackform = New frmFeedback(strEmail) With {.Owner = frmMsgBase.SessionWindow()}
        End If

        If Not feedbackform.Visible Then
            feedbackform.Show()
            feedbackform.Activate()
        End If

        ' Restoring Normal brings back a window that btnmini minimized, since a minimized form is
        ' still Visible and skips the Show above.
        feedbackform.WindowState = FormWindowState.Normal
        feedbackform.Activate()
    End Sub

    'Feedback url.
    Private strUrl As String = ""
#If Not Disable_CefSharp Then
    Dim browser As CefSharpWinFormsBrowser
#Else
    Private WithEvents wbFeedback As tbWebBrowserEx
#End If
    ''' <summary>
    ''' The URL is fixed here once per form instance, so reopening a live form never rebuilds it.
    ''' </summary>
    Public Sub New(ByVal strEmail As String)
        ' 此呼叫是设计工具所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之后加入任何初始化。


#If Not Disable_CefSharp Then
        browser = New CefSharpWinFormsBrowser("")
        browser.UseiTongProxySchemeHandlerFactory = True

        pnlContainer.Controls.Add(browser)
#Else
        wbFeedback = New tbWebBrowserEx()
        wbFeedback.Dock = DockStyle.Fill
        InitWebBrowser(wbFeedback)
        pnlContainer.Controls.Add(wbFeedback)
#End If

        '取得反馈的写一个URL
        Dim lang As String = GetLangName()
        Dim accountemail As String = strEmail

        Try

            '是服务器的
            Dim address As String = "https://"
            address &= NetworkServicesInfo.Current.ServiceServer
            address &= "/app/feedback.html?src=desktoperror"
            address &= "&appClientId=" & System.Web.HttpUtility.UrlEncode(NetworkServicesInfo.APP_CLINET_ID)
            address &= "&lang=" & lang

            If accountemail <> "" Then
                address &= "&phone=" & System.Web.HttpUtility.UrlEncode(accountemail)
            End If

            Dim tData = GetLogData()
            If Not String.IsNullOrEmpty(tData) Then

                Dim ver = Application.ProductVersion & GetPcOsVer()
                ' Without a tracked device the car text stays "Non English" and ServerIp stays
                ' empty; otherwise car is manufacturer and model joined by a space.
                Dim car = "Non English"
                Dim ServerIp As String = ""
                Dim dev As AirDevice = New DeviceTracker().Device
                If dev IsNot Nothing Then
                    car = dev.manu & " " & dev.Model
                    ServerIp = dev.ip
                End If

                '再创建一个固定的附件名

                tData = tData & FeedbackUtility.GetFeedbackData()

#If Not Disable_CefSharp Then

#Else

                ' The attachment is built from version, device text, log data and device ip, and
                ' its id is sent as at1id.
                Dim strTid = FeedbackUtility.GetFeedbackAttachment(ver, car, tData, ServerIp)
                address &= "&ver=" & System.Web.HttpUtility.UrlEncode(ver)
                address &= "&car=" & System.Web.HttpUtility.UrlEncode(car)
                address &= "&at1id=" & strTid

#End If

            End If

            strUrl = address

#If Not Disable_CefSharp Then
            browser.LoadUrl(strUrl)
#End If

        Catch ex As Exception
            ' The failure is only logged, and the browser is still asked to load whatever strUrl
            ' holds.
            quameVik.CoreFoundation.Common.Log("Feedback failed." & ex.Message)
#If Not Disable_CefSharp Then
            browser.LoadUrl(strUrl)
#End If
        End Try

    End Sub


    ''' <summary>
    ''' Only the WebBrowser build navigates here, because the CefSharp build already started loading
    ''' in the constructor.
    ''' </summary>
    Private Sub frmFeedback_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        GoToFeedbackWebPage()
    End Sub

    Private Sub GoToFeedbackWebPage()
#If Not Disable_CefSharp Then

#Else
        wbFeedback.Navigate(strUrl)
#End If
    End Sub

#Region "WebBrowserControl"

#If Disable_CefSharp Then
    Private Sub InitWebBrowser(ByVal wb As tbWebBrowserEx)
        Dim cDicInitPageCommand As New Dictionary(Of String, String)
        cDicInitPageCommand.Add("5", "")
        wb.SetInitPageCommand(cDicInitPageCommand)
        ' The handlers are attached before the control is added and navigated, so a navigation
        ' error is not missed.
        AddHandler wb.NewMessage, AddressOf WebBrowser_NewMessage
        AddHandler wb.DocumentCompleted, AddressOf wbNavigate_DocumentCompleted
        AddHandler wb.Navigating, AddressOf wbNavigate_Navigating
        AddHandler wb.NavigateError, AddressOf wbNavigate_Error
    End Sub


    Private Sub wbNavigate_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs)

    End Sub

    Private Sub WebBrowser_NewMessage(sender As tbWebBrowser, message As String)

    End Sub

    Private Sub wbNavigate_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs)
    End Sub

    Private Sub wbNavigate_Error(sender As Object, e As WebBrowserNavigateErrorEventArgs)
        ' A failed navigation replaces the page with fallback HTML.
        ShowFail()
    End Sub

#End If
#End Region


    Private Sub ShowFail()

#If Not Disable_CefSharp Then

#Else
        wbFeedback.DocumentText = MobileClientUtil.GetHtmlNoFeedback
#End If
    End Sub

    Private Sub btnclose_Click(sender As Object, e As EventArgs) Handles btnclose.Click
        ' Closing a modeless form disposes it, so the next ShowFeedback creates a fresh form.
        Close()
    End Sub

    Private Sub btnmini_Click(sender As Object, e As EventArgs) Handles btnmini.Click
        WindowState = FormWindowState.Minimized
    End Sub

    Private Sub lblInfo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblInfo.LinkClicked
        OpenExtralFeedback()
    End Sub

    Private Sub pnlMain_Resize(sender As Object, e As EventArgs)

    End Sub
End Class
