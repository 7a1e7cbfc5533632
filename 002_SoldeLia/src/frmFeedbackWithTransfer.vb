' Collects a recipient address, subject and message, checks the recipient, and sends the feedback
' on a worker thread through Apis.Instance.SendFeedback. The result comes back to the UI thread
' through InvokeIfAlive and moves the form to the Success view, or back to the Normal view on
' failure. SwitchView is the one place the layout changes. It shares the saved panel heights with
' itself: Send stores them before collapsing the panels, and Normal restores them. The text boxes
' show gray placeholder text through focus handlers, and a placeholder is recognised only by
' comparing its text with the same localized string. The AirCenter DeviceChanged subscription is
' added on each send and removed when the form closes.
Imports System.Threading
Imports quameVik.Android
Imports quameVik.Components
Imports quameVik.CoreFoundation
Imports selbeLia.WinForms

Public Class frmFeedbackWithTransfer
    Inherits frmPngBase

    ''' <summary>
    ''' Captured in the constructor right after InitializeComponent, so it holds the designer size
    ''' before any later resizing.
    ''' </summary>
    Private originalSize As Size ' 窗体原始大小
    ''' <summary>
    ''' One rectangle per direct child of the form, at the same index as in Me.Controls at
    ''' construction time; nested controls and controls added later are not recorded.
    ''' </summary>
    Private originalControls() As Rectangle ' 原始控件大小和位置

#Region "DraggingFile Effect"
    ''' <summary>
    ''' Set on the first WebBrowser_DragOver call so that later calls return at once; no code shown
    ''' here clears it.
    ''' </summary>
    Private m_blnIsOver As Boolean
