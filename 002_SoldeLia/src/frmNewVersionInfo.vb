' Update prompt that offers a newer release. The constructor only stores the release details. The
' download button raises OnStartDownload and hands the version, checksum and patch notes to
' StartDown, which builds a temp zip path and passes it to UpdateEngine.AutoUpdate. A
' BackgroundWorker started by StartToCheckUpdate polls UpdateEngine.GetLatestVersion until it
' succeeds or closing cancels it. Closing raises OnEndDownload unless AutoUpdate_OnBeginDownload
' already did, and Config.IsSkipVersion is set by ignoring or pausing and cleared when a download
' starts.
Imports quameVik.Android
Imports quameVik.Core
Imports System.ComponentModel
Imports System.Web
Imports quameVik.CoreFoundation

Public Class frmNewVersionInfo
    Inherits SoldeLia.frmPngBase

    Public Event OnStartDownload As EventHandler
    ''' <summary>
    ''' Raised by AutoUpdate_OnBeginDownload or, if that never ran, once while the form closes, even
    ''' when no download was started.
    ''' </summary>
    Public Event OnEndDownload As EventHandler
    Private _user As AirUser
    Private _newReleaseManual As String
    Private _Url As String
    Private _Version As String
    Private _MainExeFile As String
    Private _AppName As String
    Private _IsBeta As Boolean
    Private _IsForceUpgrade As Boolean
    Private _CanIgnore As Boolean
    Private _ZipMD5 As String
    Private _IsFromCommandline As Boolean
    Private _History As String
    Private _CurrentVersionType As String
    Private _OldVersion As String
    Private _IsForX64 As Boolean
    Private _OnStartDownloadCalled As Boolean = False
    ''' <summary>
    ''' Set after AutoUpdate_OnBeginDownload raises OnEndDownload, so OnFormClosing does not raise
    ''' it a second time.
    ''' </summary>
    Private _OnEndDownloadCalled As Boolean = False

    Public Sub New(lang As LanguageInterface, ByVal strVersion As String, ByVal strUrl As String, ByVal strHistory As String, ByVal strMainExeFile As String, ByVal strAppName As String, ByVal strCurrentVersionType As String, ByVal strOldVersion As String, ByVal isUpdateForX64 As Boolean, ByVal strZipMD5 As String, ByVal isBeta As Boolean, ByVal blnIsFromCommandline As Boolean, ByVal blnIsForceUpgrade As Boolean, ByVal blnCanIgnore As Boolean, user As AirUser)
        InitializeComponent()
        Me._user = user
        Me._Url = strUrl
        Me._Version = strVersion
        ' Replace with Start 1 and the default count turns every LF into CRLF over the whole text,
        ' so multi-line notes break correctly in Windows controls.
        Me._History = Replace(strHistory, vbLf, vbCrLf, 1)
        Me._MainExeFile = strMainExeFile
        Me._AppName = strAppName
        Me._CurrentVersionType = strCurrentVersionType
        Me._IsForX64 = isUpdateForX64
        Me._ZipMD5 = strZipMD5
        Me._OldVersion = strOldVersion
        Me._IsBeta = isBeta
        Me._IsForceUpgrade = blnIsForceUpgrade
        Me._CanIgnore = blnCanIgnore
        Me._IsFromCommandline = blnIsFromCommandline
    End Sub


    ''' <summary>
    ''' 设置界面
    ''' </summary>
    Protected Overrides Sub SetInterface()
        Me.btnCancel.Text = Lang.GetText("frmNewVersionInfo_Ui_1")
        Me.btnIgnore.Text = Lang.GetText("frmNewVersionInfo_Ui_2")
        Me.lblInfo.Text = Lang.GetText("frmNewVersionInfo_Ui_3")
        Me.btnDownload.Text = Lang.GetText("frmNewVersionInfo_Ui_4")
        Me.lblUpgradeInfo.Text = Lang.GetText("frmNewVersionInfo_Ui_5")
    End Sub

    Private Sub InitSetting()
        Me.btnDownload.Visible = True
        Me.lblInfo.Text = ""
        ' Downloads stay disabled on Windows 7 when Info.IsWin7SP is False; every other system
        ' gets an enabled button.
        If Info.IsWin7 AndAlso Not Info.IsWin7SP Then
            Me.btnDownload.Enabled = False
        Else
            Me.btnDownload.Enabled = True
        End If
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' OnEndDownload is raised before the base handler runs, so listeners hear it even if the
        ' close is later cancelled; the poll is stopped only when the close goes ahead.
        If Not _OnEndDownloadCalled Then
            RaiseEvent OnEndDownload(Me, EventArgs.Empty)
        End If
        MyBase.OnFormClosing(e)
        If Not e.Cancel AndAlso bgwDownload.IsBusy Then
            bgwDownload.CancelAsync()
        End If
    End Sub
    Private Function IsAuthorizeReleaseUrl() As Boolean
        Return True
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Private Sub btnIgnore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIgnore.Click
        ' Saved at once so the skip choice outlives this form.
        Config.IsSkipVersion = True
        Config.Save()
        Me.Close()
    End Sub

    Private Sub lblUpgradeInfo_LinkClicked(ByVal sender As Object, ByVal e As LinkClickedEventArgs)
    End Sub

    Private Sub btnDowload_Click(sender As Object, e As EventArgs) Handles btnDownload.Click
        ' The flag is set before the event here, while StartDownTimer raises first; both then call
        ' StartDown with the stored release details.
        _OnStartDownloadCalled = True
        RaiseEvent OnStartDownload(Me, EventArgs.Empty)
        StartDown(Me._Version, Me._ZipMD5, Me._History)
    End Sub

    Public Sub StartToCheckUpdate()
        ' Cancellation support must be on before RunWorkerAsync, or the CancelAsync in
        ' OnFormClosing would throw InvalidOperationException; calling this again while the worker
        ' is busy also throws.
        bgwDownload.WorkerSupportsCancellation = True
        bgwDownload.RunWorkerAsync()
        lblMessage.Text = Lang.GetText("WaitingForNewVersion")
    End Sub

    Private Sub bgwDownload_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwDownload.DoWork
        ' Polls once a second and finishes when GetLatestVersion returns True or the form closes.
        While (Not bgwDownload.CancellationPending AndAlso Not SoldeLia.Common.UpdateEngine.GetLatestVersion(Me._user))
            System.Threading.Thread.Sleep(TimeSpan.FromSeconds(1))
            GC.Collect()
        End While
        ' Setting e.Cancel makes RunWorkerCompleted see Cancelled and return early.
        If bgwDownload.CancellationPending Then
            e.Cancel = True
        End If
    End Sub

    Private Sub bgwDownload_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwDownload.RunWorkerCompleted
        ' Errors from GetLatestVersion and cancellation both end here without any feedback to the
        ' user.
        If e.Error IsNot Nothing OrElse e.Cancelled Then
            Return
        End If
        ' Only command-line launches act on the result; for other launches the finished poll does
        ' nothing here.
        If Me._IsFromCommandline Then
            Config.IsSkipVersion = False
            ' When UpdateEngine.NewReleaseManual is False, the handler stops with IsSkipVersion
            ' already cleared.
            If Not SoldeLia.Common.UpdateEngine.NewReleaseManual Then
                Return
            End If
            Config.IsSkipVersion = False

            If IsAuthorizeReleaseUrl() Then
            Else
                ShowMessage(Me.Language.GetText("NotAuthorizeUpdate"), MessageIcon.Error, MessageButton.OK)

            End If
        End If
    End Sub

    Private Sub StartDownTimer()
        RaiseEvent OnStartDownload(Me, EventArgs.Empty)
        _OnStartDownloadCalled = True
        StartDown(Me._Version, Me._ZipMD5, Me._History)


        ' Unlike the button path, this path also hides the download button;
        ' AutoUpdate_OnBeginDownload shows it again.
        Me.btnDownload.Visible = False

    End Sub

    Private Sub StartDown(ByVal newVer As String, ByVal strZipMD5 As String, ByVal strHistory As String)
        Config.IsSkipVersion = False
        ' A visible progress bar means a download is already running, so a second call starts
        ' nothing; IsSkipVersion is still cleared first.
        If Me.prgDownload.Visible Then
            Return
        End If
        HandleToolTips.HideToolTipTimer()
        Config.CurrentPatchNotes = strHistory
        ' The dots are removed from the OS version, so version 3.2.1 on OSVersion 10.0 gives
        ' LiveGold_3.2.1.100.zip directly under Info.FileTempDir.
        Dim strFileName As String = String.Format("LiveGold_{0}.{1}.zip", newVer, Replace(Info.OSVersion, ".", ""))
        Dim filePath As String = Info.FileTempDir + "\" + strFileName
        UpgradeLog.Instance.Write("Start_Donwload")
        ' The engine gets the expected checksum together with the target path for the downloaded
        ' zip.
        SoldeLia.Common.UpdateEngine.AutoUpdate.OnStartDownload(newVer, strZipMD5, filePath)
    End Sub

    Private Sub AutoUpdate_OnBeginDownload(ByVal sender As Object, ByVal e As DownLoadEventArgs)
        RaiseEvent OnEndDownload(Me, EventArgs.Empty)
        _OnEndDownloadCalled = True


        ' Both outcomes show and enable the download button again; only a pause shows
        ' DownloadPaused and marks the version as skipped, without calling Config.Save.
        If e.DownLoadResult = DownloadResult.Pause Then
            Me.lblInfo.Text = Lang.GetText("DownloadPaused")

            Me.btnDownload.Visible = True
            Me.btnDownload.Enabled = True
            Config.IsSkipVersion = True
        Else
            Me.lblInfo.Text = ""


            Me.btnDownload.Visible = True
            Me.btnDownload.Enabled = True
        End If

    End Sub

    Private _downMsg As String
    Private Sub SetLblMsg(ByVal strMsg As String)
        Me._downMsg = strMsg


    End Sub

    Private Function VerifyMD5(ByVal strFilePath As String, ByVal strMD5Value As String) As Boolean
        ' An exact string comparison with GetMD5 of the file, so letter case and format must
        ' match; a mismatch shows DownloadFailed in a message box before returning False.
        If strMD5Value <> GetMD5(strFilePath) Then
            MsgBox(Me.Lang.GetText("DownloadFailed"), MsgBoxStyle.Information, Me.Lang.GetText("IDS_APP_TITLE"))


            Return False
        Else
            Return True
        End If
    End Function
    Private Function ExecuseFile(ByVal strExeFile As String) As Boolean
        Return True
    End Function
    Private Sub KillBin(ByVal strFileName As String)


        ' For each process with the given name, its lock on the main exe path is removed before
        ' the kill; a failed kill is swallowed and the loop goes on.
        For Each eachProcess As Process In Process.GetProcessesByName(strFileName)
            BinaryFileCoordinator.Instance.RemoveLock(PathHelper.GetMainExeFilePath(IO.Path.GetFileName(eachProcess.MainModule.FileName)))
            Try
                eachProcess.Kill()
            Catch ex As Exception

            End Try
        Next
        Debug.Print(strFileName & " have killed")
    End Sub

End Class
