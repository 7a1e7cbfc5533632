' Shows the release notes of a newer version, either in an embedded browser or, under Mono, as a
' link label with the newest version number. The constructor decides which: it docks a new browser
' in the container panel, or it hides the panel and enlarges the label. InitControls navigates to
' the page address, and each loaded page has its body restyled to block text selection and keep
' the default cursor. A navigation error that hasn't recovered a second later turns the info line
' red. Clicking the link opens the download or page address outside the window and closes it.
Imports System.Threading
Imports quameVik.Components
Imports quameVik.Android

Public Class frmNewVersionInfoWebPage
    Inherits frmPngBase

    ''' <summary>
    ''' Declared WithEvents, so the Handles clauses below take effect only once CrateWebBrowser
    ''' assigns the field. Under Mono it stays Nothing and none of them fire.
    ''' </summary>
    Private WithEvents web As tbWebBrowserEx

    Private _strUrl As String

    ''' <summary>
    ''' Where the served update is downloaded; the info link opens it (the page's address without it).
    ''' </summary>
    Public Property DownloadUrl As String


#Region "事件"

    Public Sub New(ByVal strUrl As String)
        MyBase.New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化代码。
        _strUrl = strUrl

        ' The argument is a ByVal copy. The field is set inside CrateWebBrowser, and it must be
        ' set before the Add below. Mono's WebBrowser draws no page: there the info link, with the
        ' served version, takes the page's place.
        If Type.GetType("Mono.Runtime") Is Nothing Then
            Me.CrateWebBrowser(web)
            pnlContainer.Controls.Add(web)
        Else
            pnlContainer.Visible = False
            ' Negative inflation shrinks the panel's bounds by 20 on every side. A panel at (10,
            ' 40) sized 400 by 300 gives a label at (30, 60) sized 360 by 260.
            lblInfo.Bounds = Rectangle.Inflate(pnlContainer.Bounds, -20, -20)
            lblInfo.TextAlign = ContentAlignment.TopLeft
        End If

        ' Both paths show the localized text, a space, then the newest version number.
        lblInfo.Text = MultiLanguageManager.GetString("lblInfo") & " " & MyUpdate.NewestVersion
        Me.pnlDragDrop.AllowDrop = True
    End Sub


    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Me.SetStartPosition(FormStartPosition.CenterScreen)

        Me.pnlContainer.ForeColor = Color.WhiteSmoke

        Me.btnclose.Location = New Point(Me.Width - Me.btnclose.Width, 1)
        ' Navigation happens only when the browser exists, so on Mono no page is requested.
        Me.LoadNewVersionPage()
    End Sub

    Private Sub CrateWebBrowser(ByVal web As tbWebBrowserEx)
        web = New tbWebBrowserEx()
        ' Properties are set between BeginInit and EndInit. The context menu is blocked twice: by
        ' the browser's own flag and by a disabled empty strip.
        CType(web, System.ComponentModel.ISupportInitialize).BeginInit()

        web.AllowWebBrowserDrop = False
        web.Location = New System.Drawing.Point(0, 0)
        web.MinimumSize = New System.Drawing.Size(20, 20)
        web.Name = "web"
        web.Dock = DockStyle.Fill
        web.IsWebBrowserContextMenuEnabled = False
        web.ScriptErrorsSuppressed = True
        web.ContextMenuStrip = New ContextMenuStrip With {.Enabled = False}

        CType(web, System.ComponentModel.ISupportInitialize).EndInit()

        ' Assigning the field last attaches the event handlers to the finished browser.
        Me.web = web
    End Sub

#End Region

#Region "事件处理"
    Private Sub OnEvent(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub web_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles web.DocumentCompleted
        ChangeCursor(web, "none")
#If DEBUG Then
        web.ShowScriptErrors()
#End If
    End Sub

    Private Sub ChangeCursor(ByVal browser As tbWebBrowser, ByVal nm As String)
        ' Replaces the body's whole inline style; with "none" it becomes
        ' -moz-user-select:none;cursor:default;.
        browser.Document.Body.Style =
        String.Format("-moz-user-select:{0};cursor:{1};", nm, "default")
    End Sub

    Private Sub StartThread(ByVal start As ParameterizedThreadStart, ByVal state As Object)

    End Sub

    Private Sub CheckNavigation(ByVal state As Object)

    End Sub

    Private Sub web_Navigated(ByVal sender As Object, ByVal e As EventArgs) Handles web.Navigated

        SyncLock Me
            ' Styling is skipped while the document or its body is Nothing.
            If web.Document IsNot Nothing AndAlso web.Document.Body IsNot Nothing Then
                ChangeCursor(web, "none")
            End If
        End SyncLock
    End Sub

    Private Sub web_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles web.Navigating

    End Sub

    Private Sub web_NavigationError(ByVal sender As Object, ByVal e As WebBrowserNavigateErrorEventArgs) Handles web.NavigationError
        If web.Url Is Nothing Then
            Return
        End If

        Dim checkThread As New Thread(Sub()
                                          Thread.Sleep(1000)
                                          ' BeginInvoke needs a live window handle, so the check
                                          ' is dropped if the form closed during the one-second
                                          ' wait.
                                          If Me.IsDisposed OrElse Not Me.IsHandleCreated Then
                                              Return
                                          End If
                                          Me.BeginInvoke(New MethodInvoker(Sub()
                                                                               ' Runs on the UI thread. The error shows only while
                                                                               ' the browser is still Uninitialized or Loading, so
                                                                               ' a page that recovered within the second stays
                                                                               ' silent.
                                                                               If Not web.Url Is Nothing AndAlso web.ReadyState <> WebBrowserReadyState.Complete AndAlso web.ReadyState <> WebBrowserReadyState.Interactive Then

                                                                                   Me.InfoDialog(MultiLanguageManager.GetString("lblErrUpdateFailed"), True)
                                                                               End If
                                                                           End Sub))
                                      End Sub)
        ' As a background thread it doesn't keep the process alive during the wait.
        checkThread.IsBackground = True
        checkThread.Start()

    End Sub
#End Region

#Region "方法"
    Private Sub LoadNewVersionPage()
        If Not web Is Nothing Then
            web.Navigate(_strUrl)
        End If

    End Sub

    Private Sub ResetPage()
    End Sub
#End Region

#Region "事件处理"

    ''' <summary>
    ''' Shows a message in the dialog's info line; called from any thread.
    ''' </summary>
    Private Sub InfoDialog(strText As String, blnIsError As Boolean)
        If Me.IsDisposed Then Return
        ' Calls from worker threads are reposted through BeginInvoke and return at once; the
        ' repost runs this method again on the UI thread.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(Sub() Me.InfoDialog(strText, blnIsError)))
            Return
        End If
        lblInfo.Text = strText
        lblInfo.ForeColor = If(blnIsError, Color.Red, Me.ForeColor)
    End Sub

    Private Sub lbl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblInfo.LinkClicked
        ' An unset or empty DownloadUrl falls back to the page address given to the constructor.
        WebHelper.OpenUrlByBrowser(If(String.IsNullOrEmpty(Me.DownloadUrl), _strUrl, Me.DownloadUrl))
        Me.Close()
    End Sub

    Private Sub btnclose_Click(sender As Object, e As EventArgs) Handles btnclose.Click, Me.OnClose
        Me.Close()
    End Sub

    Private Sub UpdateView()
    End Sub

    Private Sub RefreshView()
    End Sub

    Private Sub pnl_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlDragDrop.MouseMove, picIcon.MouseMove

    End Sub

    Private Sub pnl_MouseDown(sender As Object, e As MouseEventArgs) Handles pnlContainer.MouseMove, picIcon.MouseDown, pnlDragDrop.MouseDown

    End Sub

    Private Sub pnl_MouseUp(sender As Object, e As MouseEventArgs) Handles pnlContainer.MouseUp, picIcon.MouseUp, pnlDragDrop.MouseUp

    End Sub
#End Region

End Class