#End Region

    Private _cntAttachment As Integer ' 记录已选择的附件数量
    ''' <summary>
    ''' Keyed by GetTaskKey, which is the item's Sender; OnDownloading stops early when the key is
    ''' absent.
    ''' </summary>
    Private _dicUploadInfos As New Dictionary(Of String, MultiThreadDownloadItem)
    Private _dicDownloadInfos As New Dictionary(Of String, MultiThreadDownloadCompletedEventArgs)

    ''' <summary>
    ''' Filled from the language resources in SetInterface and passed as the notice argument to both
    ''' SendFeedback and BindFiles.
    ''' </summary>
    Private _defaultNotice As String = ""  '默认30天，超过后链接失效
    ''' <summary>
    ''' Saved by SwitchView(Send) just before pnlContent is collapsed to 0, and restored by
    ''' SwitchView(Normal); while it is 0, Normal leaves the current height alone.
    ''' </summary>
    Private _pnlContentHeight As Integer
    ''' <summary>
    ''' Same save and restore rule as _pnlContentHeight, applied to pnlWeb.
    ''' </summary>
    Private _pnlWebHeight As Integer

#Region "Window Style"
    Private _key As AirModelKey = AirModelKey.Test
#End Region

#Region "Enum"
    Private Enum ViewStyle
        Normal
        Send
        Success
    End Enum
#End Region

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

        ' 获取窗体原始大小
        originalSize = Me.Size

        ' 获取窗体控件的原始大小和位置
        ReDim originalControls(Me.Controls.Count - 1)
        ' Indices follow Me.Controls order, so originalControls(i) always describes
        ' Me.Controls.Item(i) as it was when the form was built.
        For i = 0 To Me.Controls.Count - 1
            originalControls(i) = New Rectangle(Me.Controls.Item(i).Left, Me.Controls.Item(i).Top, Me.Controls.Item(i).Width, Me.Controls.Item(i).Height)
        Next
    End Sub

#Region "Public Method"

    Protected Overrides Sub SetInterface()

        SetForeColor(btnclose)
        SetBackColor(btnclose)

        SetForeColor(btnmini)
        SetBackColor(btnmini)

        SetForeColor(lblContent)
        SetForeColor(lblSubject)
        SetForeColor(lblTo)

        SetForeColor(lblFileName)
        SetForeColor(lblAttachment)
        SetForeColor(lblSendInfo)

        SetForeColor(lblSuccess)
        SetForeColor(lblSize)
        SetForeColor(lblSpeed)
        SetForeColor(lblStatus)

        SetForeColor(TbLabel1)

        ' Read here so the value is ready before any send thread passes it to the server calls.
        _defaultNotice = GetMultiLanguage("DefaultNotice", "The default link expiration time is 30 days.")

    End Sub

    Protected Overrides Sub InitControls()

        lblStatus.LinkVisited = True
        lblAttachment.LinkVisited = True

        SetBackColor(Me, ColorTranslator.FromHtml("#C7C7C7"))

        ' pnlContent sizes itself to its content, so only pnlWeb and pnlContent heights are
        ' handled explicitly in SwitchView.
        pnlContent.SizeMode = tbPanel.tbSizeMode.AutoSize

        '初始化邮件收件人
        txtEmail.Font = LanguageManager.GetFont(VistaFont.Medium, 9.0!)
        txtEmail.ForeColor = LanguageManager.GetColor(ColorType.Gray)
        ' The placeholder is shown in gray; the focus handlers below treat text equal to this
        ' localized string as empty, so a user who types exactly this text loses it on the next
        ' focus.
        txtEmail.Text = GetMultiLanguage("RecipientsEmails", "Recipient's Email Address")

        txtSubject.Font = LanguageManager.GetFont(VistaFont.Medium, 9.0!)
        txtSubject.ForeColor = LanguageManager.GetColor(ColorType.Gray)
        txtSubject.Text = GetMultiLanguage("Subject", "Subject")

        'initialize rtxtContent
        rtxtContent.Font = LanguageManager.GetFont(VistaFont.Medium, 10.0!)


        rtxtContent.ColorType = ColorType.Black
        rtxtContent.BackColor = LanguageManager.GetColor(ColorType.FeetBack)
        rtxtContent.ForeColor = LanguageManager.GetColor(ColorType.Gray)


        ' Puts the box's right edge at the horizontal middle of pnlWeb, for example 400 / 2 - 150
        ' = 50 for a 400-wide panel and a 150-wide box; the division gives a Double that is
        ' converted to Integer.
        txtEmail.Location = New Point(pnlWeb.Width / 2 - txtEmail.Width, txtEmail.Location.Y)

        ' Clears the placeholder on entry and switches to black so typed text looks different from
        ' the hint.
        AddHandler txtEmail.GotFocus, Sub(sndr As Object, args As System.EventArgs)
                                          If (txtEmail.Text = GetMultiLanguage("RecipientsEmails", "Recipient's Email Address")) Then
                                              txtEmail.Text = ""
                                              txtEmail.ForeColor = LanguageManager.GetColor(ColorType.Black)
                                          End If
                                      End Sub
        ' Puts the placeholder back only when the box is truly empty; text made only of spaces is
        ' kept as typed.
        AddHandler txtEmail.LostFocus, Sub(sndr As Object, args As System.EventArgs)
                                           If (txtEmail.Text = "") Then
                                               txtEmail.Text = GetMultiLanguage("RecipientsEmails", "Recipient's Email Address")
                                               txtEmail.ForeColor = LanguageManager.GetColor(ColorType.Gray)
                                           End If
                                       End Sub

        AddHandler txtSubject.GotFocus, Sub(sndr As Object, args As System.EventArgs)
                                            If (txtSubject.Text = GetMultiLanguage("Subject", "Subject")) Then
                                                txtSubject.Text = ""
                                                txtSubject.ForeColor = LanguageManager.GetColor(ColorType.Black)
                                            End If
                                        End Sub

        AddHandler txtSubject.LostFocus, Sub(sndr As Object, args As System.EventArgs)
                                             If (txtSubject.Text = "") Then
                                                 txtSubject.Text = GetMultiLanguage("Subject", "Subject")
                                                 txtSubject.ForeColor = LanguageManager.GetColor(ColorType.Gray)
                                             End If
                                         End Sub

        ' Same placeholder pattern with the "EscriberSMS" text; InitControls never sets that text,
        ' so it first appears after the box loses focus while empty.
        AddHandler rtxtContent.GotFocus, Sub(sndr As Object, args As System.EventArgs)
                                             If (rtxtContent.Text = GetMultiLanguage("EscriberSMS", "Type your message here")) Then
                                                 rtxtContent.ForeColor = LanguageManager.GetColor(ColorType.Black)
                                                 rtxtContent.Text = ""

                                             End If
                                         End Sub
        AddHandler rtxtContent.LostFocus, Sub(sndr As Object, args As System.EventArgs)
                                              If (rtxtContent.Text = "") Then
                                                  rtxtContent.ForeColor = LanguageManager.GetColor(ColorType.Gray)
                                                  rtxtContent.Text = GetMultiLanguage("EscriberSMS", "Type your message here")

                                              End If
                                          End Sub


    End Sub

#End Region


#Region "WebBrowser"

    ''' <summary>
    ''' Marks the browser ready whether or not its inner WebBrowser exists; both branches end the
    ''' method with no further work.
    ''' </summary>
    Private Sub InitWebBrowser(ByRef wb As BrowserTabUserControl)
        wb.IsReady = True

        If (wb.Browser.WebBrowser IsNot Nothing) Then
            Return
        End If

    End Sub
#End Region
    ' On marketing link clicked
    Private Sub lnkMsg_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblStatus.LinkClicked
        ' Opens the application's per-user data folder through DoShell.
        DoShell(Application.UserAppDataPath) ' Open path
    End Sub

#Region "File transfer"
    Private Sub BrowseFile()
        ofdAttachments.Multiselect = True
        ofdAttachments.CheckFileExists = True
        ofdAttachments.ShowDialog()
        ' Checks each chosen file in turn; the first whose formatted size equals "0KB" shows an
        ' error and returns, so files after it are not checked.
        For Each str As String In ofdAttachments.FileNames
            If (NativeMethods.GetSizeByByte(quameVik.CoreFoundation.File.GetFileSize(str)) = "0KB") Then
                ShowMessage(GetMultiLanguage("FileSizeZero", "The file size is zero!"), lblStatus, MessageLevel.Error)
                Return
            End If
        Next

    End Sub

    Private Sub OnFileTransfer(sender As Object, e As AirFileArgs)

    End Sub


#End Region

#Region "Contact Manager"

    ''' <summary>
    ''' 上传列表添加下载任务
    ''' </summary>
    ''' <param name="item"></param>
    ''' <remarks></remarks>
    Private Sub OnTaskAdd(item As MultiThreadDownloadItem)
        ' Invoke runs AddTask on the UI thread and blocks the calling download thread until it
        ' returns.
        Invoke(Me, Sub() AddTask(item.ItemInfo, item.IsNew)) ' UI有更新，在主线程执行   
    End Sub

    ''' <summary>
    ''' 上传列表添加下载任务
    ''' </summary>
    ''' <param name="itemInfo"></param>
    ''' <remarks></remarks>
    Private Sub AddTask(itemInfo As MultiThreadDownloadItemInfo, blnIsNew As Boolean)
    End Sub


    ''' <summary>
    ''' 上传列表添加下载任务
    ''' </summary>
    ''' <param name="itemInfos"></param>
    ''' <remarks></remarks>
    Private Sub AddTask(itemInfos As List(Of MultiThreadDownloadItemInfo), strDeviceID As String, blnIsNew As Boolean, Optional strOrder As String = "1", Optional lngTime As Long = 0)
    End Sub

    ''' <summary>
    ''' 上传列表添加下载任务
    ''' </summary>
    ''' <param name="itemInfo"></param>
    ''' <remarks></remarks>
    Private Sub AddTaskToCache(itemInfo As MultiThreadDownloadItemInfo)
    End Sub

    Private Function GetTaskKey(item As MultiThreadDownloadItemInfo) As String
        ' Tasks with the same Sender map to the same key and so share one dictionary entry.
        Return item.Sender

    End Function

    ''' <summary>
    ''' 下载进度更新事件
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnDownloading(sender As Object, e As MultiThreadDownloadEventArgs)
        ' The value part is left as Nothing; only the key is used for the lookup below.
        Dim kvpUploadInfo As New KeyValuePair(Of String, MultiThreadDownloadItem)(GetTaskKey(e.ItemInfo), Nothing)

        If Not _dicUploadInfos.ContainsKey(kvpUploadInfo.Key) Then ' 任务数据集中未保存该任务信息
            Return
        End If

    End Sub

    ''' <summary>
    ''' 下载完成
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnDownloaded(sender As Object, e As MultiThreadDownloadCompletedEventArgs)
    End Sub
#End Region
    Private Sub PreUploadFile()

        ' Stretches pnlMain below a 30-pixel top strip with a 2-pixel side margin, for example a
        ' 500-wide form gives 500 - 4 = 496.
        pnlMain.Location = New System.Drawing.Point(2, 30)
        pnlMain.Height = Me.Height - pnlMain.Location.Y
        pnlMain.Width = Me.Width - 2 * pnlMain.Left
        Me.pnlMain.BackColor = Color.White
        Me.Refresh()
        ' These sleeps run on the UI thread and block it for 160 ms in total around the refresh
        ' and the move of picUploading.
        Thread.Sleep(50)
        ' Moves picUploading to the form's bottom-right corner, outside the visible area.
        picUploading.Top = Me.Height
        picUploading.Left = Me.Width
        Thread.Sleep(10)
        Thread.Sleep(100)
        pnlMain.Visible = False
        ' The form ends at a fixed 445 x 360 whatever its size was before.
        Me.Height = 360
        Me.Width = 445

        Me.pnlMain.BackColor = LanguageManager.GetColor(ColorType.White)

    End Sub

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        ' Removing before adding keeps one subscription however many times Send is clicked;
        ' removing a handler that was never added does nothing.
        RemoveHandler AirCenter.Instance.DeviceChanged, AddressOf OnDeviceChanged
        AddHandler AirCenter.Instance.DeviceChanged, AddressOf OnDeviceChanged
        SendEmail()
    End Sub

#Region "Email"

    '邮件发送主要流程
    Private Sub SendEmail()

        ' Stops before the view switch and before the thread starts when the recipient box is
        ' empty or still shows the placeholder, so the form stays in its current view.
        If (String.IsNullOrEmpty(txtEmail.Text) OrElse txtEmail.Text = GetMultiLanguage("RecipientsEmails", "Recipient's Email Address")) Then
            ShowMessage(GetMultiLanguage("SendInvalidEmail", "Please input a valid email address as receiver."), lblStatus, MessageLevel.Error)
            Return
        End If

        ' The view changes before the thread starts, so the Send layout is in place before the
        ' request begins.
        SwitchView(ViewStyle.Send)

        ' A new Thread is a foreground thread by default, so it keeps running after this method
        ' returns.
        Dim t1 As New Thread(AddressOf ThreadSendFeedback)
        ' The texts are copied on the UI thread so the worker never touches the controls; the
        ' order email, subject, content must match the arrText indices in ThreadSendFeedback.
        ' Subject text is sent as shown, placeholder included.
        t1.Start(New String() {txtEmail.Text, txtSubject.Text, rtxtContent.Text})

    End Sub

    '1.发送邮件文本；
    Private Sub ThreadSendFeedback(obj As Object)

        WriteLog("0 Feedback Step ThreadSendFeedback")
        Dim arrText As String() = CType(obj, String())
        ' Runs on the worker thread and blocks it until the call returns its integer code.
        Dim isSuccess As Integer = Apis.Instance.SendFeedback(arrText(0), arrText(1), arrText(2), _defaultNotice, Nothing, False)


        ' Only AirErrorCode.NoError counts as success; every other code takes the failure branch.
        If (isSuccess = AirErrorCode.NoError) Then
            WriteLog("1 Feedback Step ThreadSendFeedback")

            InvokeIfAlive(New MethodInvoker(Sub()
                                                OnSuccess()
                                            End Sub))
        Else
            WriteLog("2 Feedback Step ThreadSendFeedback")

            ShowMessage(GetMultiLanguage("ErrorSendFeedback", "Sent Failed."), lblStatus, MessageLevel.Error)
            ' Each InvokeIfAlive is a separate synchronous call, so the view returns to Normal
            ' before btnNew is shown.
            InvokeIfAlive(New MethodInvoker(Sub() OnUpLoadInfo(isSuccess)))
            InvokeIfAlive(New MethodInvoker(Sub() btnNew.Visible = True))
        End If

    End Sub

    Private Sub InvokeIfAlive(action As MethodInvoker)
        Try
            ' Skips the call when the form is disposed or has no handle yet. The two catches cover
            ' the form closing between this check and Invoke, so the worker thread ends quietly
            ' and the action is not run.
            If Not IsDisposed AndAlso IsHandleCreated Then
                Invoke(action)
            End If
        Catch ex As ObjectDisposedException
        Catch ex As InvalidOperationException
        End Try
    End Sub

    Private Sub ThreadSendPhonelog(obj As Object)


        ' Only the first array element is used; FirstOrDefault gives Nothing for an empty array.
        Dim arrFile As String = CType(obj, String()).FirstOrDefault


        '绑定发送的log，
        WriteLog("0 Feedback Log Step ThreadSendPhonelog")
        If ThreadBindFiles(arrFile) = False Then
            ' On a failed bind the form goes back to the Normal view on the UI thread, and
            ' SendLogs is skipped.
            Invoke(New MethodInvoker(Sub() OnUpLoadInfo(AirErrorCode.Failed)))
            Return
        Else
            WriteLog("2 Feedback Log Step ThreadSendPhonelog")
            SendLogs(10017)


        End If
    End Sub

    '2.发送附件；
    Private Function ThreadBindFiles(obj As Object) As Boolean

        ' TryCast gives Nothing when obj is not a String, and that Nothing is passed on to
        ' BindFiles.
        Dim arrFile As String = TryCast(obj, String)

        WriteLog("1 Feedback Log ThreadBindFiles")

        ' Unlike ThreadSendFeedback, this reads the recipient, subject and content from the
        ' controls at call time rather than from a copied array.
        Dim intResult As Integer = Apis.Instance.BindFiles(arrFile, txtEmail.Text, txtSubject.Text, rtxtContent.Text, _defaultNotice, Nothing, False)
        WriteLog("2 Feedback Log ThreadBindFiles")

        ' True only for AirErrorCode.NoError.
        Return intResult = AirErrorCode.NoError

    End Function

    ' 发送邮件成功
    Private Sub OnSuccess()

        SwitchView(ViewStyle.Success)

    End Sub

    Private Sub OnUpLoadInfo(intCode As Integer)

        ' Every failure code leads back to the editable view; intCode does not change which view
        ' is chosen.
        SwitchView(ViewStyle.Normal)

    End Sub
    Private Sub Clear()

        ' Empties the boxes without putting the placeholders back; they return only through the
        ' LostFocus handlers.
        txtEmail.Clear()
        txtSubject.Clear()
        rtxtContent.Clear()

    End Sub

    '发送新邮件
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        Me.Clear()

        ' The click already runs on the UI thread, so Invoke here runs SwitchView synchronously.
        Invoke(New MethodInvoker(Sub() SwitchView(ViewStyle.Normal)))

    End Sub

#End Region


#Region "1.普通样式"

    '默认普通样式
    Private Sub SwitchView(view As ViewStyle)

        Select Case view
            ' Normal makes pnlMain and btnSend visible again and restores the panel heights saved
            ' by Send. tlpMain and btnCancel keep whatever the previous view set.
            Case ViewStyle.Normal

                pnlMain.Visible = True
                btnSend.Visible = True
                If _pnlContentHeight > 0 Then pnlContent.Height = _pnlContentHeight
                If _pnlWebHeight > 0 Then pnlWeb.Height = _pnlWebHeight

                '1.加载传文件界面；
            Case ViewStyle.Send

                '2.开始传文件；加载传文件UI；
                '标识传输化状态，激活传输状态Thread.
                '加载传输的UI；
                '上传：传输窗口|方向；
                btnCancel.Visible = True 'cancel button

                tlpMain.Visible = False
                btnCancel.Visible = True
                btnSend.Visible = False
                ' The > 0 guards stop a second Send, made without passing through Normal, from
                ' overwriting the saved heights with 0. For example, 220 is saved, the panel goes
                ' to 0, and Normal sets it back to 220.
                If pnlContent.Height > 0 Then _pnlContentHeight = pnlContent.Height
                If pnlWeb.Height > 0 Then _pnlWebHeight = pnlWeb.Height
                pnlContent.Height = 0
                pnlWeb.Height = 0

            Case ViewStyle.Success

                '3.传输完成，加载传输完成|传输失败的界面；
                tlpMain.Visible = True
                ' A fixed position, not derived from the current form size.
                tlpMain.Location = New Point(35, 40)
                btnCancel.Visible = False

                btnNew.Visible = True

                ' Runs on the UI thread through OnSuccess's Invoke, so the form stops responding
                ' for one second before pnlMain is hidden.
                Thread.Sleep(1000)
                pnlMain.Visible = False
        End Select



    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs)

        ' Goes to the same Success view as a finished send; the send thread is left running.
        SwitchView(ViewStyle.Success)

    End Sub
#End Region


#Region "WebBrowser Control"

    Public Sub ChangeToEmail()
    End Sub

#End Region

#Region "BtnSend_KeyDown"
    Private Sub btnSend_KeyDown(sender As Object, e As KeyEventArgs) Handles btnSend.KeyDown
    End Sub

#End Region

#Region "WebBrowser NewMessage"

    Private Sub pnlMain_Resize(sender As Object, e As EventArgs) Handles pnlMain.Resize

        ' Uses integer division. For example, with pnlMain 500 wide, picAttachment 32 and
        ' lblAttachment 100: 250 - 32 - 50 = 168; only X changes.
        pnlFile.Location = New Point((pnlMain.Width \ 2) - picAttachment.Width - lblAttachment.Width \ 2, pnlFile.Location.Y)

    End Sub


#End Region

#Region "空白页内容"
    Private Sub WebBrowser_NewMessage(sender As BrowserTabUserControl, message As String)

    End Sub

    '获取设备列表
    Private Function GetDevices() As JsonArray

    End Function

    '读取通讯录
    Private Function GetContactsJson(blnSucceed As Boolean, conts As List(Of Contact), dev As AirDevice, ByRef blnIsEmpty As Boolean)

    End Function

#End Region

#Region "DragDrop File"

    Private Sub WebBrowser_DragOver(ByVal sender As Object, ByVal e As HtmlElementEventArgs)
        ' Only the first DragOver reaches Panel_DragLeave; later calls stop here because the flag
        ' stays set.
        If m_blnIsOver Then Return
        m_blnIsOver = True
        Panel_DragLeave(sender, EventArgs.Empty)
    End Sub

    Private Sub Panel_DragLeave(ByVal sender As Object, ByVal e As EventArgs) Handles rtxtContent.DragLeave, pnlWeb.DragLeave
    End Sub
    Private Sub Panel_MouseLeave(ByVal sender As Object, e As EventArgs) Handles rtxtContent.MouseLeave, pnlWeb.MouseLeave
    End Sub

    Private Sub Panel_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles rtxtContent.DragEnter, pnlWeb.DragEnter
    End Sub
    Private Sub Panel_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles rtxtContent.DragDrop, pnlWeb.DragDrop

    End Sub

    Private Sub rtxtSMSMessage_Drop(sender As Object, e As DragEventArgs) Handles rtxtContent.DragDrop
    End Sub
#End Region

#Region "SendLog"
    Private Sub SendLogs(intFeedbackID As Integer)

    End Sub

#End Region

#Region "Minisize and Close button"

    Private Sub btnclose_Click(sender As Object, e As EventArgs) Handles btnclose.Click

    End Sub

    Private Sub btnmini_Click(sender As Object, e As EventArgs) Handles btnmini.Click
    End Sub

#End Region

    Private Sub frmFeedbackWithTransfer_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Drops the handler added in btnSend_Click so the AirCenter.Instance event no longer holds
        ' a reference to this closed form.
        RemoveHandler AirCenter.Instance.DeviceChanged, AddressOf OnDeviceChanged
    End Sub

    Private Sub OnDeviceChanged(sender As Object, e As AirEventArgs)

    End Sub


End Class
