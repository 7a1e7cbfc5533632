' Shows an update dialog that downloads a version zip into the application's Temp folder, checks
' it by byte length and MD5, unpacks it into a folder named after the version, and then closes the
' form and ends the application's processes. The constructor stores the update details and calls
' SetInterface, which fills in the release notes and at once starts bgwCheckUpdate. Its DoWork
' runs ThreadDownload, which starts a DownloadManager whose OnDownload events reach
' DownloadCallBack on the UI thread through Invoke. The first partial progress event records the
' server length in _updateFileLength and clears any stale zip. The 100% event checks the file and
' then either reports failure or runs OnDownloadComplete, and a forced upgrade cancels closing the
' form.
Imports System.IO
Imports System.Drawing.Text
Imports quameVik.CoreFoundation
Imports quameVik.Core
Imports quameVik.Parse
Imports quameVik.Android

Public Class frmNewVersionInfo
    '标题
    Private _strTitle As String
    '更新内容
    Private _strUrl As String
    Private _strHistory As String
    ''' <summary>
    ''' Used as the file and folder name under Temp, so IsVersionNameValid guards the download and
    ''' unpack steps that build paths from it.
    ''' </summary>
    Private _strVersion As String

    Private _strMainExeFile As String
    ''' <summary>
    ''' AppExit compares this with lowercased process names, so it must be lowercase and have no
    ''' .exe suffix to match.
    ''' </summary>
    Private _strAppName As String

    '当前版本类型
    Private _strCurrentAppVersionType As String

    '是否更新64位程序
    Private _isUpdateForX64 As Boolean

    '升级文件的md5
    Private _strZipMD5 As String

    '当前升级文件长度
    Private _updateFileLength As String

    '旧版本
    Private _strOldVersion As String

    '是否强制升级
    Private _blnIsForceUpgrade As Boolean

    '是否可以忽略
    Private _blnCanIgnore As Boolean

    ''' <summary>
    ''' 升级完成后,是否启动
    ''' </summary>
    Private _isAutoStart As Boolean

    Public lang As LanguageInterface

    Public Event OnStartDownload As EventHandler
    Public Event OnEndDownload As EventHandler

    Private _user As AirUser
    '日志路径
    Private _log As cLog = cLog.getInstance

    ''' <summary>
    ''' InitializeComponent runs first and SetInterface last, because SetInterface touches the
    ''' designer controls and reads the fields assigned in between.
    ''' </summary>
    Sub New(lang As LanguageInterface, strVersion As String, strUrl As String, strHistory As String, strMainExeFile As String, strAppName As String, strCurrentVersionType As String,
          strOldVersion As String, isUpdateForX64 As Boolean, strZipMD5 As String, isBeta As Boolean, blnIsFromCommandline As Boolean, blnIsForceUpgrade As Boolean,
          blnCanIgnore As Boolean, user As AirUser)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        MultiLangMgr.getInstance.updateFormSize(Me)
        _strMainExeFile = strMainExeFile
        _strAppName = strAppName

        '赋值操作
        _strUrl = strUrl
        _strHistory = strHistory
        _isUpdateForX64 = isUpdateForX64
        _strVersion = strVersion
        _strCurrentAppVersionType = strCurrentVersionType
        ' Trimmed so that stray whitespace cannot spoil the exact comparison with the file hash in
        ' CheckUpdateFileIsFull; a Nothing argument throws here.
        _strZipMD5 = strZipMD5.Trim

        _strOldVersion = strOldVersion
        _blnIsForceUpgrade = blnIsForceUpgrade
        _blnCanIgnore = blnCanIgnore

        cLog.getInstance.AppendLog("newversion_dialog", cLog.LogType.debug, "版本弹框创建，版本号：" & _strVersion)
        _user = user

        Me.lang = lang
        SetInterface()
    End Sub

    Protected Overrides Sub SetInterface()
        Me.lblMessage.Text = "bgwCheckUpdate无返回信息"
        Me.bgwCheckUpdate.WorkerReportsProgress = True

        '设置升级信息
        '设置更新内容
        If _strHistory IsNot Nothing Then
            ' The RichTextBox only holds the text while line feeds are widened to CRLF for the
            ' label; it is never added to the form.
            Dim history As New RichTextBox
            history.Text = _strHistory
            '----------------------------------发布说明字符群换行处理---
            history.Text = history.Text.Replace(vbLf, vbCrLf)
            '----------------------------------------------------------------------
            Dim historyUrls() As String
            cLog.getInstance.WriteLog("history:" & _strHistory)
            cLog.getInstance.WriteLog("history.text:" & history.Text)
            ' When no URL is found the raw notes are shown, otherwise the CRLF version; for
            ' example, notes "a" LF "b" with no link reach the label unchanged.
            historyUrls = StrParse.getUrlFromStr(history.Text)
            If historyUrls Is Nothing Then
                lblInfo.Text = _strHistory
            Else
                lblInfo.Text = history.Text
            End If

        End If
        AjustPost()

        ' Both start hidden; SetView(True) later reveals the progress bar, and only SetView(False)
        ' shows the download button again.
        prgDownload.Visible = False
        btnDownload.Visible = False

        btnCancel.Text = lang.getText("Update_Cancel")
        btnDownload.Text = lang.getText("Update_Confirm")
        btnIgnore.Text = lang.getText("Update_Ignore")


        ' Resizing the form re-centres the panel, and resizing the download button keeps the
        ' progress bar laid over it.
        AddHandler Me.Resize, AddressOf frmMsgCenter_Resize
        AddHandler Me.btnDownload.Resize, AddressOf btnDownload_Resize

        '如果版本信息是false代表，用户未检查升级，所以启动子线程开发检查升级
        StartToCheckUpdate()

        lblUpgradeInfo.Text = lang.getText("NewVersion_Update_Desc")
    End Sub

    Private Sub AjustPost()
        Dim pntScreenLoction As Point
        pntScreenLoction = Screen.PrimaryScreen.WorkingArea.Location

        ' Centres pnlMain on the primary screen's working area; with the area at (0,0) and 1920
        ' wide, a 600-wide panel gets Left = (1920 - 600) / 2 = 660. The division yields a Double,
        ' which is rounded back to Integer on assignment.
        pnlMain.Left = pntScreenLoction.X + (Screen.PrimaryScreen.WorkingArea.Width - pnlMain.Width) / 2
        pnlMain.Top = pntScreenLoction.Y + (Screen.PrimaryScreen.WorkingArea.Height - pnlMain.Height) / 2
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' A forced upgrade cancels every close request, including the Me.Close calls from the
        ' buttons and AppExit.
        If Me.GetForcedToUpgrade Then
            e.Cancel = True
            Exit Sub
        End If

        If (Me.bgwCheckUpdate.IsBusy) Then
            ' Cancellation support is switched on here, just before it is requested, because
            ' SetInterface does not enable it.
            Me.bgwCheckUpdate.WorkerSupportsCancellation = True
            Me.bgwCheckUpdate.CancelAsync()
        End If
        MyBase.OnFormClosing(e)
    End Sub

    '第一步:检查是不是强制升级
    Private Function GetForcedToUpgrade() As Boolean
        ' Runs on each close attempt, so the tip, the sound and the layout changes repeat each
        ' time; the bar is stretched across the form at a fixed top of 170 instead of over the
        ' button.
        If _blnIsForceUpgrade Then
            SetUpdateMsg(lang.getText("NewVersion_Is_Forced_Upgrade_Tip"))

            btnCancel.Visible = False
            SetView(True)

            prgDownload.Left = 0
            prgDownload.Top = 170
            prgDownload.Width = Me.Width

            Try
                ' Any failure to play the sound is swallowed so that the close is still cancelled.
                System.Media.SystemSounds.Hand.Play()
            Catch ex As Exception
            End Try
            Me.TopMost = True

            Return True
        End If
        Return False
    End Function

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        '设置显示方式
        SetView(True)

        '开始检查文件升级,如果发现正确文件,则打开检查后强制退出
        If Me.CheckUpdateFileIsFull(CFIniClass.GetAppPath & "\Temp\" & _strVersion & ".zip", Me.GetUpdateFileLength) Then

            ' An existing zip that matches both length and MD5 is unpacked at once, with no new
            ' download; while no download has reported yet, _updateFileLength is still Nothing.
            OnDownloadComplete()
        Else '发现软件未下载或者文件不完整,重新下载;下载完成后显示关闭更新按钮;
            ' A busy worker means a download is already running, so only the message is refreshed
            ' instead of starting a second run.
            If Me.bgwCheckUpdate.IsBusy Then
                SetUpdateMsg(lang.getText("NewVersion_Downloading_Tip"))
            Else
                prgDownload.Value = 0
                Me.StartToCheckUpdate()
            End If
        End If
    End Sub

    '取消更新.直接退出程序.
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub rtfHistory_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs)
        ' The link text is handed to the shell, which opens it with its default handler, such as a
        ' browser for an http address.
        System.Diagnostics.Process.Start(e.LinkText)
    End Sub

    Private Sub btnIgnore_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    '开始检测更新.
    Public Sub StartToCheckUpdate()
        '如果下载不存在文件.就下载
        If Not (bgwCheckUpdate.IsBusy) Then bgwCheckUpdate.RunWorkerAsync()
    End Sub

    Private Sub bgwCheckUpdate_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ' Runs on a background thread, which is why DownloadCallBack has to marshal back to the UI
        ' thread.
        ThreadDownload()
    End Sub


    '下载文件.支持多线程下载.
    Private Sub ThreadDownload()
        If Not IsVersionNameValid() Then
            SetUpdateMsg(lang.getText("NewVersion_Download_Faild_Tip"))
            Exit Sub
        End If

        ' Only shows a tip; the download goes on whether or not that process is running.
        If CheckProcessExist("WeChat.exe") Then
            SetUpdateMsg(lang.getText("NewVersion_Weixin_Is_Runing_Tip"))
        End If

        '下载中显示的字符
        SetUpdateMsg(lang.getText("NewVersion_Start_Download_Tip"))

        log("start to download update file :" & _strUrl)
        ' The target Temp\<version>.zip under the application path is rebuilt the same way by the
        ' callback, the button handler and the unpack step, so all of them must stay in step.
        Dim download_mgr As New DownloadManager(CFIniClass.GetAppPath & "\Temp\" & _strVersion & ".zip", _strUrl, 5)
        ' Attached before run so that no progress event is missed.
        AddHandler download_mgr.OnDownload, AddressOf DownloadCallBack
        download_mgr.run()
    End Sub

    '下载完成触发事件
    Private Sub bgwCheckUpdate_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
    End Sub

    '檢測新版本文件是完整下載, 完整下載時會顯示真完成更新
    'INFO := 打開主程序更新, 删除更新文件..
    Private Sub OnDownloadComplete()
        If Not IsVersionNameValid() Then Exit Sub

        Dim tVersionPath As String = CFIniClass.GetAppPath() & "\Temp\" & _strVersion

        log("down update file complete:" & CFIniClass.GetAppPath() & "\Temp\" & _strVersion & ".zip")

        '显示下载成功
        SetUpdateMsg(lang.getText("NewVersion_Download_Success_Tip"))

        '开始解压,
        SetUpdateMsg(lang.getText("NewVersion_Start_Decompresser_Tip"))

        '注释zip快压缩工具.直接使用7z.exe
        log("strat to decompress update file .")
        Dim decompress_status As Integer
        ' Taken before the first attempt so that the failure log can show both this time and the
        ' time of the failure.
        Dim first_decompress_time As String = AndroidTool.getTimeStamp
        _log.AppendLog("newversion", cLog.LogType.debug, "下载版本：" & _strVersion & " 总长度：" & GetUpdateFileLength() &
                       " 下载文件长度：" & FileSystem.getFileLength(CFIniClass.GetAppPath() & "\Temp\" & _strVersion & ".zip") & " 下载文件路径：" &
                       CFIniClass.GetAppPath() & "\Temp\" & _strVersion & ".zip" &
                       " 下载文件MD5：" & FileSystem.GetMD5HashFromFile(CFIniClass.GetAppPath() & "\Temp\" & _strVersion & ".zip") &
                       " 升级包MD5：" & _strZipMD5 &
                       " 解压后文件长度：" & getLengthOfDirec(CFIniClass.GetAppPath() & "\Temp\" & _strVersion) &
                       " 解压后文件路径：" & CFIniClass.GetAppPath() & "\Temp\" & _strVersion)
        ' decompress_status starts at 0, so the body runs at least once. A ZipOpen result of 7 is
        ' what this code logs as success and ends the loop. Any other value waits two seconds,
        ' logs sizes and hashes, and leaves the method, so the loop never repeats.
        While decompress_status <> 7
            decompress_status = FileSystem.ZipOpen(CFIniClass.GetAppPath() & "\Temp\" & _strVersion & ".zip", tVersionPath, "")
            If decompress_status = 7 Then
                log("decompress file success " & decompress_status)
            Else
                Threading.Thread.Sleep(2000)
                log("decompress file faild " & decompress_status)
                Dim decompress_error_time As String = AndroidTool.getTimeStamp
                _log.AppendLog("newversion", " 下载版本：" & _strVersion & " 总长度：" & GetUpdateFileLength() &
                               "下载文件长度：" & FileSystem.getFileLength(CFIniClass.GetAppPath() & "\Temp\" & _strVersion & ".zip") & " 下载文件路径：" &
                               CFIniClass.GetAppPath() & "\Temp\" & _strVersion & ".zip" &
                               " 第1次解压时间：" & first_decompress_time &
                               " 第2次解压时间：" & decompress_error_time &
                               " 下载文件MD5：" & FileSystem.GetMD5HashFromFile(CFIniClass.GetAppPath() & "\Temp\" & _strVersion & ".zip") &
                               " 升级包MD5：" & _strZipMD5 &
                               " 解压后文件长度：" & getLengthOfDirec(CFIniClass.GetAppPath() & "\Temp\" & _strVersion) &
                               " 解压后文件路径：" & CFIniClass.GetAppPath() & "\Temp\" & _strVersion)
                Exit Sub
            End If
            Threading.Thread.Sleep(50)
        End While
        log("decompress update file complete.")

        '版本解压完成
        SetUpdateMsg(lang.getText("NewVersion_Decompresser_Finsih_Tip"))

        '启动升级文件.
        StartLiveUpdateExe(CFIniClass.GetAppPath, _strVersion, " resume", "temp\")
    End Sub

    '版本号必须是单一的文件名
    Private Function IsVersionNameValid() As Boolean
        ' Refuses Nothing, empty, or any character that is invalid in a file name, both slashes
        ' among them, so the version cannot add directories to the Temp path.
        If String.IsNullOrEmpty(_strVersion) OrElse _strVersion.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) >= 0 Then Return False
        ' Names made only of dots, such as "." or "..", trim to empty and fail because they would
        ' name Temp or its parent; "1.2.3" passes.
        Return _strVersion.Trim("."c).Length > 0
    End Function

    '下载失败触发事件
    Private Sub ShowUpdateFailed()
        ' The path starts from AppDomain.CurrentDomain.BaseDirectory, which ends in a separator,
        ' so Temp is appended directly; File.Delete raises no error when the file is already gone.
        SetUpdateMsg(lang.getText("NewVersion_Download_Faild_Tip"))
        '清除之前下载的文件
        System.IO.File.Delete(AppDomain.CurrentDomain.BaseDirectory & "Temp\" & _strVersion & ".zip")
    End Sub

    '打开升级程序,关闭自身程序.
    Private Sub StartLiveUpdateExe(ByVal softPath As String, ByVal upgradeVersion As String, ByVal upgradeFile As String, ByVal upgradeFolder As String)
        ' Writes log entries that name Update.exe and the folder copy target, then ends the
        ' application through AppExit.
        log("start to upgrade.")
        log("执行升级文件:" & softPath & "\Update.exe")
        _log.AppendLog("newversion_dialog", cLog.LogType.debug, "启动升级文件")
        _log.AppendLog("newversion_dialog", cLog.LogType.debug, "启动升级文件：" & softPath & "\Update.exe")
        _log.AppendLog("newversion_dialog", cLog.LogType.debug, "覆盖冲突文件：" & CFIniClass.GetAppPath() & "\" & _strVersion & "\*.* to " & CFIniClass.GetAppPath())
        AppExit()
    End Sub

    '下载回调函数.
    Private Sub DownloadCallBack(ByVal sender As Object, ByVal e As DownLoadEventArgs)
        ' Invoke re-enters this method on the UI thread and waits for it, so the controls below
        ' are only touched there.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Object, DownLoadEventArgs)(AddressOf DownloadCallBack), sender, e)
            Exit Sub
        End If
        ' Percent is assigned straight to the bar, so it must lie between the bar's Minimum and
        ' Maximum or the setter throws.
        Me.prgDownload.Value = e.Percent

        SetUpdateMsg(lang.getText("NewVersion_Downloading_Tip"))

        ' Only exactly 100 triggers the check; a partial or altered file fails the length or MD5
        ' test and is deleted by ShowUpdateFailed.
        If e.Percent = 100 Then
            '发现下载失败,提示重新下载
            If Not CheckUpdateFileIsFull(CFIniClass.GetAppPath() & "\Temp\" & _strVersion & ".zip", Me.GetUpdateFileLength) Then
                ShowUpdateFailed()
            Else
                '成功完成下载.
                OnDownloadComplete()
            End If
        Else
            '如果第一次获取升级文件大小
            If Me.GetUpdateFileLength() = "" Then
                ' _updateFileLength starts as Nothing, and Visual Basic treats Nothing as equal to
                ' "", so only the first partial event records the length.
                Me.SetUpdateFileLength(e.Length)

                ' On that first event Temp is created if it is missing, and a zip from an earlier
                ' attempt is removed from the target path.
                If Not System.IO.Directory.Exists(CFIniClass.GetAppPath() & "\Temp\") Then
                    Call System.IO.Directory.CreateDirectory(CFIniClass.GetAppPath() & "\Temp\")
                End If

                If File.Exists(CFIniClass.GetAppPath() & "\Temp\" & _strVersion & ".zip") Then
                    File.Delete(System.IO.Path.GetFullPath(CFIniClass.GetAppPath() & "\Temp\" & _strVersion & ".zip"))
                End If
            End If
        End If
    End Sub

    '设置按钮显示.
    Private Sub SetView(ByVal blnDownload As Boolean)
        ' True switches to the progress view and hides Cancel; False restores the download button
        ' but leaves Cancel as it was.
        If blnDownload Then
            btnDownload.Visible = False
            prgDownload.Visible = True
            btnCancel.Visible = False
        Else
            btnDownload.Visible = True
            prgDownload.Visible = False
        End If
    End Sub

    '在窗体上显示更新状态.
    Private Sub SetUpdateMsg(ByVal strMessage As String)
    End Sub

    '检查下载文件是不是完整.通过文件长度
    Private Function CheckUpdateFileIsFull(ByVal strUpdateFile As String, ByVal strServerFileLength As String) As Boolean
        ' The Integer length is compared with the length string through implicit numeric
        ' conversion, so 1048576 matches "1048576"; only then is the MD5 hash computed and
        ' compared exactly with the trimmed expected value.
        Dim localregLength As Integer = FileSystem.getFileLength(strUpdateFile)

        If localregLength = strServerFileLength Then
            log("check local file length and server file length is same.")
            Return FileSystem.GetMD5HashFromFile(strUpdateFile) = _strZipMD5
        Else
            log("check local file length and server file length is different，,local file length is " & localregLength & " server file length is " & strServerFileLength)
            Return False
        End If
    End Function

    '关闭进程
    Private Sub AppExit()
        ' Close runs OnFormClosing first, so under a forced upgrade the form stays open, yet the
        ' loop below still runs.
        Me.Close()

        For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses()
            ' Process names carry no extension and are lowercased here; a match is killed, and
            ' that can include the current process.
            If p.ProcessName.ToLower = _strAppName Then p.Kill()
        Next
    End Sub

    '检查指定进程是不是存在.
    Private Function CheckProcessExist(ByVal processName As String) As Boolean
        ' Strips a trailing .exe because Process.ProcessName has none, so "WeChat.exe" becomes
        ' "WeChat". The match after that is case-sensitive, and with no match the function returns
        ' its default, False.
        If processName IsNot Nothing AndAlso processName.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then
            processName = processName.Substring(0, processName.Length - 4)
        End If
        For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses()
            If p.ProcessName = processName Then Return True
        Next
    End Function

    '获取下载文件的长度.
    Private Function GetUpdateFileLength() As String
        Return _updateFileLength
    End Function

    '设置下载文件的长度.
    Private Sub SetUpdateFileLength(ByVal length As String)
        _updateFileLength = length
    End Sub

    Private Sub lblTitle_DoubleClick(sender As Object, e As EventArgs)
        ' Double-clicking the title closes the dialog with DialogResult.OK, the same as the
        ' free-close button.
        Me.btn_close_free_Click(sender, e)
    End Sub

    Private Sub btn_close_free_Click(sender As Object, e As EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btn_min_Click(sender As Object, e As EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub frmMsgCenter_Resize(sender As Object, e As EventArgs)
        AjustPost()
    End Sub

    Private Sub btnDownload_Resize(sender As Object, e As EventArgs)
        ' Keeps the progress bar on the download button's exact bounds, so the two swap in place
        ' when SetView toggles them.
        prgDownload.Left = 0
        prgDownload.Top = btnDownload.Top
        prgDownload.Width = btnDownload.Width
        prgDownload.Height = btnDownload.Height
    End Sub

End Class
