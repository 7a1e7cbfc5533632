''' <summary>
''' Hosts a feedback web page inside a form that has close and minimize buttons. ShowFeedback
''' chooses the page address from the culture in UI.Language, creates the form, starts its
''' WebBrowser navigating, and then shows it non-modally. The browser event handlers here have empty
''' bodies, so the page loads without any interception from this form.
''' </summary>
Public Class frmFeedback

    Sub New(ByVal strEmail As String)
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Opens the window only when UI.Language is set. Any exception, such as
    ''' CultureNotFoundException for an unknown culture name, is written to the log and then
    ''' no window appears.
    ''' </summary>
    Public Shared Sub ShowFeedback(ByVal strEmail As String)
        If Not String.IsNullOrEmpty(UI.Language) Then
            Try
                Dim strBase64 As String = xBase64Tool.ToBase64(strEmail)
                Dim strUrl As String
                Dim tmpCulInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo(UI.Language)
                ' Only the neutral two-letter code decides the page, so "zh-CN" and "zh-TW" both
                ' give "zh" and take the first address, while "en-US" gives "en" and takes the
                ' second.
                If tmpCulInfo.TwoLetterISOLanguageName = "zh" Then
                    strUrl = "http://www.example-cn.example/messageboard/hololens/"
                Else
                    strUrl = "http://www.example-global.example/messageboard/hololens/"
                End If
                ' Appends today's date formatted as yyyyMMdd as the "t" query value, so the
                ' requested address differs from one day to the next.
                strUrl = strUrl + "?t=" + Date.Now.ToString("yyyyMMdd")
                Dim frm As New frmFeedback(strEmail)
                ' Navigation starts before Show, so the page can begin loading as the window
                ' appears. Show returns at once, and ShowFeedback does not wait for the user.
                frm.WebBrowser.Navigate(strUrl)
                frm.Show()
            Catch ex As System.Exception
                quameVik.CoreFoundation.Common.Log(ex.ToString())
            End Try
        End If
    End Sub

    Private Sub btnclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub

    Private Sub frmFeedback_Load() Handles MyBase.Load
    End Sub

    Private Sub WebBrowser_NeedSaveFileFromDownload(ByVal sender As quameVik.Components.tbWebBrowserEx) Handles WebBrowser.NeedSaveFileFromDownload
    End Sub

    Private Sub WebBrowser_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser.DocumentCompleted
    End Sub

    Private Sub WebBrowser_NewBrowserOpen(ByVal sender As quameVik.Components.tbWebBrowser, ByVal url As String) Handles WebBrowser.NewBrowserOpen
    End Sub

    Private Sub WebBrowser_AllowNavigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser.AllowNavigating
    End Sub

    Private Sub WebBrowser_NavigateError(ByVal sender As Object, ByVal e As quameVik.Components.WebBrowserNavigateErrorEventArgs) Handles WebBrowser.NavigateError
    End Sub

    Private Sub WebBrowser_JavaScriptLoaded() Handles WebBrowser.JavaScriptLoaded
    End Sub

    Private Sub btnmini_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnmini.Click
        ' Minimizes instead of closing, so the loaded page stays alive.
        Me.WindowState = FormWindowState.Minimized
    End Sub


    Private Sub frmFeedback_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    End Sub

    Private Sub lblInfo_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblInfo.LinkClicked
        ' Tag must hold a string, because DirectCast throws InvalidCastException for any other
        ' type. The shell then opens the value, so a URL goes to the default browser.
        Process.Start(DirectCast(Me.lblInfo.Tag, String))
    End Sub

    Private Sub picIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picIcon.Click

    End Sub
End Class
