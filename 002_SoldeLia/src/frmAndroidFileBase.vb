' Shows the folders of one phone in a list and moves files both ways, each direction through its
' own queue and background thread. Folder listings run on a worker thread and reach the list
' through BeginInvoke. AddToUpload and AddToDownload number each transfer, enqueue it under a
' shared lock, start that direction's worker if none is alive, and show a row keyed by the number.
' Upload sends each file over AirSocket after checking the target folder for a file of the same
' name, and OnEventRaised matches the socket's FileMsg steps to the file held in mSending.
' Download fetches through the device's AirMobileData, asking through a callback when the PC file
' already exists, and a shared dictionary keeps one window per device.
Imports quameVik.Android
Imports System.IO
Imports System.Threading
Imports quameVik.Components
Imports quameVik.CoreFoundation
Imports quameVik.Device.Music

Partial Public Class frmAndroidFileBase
    Inherits frmAirBase

    Protected mDataObject As DataObject
    Protected mMessageForm As frmFileExist

    Protected mDownloadFiles As List(Of String)

    Protected mCancel As Boolean
    Protected mIsUpload As Boolean
    Protected mIsDownload As Boolean

    Protected mUploadTotalSize As Int64
    Protected mDownloadTotalSize As Int64
    Protected mTranslateSize As Int64
    Protected m_lngTranslateCurrentFileCompleteSize As Long

    ''' <summary>
    ''' Phone folder the list shows; ShowFolder sets it at once, and it is the target of picked and
    ''' dropped uploads, the start of btnUp and part of the status line.
    ''' </summary>
    Protected mCurrentSelectPath As String
    ''' <summary>
    ''' Its rows carry the AndroidFileEntry in Tag and the phone path in Name, which double-click
    ''' and download read.
    ''' </summary>
    Protected mListView As tbListView
    Protected mListViewPhoto As tbListView
    Protected mListViewPhotoLib As tbListView
    Protected mTreeNodeType As TreeNodeType
    Protected miTunesFileSharingAfc As IntPtr
    Protected mFormType As FileFormType
    ''' <summary>
    ''' Uploads queued since the upload thread last found its queue empty; Upload resets it to zero
    ''' then and reports it as the total count of FileTransferProgress.
    ''' </summary>
    Protected mintUpLoadFileCount As Integer

    ''' <summary>
    ''' The device's own MobileData, so every window of the same device lists through one object.
    ''' </summary>
    Protected mAndroid As AirMobileData
    Public mTempFolder As String
    Dim mCloseStatus As New CloseStatus()
    Dim mWorkThread As Threading.Thread
    Protected mCurrentPermission As AirFilePermission
    Protected mthdUpload As Threading.Thread
    Protected mthdDownload As Threading.Thread
    ''' <summary>
    ''' Each worker sets its ID to the file it holds and clears it before taking the next;
    ''' GetTransferTaskCount counts each one that is set as a running transfer.
    ''' </summary>
    Protected mCurrentUploadID As String
    Protected mCurrentDownloadID As String
    ''' <summary>
    ''' Guards both queues, both current IDs and the upload count; AddToDownload, Download and
    ''' GetTransferTaskCount take this lock as well as the upload side.
    ''' </summary>
    Dim mUploadLock As Object
    Dim mDownloadLock As New Object
    ''' <summary>
    ''' Last transfer number given out; numbers start at 1, are shared by uploads and downloads, and
    ''' key a transfer's row in lvwTransfer.
    ''' </summary>
    Protected mTransferOrder As Integer

    Public Overridable Function CheckCanClose() As CloseStatus
        Return Nothing
    End Function

    Public Property IsCanClose() As CloseStatus
        Get
            Return Nothing
        End Get
        Set(ByVal value As CloseStatus)
        End Set
    End Property

    ''' <summary>
    ''' Only InitializeComponent runs: mDevice, mAndroid, mUploadLock and the list and socket
    ''' handlers are set only by the device constructor, which the listing and transfer methods
    ''' need.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>The phone whose files the window shows and to which it sends.</summary>
    Protected mDevice As AirDevice
    ''' <summary>Uploads and downloads waiting, in order; their rows in the transfer list.</summary>
    Private mUploadQueue As New Queue(Of DataTransferEventArgs)
    Private mDownloadQueue As New Queue(Of DataTransferEventArgs)
    ''' <summary>The answer given with "do not ask again" for the files still to send.</summary>
    Private mKeepAnswer As AskResult
    ''' <summary>The file being sent through the link, and its row.</summary>
    Private mSending As KeyValuePair(Of AirFileArgs, DataTransferEventArgs)
    ''' <summary>
    ''' One window per device, keyed by DeviceID; ShowFiles replaces an entry whose window is
    ''' disposed.
    ''' </summary>
    Private Shared mForms As New Dictionary(Of String, frmAndroidFileBase)

    ''' <summary>Progress of a transfer with a device: the device, percent, speed text, count, index, finished, failed.</summary>
    Public Shared Event FileTransferProgress(dev As AirDevice, intProgress As Integer, strSpeed As String, intTotalCount As Integer, intCurrentIndex As Integer, blnEnded As Boolean, blnFailed As Boolean)

    Public Sub New(application As quameVik.Components.IApplication, device As AirDevice)
        MyBase.New(application)
        mDevice = device
        ' The device keeps its MobileData, so it is created only the first time and later windows
        ' reuse it.
        If device.MobileData Is Nothing Then device.MobileData = New AirMobileData(device)
        mAndroid = device.MobileData
        ' Starts in the phone's download folder, the one SendFiles also targets.
        mCurrentSelectPath = AirSocket.PhoneDownloadFolder
        mUploadLock = New Object()
        InitializeComponent()
        Me.Text = device.Name
        ' FileMsg steps from the socket instance reach every window; OnEventRaised keeps only this
        ' window's file, and OnFormClosed removes the handler.
        AddHandler AirSocket.Instance.FileMsg, AddressOf OnEventRaised
        AddHandler mListView.DoubleClick, AddressOf lvwFiles_DoubleClick
        AddHandler mListView.DragEnter, AddressOf lvwFiles_DragEnter
        AddHandler mListView.DragDrop, AddressOf lvwFiles_DragDrop
    End Sub

    ''' <summary>The file window of the device, made when first asked for, shown and brought to the front. Owned by the
    ''' session's main window, it goes with it at sign-out, and opens over its right side, beside the device list.</summary>
    Public Shared Function ShowFiles(app As quameVik.Components.IApplication, dev As AirDevice) As frmAndroidFileBase
        Dim frm As frmAndroidFileBase = Nothing
        ' TryGetValue leaves frm Nothing on a miss, and OrElse keeps IsDisposed from being read
        ' then; a window closed and disposed is rebuilt.
        If Not mForms.TryGetValue(dev.DeviceID, frm) OrElse frm.IsDisposed Then
            frm = New frmAndroidFileBase(app, dev) With {.Owner = frmMsgBase.SessionWindow()}
            If frm.Owner IsNot Nothing Then
                frm.StartPosition = FormStartPosition.Manual
                ' Example: owner Right 1400 and window width 600 give Left 780, 20 pixels in from
                ' the owner's right edge, with the top 100 below the owner's.
                frm.Location = New Point(frm.Owner.Right - frm.Width - 20, frm.Owner.Top + 100)
            End If
            mForms(dev.DeviceID) = frm
        End If
        frm.Show()
        frm.Activate()
        Return frm
    End Function

    ''' <summary>Sends the files and folders to the phone's download folder through its file window.</summary>
    Public Shared Sub SendFiles(app As quameVik.Components.IApplication, dev As AirDevice, strFiles() As String)
        Dim frm As frmAndroidFileBase = ShowFiles(app, dev)
        ' Each target is the download folder plus "/" and the last part of the PC path; trailing
        ' slashes are trimmed first, since GetFileName of "C:\Pics\" is empty but of "C:\Pics" is
        ' "Pics".
        frm.AddToUpload(strFiles.Select(Function(f) New DataTransferEventArgs(AirSocket.PhoneDownloadFolder & "/" & Path.GetFileName(f.TrimEnd("\"c, "/"c)), f) With {.IsUpload = True}).ToList())
    End Sub

    ''' <summary>
    ''' Returns an empty list when the result's Value is Nothing or not a list of entries, so
    ''' callers iterate without checks and read success from result.
    ''' </summary>
    Protected Function GetFiles(ByVal strPath As String, ByRef result As quameVik.Android.ExecuteResult, Optional ByVal bRefresh As Boolean = False) As List(Of AndroidFileEntry)
        result = mAndroid.GetFiles(strPath, bRefresh)
        Return If(TryCast(result.Value, List(Of AndroidFileEntry)), New List(Of AndroidFileEntry))
    End Function

    ''' <summary>Lists the folder of the phone in the file list, away from the window's thread.</summary>
    Protected Sub ShowFolder(strPath As String)
        ' Folder and label change at once, before the listing returns, so uploads and btnUp
        ' already use the new folder.
        mCurrentSelectPath = strPath
        lblPath.Text = strPath
        StartThread(Sub(o)
                        Dim result As ExecuteResult = Nothing
                        Dim files As List(Of AndroidFileEntry) = GetFiles(strPath, result, True)
                        ' Rows are built on the worker; each row's Name is the entry's Path, and
                        ' folders take the bracketed form.
                        Dim rows As List(Of ListViewItem) = files.Select(Function(f) CType(CreateListviewItem(f.Path, f, False, bIsFolder:=f.IsDirectory), ListViewItem)).ToList()
                        ' Controls are touched only on the window's thread: the list is emptied
                        ' and refilled there in the same posted call.
                        Me.BeginInvoke(New MethodInvoker(Sub()
                                                             ' The ListView's own items (what it shows), not the item events of tbListView.
                                                             CType(mListView, ListView).Items.Clear()
                                                             AddItemToListView(mListView, rows)
                                                             ' On failure the label shows the path with the
                                                             ' localized not-reached note in parentheses.
                                                             UpdateMainLableText(If(result.Result, strPath, strPath & " (" & GetMultiLanguage("file_list_failed", "not reached") & ")"))
                                                         End Sub))
                    End Sub, Nothing)
    End Sub

    Protected Sub DisableCache(ByVal strPath As String)

    End Sub

    Protected Function GetSDPath() As String
        Return Nothing
    End Function

    Protected ReadOnly Property UdiskPath() As String
        Get
            Return Nothing
        End Get
    End Property

    Protected ReadOnly Property SDCardPath() As String
        Get
            Return Nothing
        End Get
    End Property

    Protected ReadOnly Property ExtSDCardPath() As String
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' CreateDirectory does nothing when the folder exists; every item gets the existing-file
    ''' callback, so Download checks each one for a clash, and then all are queued.
    ''' </summary>
    Protected Overridable Sub DownLoadToPC(ByVal strPCFolder As String, ByVal listFItems As List(Of DataTransferEventArgs), Optional ByVal blnShowInfo As Boolean = True, Optional ByVal blnShowErrorMsg As Boolean = True, Optional ByVal blnShowOverwrite As Boolean = True)
        Directory.CreateDirectory(strPCFolder)
        For Each args As DataTransferEventArgs In listFItems
            args.OnFileExsited = AddressOf OnDownloadFileExsisted
        Next
        AddToDownload(listFItems)
    End Sub

    ''' <summary>Asks what to do with a file already on the PC and records the answer in the args.</summary>
    Protected Sub OnDownloadFileExsisted(ByVal sender As Object, ByVal e As DataTransferEventArgs)
        Dim args As New AirDataTransferEventArgs(e.FileOnPhone, e.FileOnPC)
        ' Invoke, not BeginInvoke: the download thread waits until the modal dialog is answered,
        ' so FileOperation is set before Download reads it.
        Me.Invoke(New MethodInvoker(Sub() e.FileOperation = ShowFileExistDialog(args)))
        ' Copied after Invoke returns from the temporary args, where ShowFileExistDialog stored
        ' the dialog's do-not-ask tick.
        e.KeepFileOperationSetting = args.KeepFileOperationSetting
    End Sub

    Private Function ShowFileExistDialog(ByVal args As AirDataTransferEventArgs) As DialogResult
        Using frm As New frmFileExist(mApplication, True)
            frm.Path = args.FileOnPC
            frm.UnPrompt = False
            frm.ShowDialog(Me)
            args.KeepFileOperationSetting = frm.UnPrompt
            ' A dialog closed without a choice (None) counts as Cancel, which Download treats as
            ' cancelling that one file.
            args.FileOperation = If(frm.Operate = DialogResult.None, DialogResult.Cancel, frm.Operate)
            Return args.FileOperation
        End Using
    End Function

    Protected Sub DownLoadToPCThread(ByVal objPara As Object)

    End Sub

    Public Sub DownLoadToPCThreadEx(ByVal objPara As Object)

    End Sub

    Protected Overridable Sub DownLoadToPC(ByVal strPCFolder As String, ByRef listFilesOnPhone As List(Of String), ByVal strSaveAs As String, ByVal blnShowInfo As Boolean, ByVal blnShowErrorMsg As Boolean, ByVal listFileText As List(Of String), ByVal blnShowCoverForm As Boolean, ByVal successAction As quameVik.Android.ThreadPoolRunDelegate, ByVal successActionData As Object, ByVal failedAction As quameVik.Android.ThreadPoolRunDelegate)

    End Sub

    Protected Function GetDirectorySizeOniPhone(ByVal strPath As String, ByRef lngMaxFileSize As Long) As Long
        Return 0L
    End Function

    ''' <summary>Shows the transfer in its row of the transfer list, adding the row the first time: one row a transfer order, so a
    ''' record made anew for the same order (a download kept beside an existing file) takes over its row.</summary>
    Protected Overridable Sub DataTransferProgress(ByVal e As DataTransferEventArgs)
        ' A call arriving after the window is disposed is dropped.
        If Me.IsDisposed Then Return
        ' Workers call from their own threads; the call is posted to the window's thread and runs
        ' there in the order posted.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(Sub() DataTransferProgress(e)))
            Return
        End If
        ' Each row's Tag is the args last shown in it, set below, so the cast holds for rows made
        ' here.
        Dim row As ListViewItem = lvwTransfer.Items.Cast(Of ListViewItem).FirstOrDefault(Function(r) CType(r.Tag, DataTransferEventArgs).Order = e.Order)
        If row Is Nothing Then
            row = lvwTransfer.Items.Add(Path.GetFileName(If(e.IsUpload, e.FileOnPC, e.FileOnPhone)))
            ' Columns are name, direction, percent and status; the two blank sub-items are filled
            ' just below.
            row.SubItems.AddRange({If(e.IsUpload, "PC → " & mDevice.Name, mDevice.Name & " → PC"), "", ""})
            row.EnsureVisible()
        End If
        row.Tag = e
        row.SubItems(2).Text = e.Progress & "%"
        ' Status picks in order: cancelled; while not ended, both sizes with a slash once any
        ' bytes have moved, else waiting; once ended, done on success, else the error message.
        row.SubItems(3).Text = If(e.Cancel, GetMultiLanguage("file_cancelled", "cancelled"), If(Not e.HasEnded, If(e.TransSize > 0, Utility.FormatFileSize(e.TransSize) & " / " & Utility.FormatFileSize(e.FileSize), GetMultiLanguage("file_waiting", "waiting")), If(e.Success, GetMultiLanguage("file_done", "done"), e.ErrorMsg)))
        ' Each update refreshes the transfer count in the status line.
        OnTransferNumberChange()
    End Sub

    Protected Overridable Sub ShowProgress(ByVal strFile As String, ByVal longFinish As Long, ByVal longTotal As Long, ByVal action As ProgressAction)

    End Sub

    Protected Overridable Sub SetUploadStatus(ByVal blnEnable As Boolean)

    End Sub

    Protected Overridable Sub UpdateTranslateStatus(ByVal blnEnable As Boolean)

    End Sub

    Protected Overridable Function GetAfcHandle() As IntPtr
        Return IntPtr.Zero
    End Function

    Protected Overridable Sub ShowErrorMsg(ByVal strErrTitle As String, ByRef listFile As List(Of String), Optional ByVal strDiskFull As String = "")

    End Sub

    ''' <summary>
    ''' Touches a label, so it must run on the window's thread; ShowFolder and btnSendText post
    ''' their calls through BeginInvoke.
    ''' </summary>
    Protected Overridable Sub UpdateMainLableText(ByVal strText As String)
        lblStatus.Text = strText
    End Sub

    ''' <summary>Asks for files of the PC and sends them into the folder shown.</summary>
    Protected Overridable Sub UploadToPhone()
        Using dlg As New OpenFileDialog With {.Multiselect = True}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            ' The shown folder loses any trailing slash before "/" and the name are added:
            ' "/sdcard/" gives "/sdcard/a.txt", and the root "/" gives "/a.txt".
            AddToUpload(dlg.FileNames.Select(Function(f) New DataTransferEventArgs(mCurrentSelectPath.TrimEnd("/"c) & "/" & Path.GetFileName(f), f) With {.IsUpload = True}).ToList())
        End Using
    End Sub

    ''' <summary>
    ''' Asks, on the window's thread, what to do with a file that is already on the phone: replace
    ''' (when blnCanShowOverwirte), keep both, skip it (do not copy: skip every such file), or cancel.
    ''' </summary>
    Protected Function AskIfReplaceFile(ByVal fileName As String, ByVal blnCanShowOverwirte As Boolean) As AskResult
        Dim result As DialogResult = DialogResult.Cancel
        Dim blnUnPrompt As Boolean = False
        ' Invoke blocks the calling upload thread until the dialog closes; result and blnUnPrompt
        ' are filled inside the lambda and read after it.
        Me.Invoke(New MethodInvoker(Sub()
                                        Using frm As New frmFileExist(mApplication, blnCanShowOverwirte)
                                            frm.Path = fileName
                                            frm.UnPrompt = False
                                            frm.ShowDialog(Me)
                                            result = frm.Operate
                                            blnUnPrompt = frm.UnPrompt
                                        End Using
                                    End Sub))
        ' bInUnpromt carries the dialog's do-not-ask tick; Upload keeps an answer that has it for
        ' every later clash of the run.
        Dim ask As New AskResult With {.bOk = True, .bInUnpromt = blnUnPrompt}
        Select Case result
            Case DialogResult.OK
                ask.operation = FileOperate.CopyAndReplace
            Case DialogResult.Retry
                ask.operation = FileOperate.CopyNew
            ' Ignore sets bInUnpromt whatever the tick, so every later clash in this run is
            ' skipped without asking; No skips only this file unless the tick was set.
            Case DialogResult.Ignore
                ask.operation = FileOperate.Skip
                ask.bInUnpromt = True
            Case DialogResult.No
                ask.operation = FileOperate.Skip
            ' Cancel, None and any other result give bOk False and the Cancel operation.
            Case Else
                ask.operation = FileOperate.Cancel
                ask.bOk = False
        End Select
        Return ask
    End Function

    Protected Overridable Sub UploadToPhoneThreadRun(ByVal param As Object)

    End Sub

    Private Sub OnFileTransferred(ByVal args As AirDataTransferEventArgs)

        If args.Cancel OrElse Not String.IsNullOrEmpty(args.ErrorMsg) Then
            Return
        End If

    End Sub

    Private Sub OnFileTransferring(ByVal args As AirDataTransferEventArgs)

    End Sub

    Protected Sub LoadThumbnailThread(ByVal lvw As tbListView)

    End Sub

    Protected Sub LoadThumbnailThread(ByVal lvw As tbListView, ByVal lstItems As List(Of ListViewItem))

    End Sub

    Private Function GetListViewItems(ByVal lvw As tbListView) As tbListViewItemCollection
        Return Nothing
    End Function

    Protected Sub MaintainMediaCache(ByVal strOldName As String, ByVal strNewName As String)

    End Sub

    Protected Overridable Sub OnPhotoUploadSuccess(ByVal sender As Object, ByVal e As AirDataTransferEventArgs)

    End Sub

    Protected Overridable Sub OnNeedRefreshSuccess()

    End Sub

    Protected Overridable Sub OnUploadSuccess(ByVal args As DataTransferEventArgs)

    End Sub

    Protected Function AddItemToGroupByDate(ByVal lvw As ListView, ByVal item As ListViewItem, ByVal info As AndroidFileEntry) As Boolean
        Return True
    End Function

    Protected Function AddItemToGroupByOwner(ByVal lvw As ListView, ByVal item As ListViewItem, ByVal info As AndroidFileEntry) As Boolean
        Return True
    End Function

    Private Function FilterItems(ByVal items As List(Of ListViewItem), ByVal strKey As String) As List(Of ListViewItem)
        Return Nothing
    End Function

    Protected Function CaculateSize(ByVal strFolder As String, ByRef lngMaxFileSize As Long) As Long
        Return 0L
    End Function

    Protected Function GetUploadKeyAndValue(ByRef listFiles As List(Of String), ByVal strVersion As String, ByVal strCurrentUploadPath As String) As Dictionary(Of String, String)
        Return Nothing
    End Function

    Protected Function GetUploadKeyAndValueByVideo(ByRef listFiles As List(Of String), ByVal strVersion As String, ByVal strCurrentUploadPath As String, ByVal hAFC As IntPtr) As Dictionary(Of String, String)
        Return Nothing
    End Function

    Private Sub AddUploadKeyAndValue(ByRef dict As Dictionary(Of String, String), ByVal strKey As String, ByVal strValue As String, ByVal index As Int32, ByVal hAFC As IntPtr)

    End Sub

    Protected Function GetiPhoneDirectory(ByVal strPath As String) As String
        Return Nothing
    End Function

    Protected Function FormatFileSharingPath(ByVal strPath As String) As String
        Return Nothing
    End Function

    Protected Function CreateListviewItem(ByVal strText As String, ByVal imageKey As String, ByVal subItems As String(), ByVal strName As String) As AndroidListViewItem
        Return Nothing
    End Function

    ''' <summary>
    ''' Columns are the name (the full phone path with blnShowPath), the size (blank for folders)
    ''' and the date as yyyy-MM-dd HH:mm; Name holds the phone path, the key that AddItemToListView
    ''' and btnDownload use.
    ''' </summary>
    Protected Function CreateListviewItem(ByVal strPathOnPhone As String, ByVal infoFile As AndroidFileEntry, ByVal isLarge As Boolean, Optional ByVal blnShowPath As Boolean = False, Optional ByVal blnFavorite As Boolean = False, Optional ByVal strSrcPathOnPhone As String = "", Optional ByVal bIsFolder As Boolean = False, Optional ByVal blnShowName As Boolean = True) As AndroidListViewItem
        Dim item As New AndroidListViewItem With {.Text = If(blnShowPath, strPathOnPhone, infoFile.Name), .Tag = infoFile, .Name = strPathOnPhone}
        item.SubItems.Add(If(bIsFolder, "", Utility.FormatFileSize(infoFile.Size)))
        item.SubItems.Add(infoFile.Date.ToString("yyyy-MM-dd HH:mm"))
        ' Folders are bracketed after the text is chosen, e.g. "[DCIM]".
        If bIsFolder Then item.Text = "[" & item.Text & "]"
        Return item
    End Function

    Protected Function CreatePhotoGalleryListViewItem(ByVal strPathOnPhone As String, ByVal infoFile As AndroidPhotoLibrary, ByVal isLarge As Boolean) As AndroidPhotoGalleryListViewItem
        Return Nothing
    End Function

    Private Function GetDisplayName(ByVal strPath As String) As String
        Return Nothing
    End Function

    Private Function GetImageKey(ByVal strPath As String) As String
        Return Nothing
    End Function

    Protected Function GetExtension(ByVal strPath As String, ByVal isLarge As Boolean, Optional ByVal isFolder As Boolean = False) As Object
        Return Nothing
    End Function

    Protected Overridable Sub CreateLockedIcon(ByVal strImageKey As String)

    End Sub

    Protected Overridable Sub AddNodesToCurrentNode(ByVal pair As KeyValuePair(Of String, String))

    End Sub

    ''' <summary>Adds the rows in one go, the list redrawn once; blnCheckExist skips a row whose key (its path) is listed.</summary>
    Protected Overridable Sub AddItemToListView(ByVal lvw As ListView, ByVal itemList As List(Of ListViewItem), Optional ByVal blnCheckExist As Boolean = False)
        ' listed starts with the keys already shown; HashSet.Add returns False for a key already
        ' present, so with blnCheckExist a key repeated inside itemList is also added once.
        Dim listed As New HashSet(Of String)(lvw.Items.Cast(Of ListViewItem).Select(Function(i) i.Name))
        lvw.BeginUpdate()
        ' With blnCheckExist False, OrElse stops before Add, so every row is added.
        lvw.Items.AddRange(itemList.Where(Function(i) Not blnCheckExist OrElse listed.Add(i.Name)).ToArray())
        lvw.EndUpdate()
    End Sub

    Protected Overridable Function GetCurrentListView() As tbListView
        Return Nothing
    End Function

    Protected Overridable Sub UpdateListViewItemCount(ByVal count As Integer)

    End Sub

    Protected Overridable Sub UpdateThumbnailOther(ByVal objListView As Object)
    End Sub

    Public Shared Sub BeforeFileDeleted(ByVal dev As AndroidDevice, ByVal filePath As String)

    End Sub

    Protected Overridable Sub FileUploadComplete(ByVal args As FileUploadArgs)

    End Sub

    Protected Overridable Function IsLargeIcon() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Returns True for any name; the other image, music and video checks below do the same.
    ''' </summary>
    Protected Overridable Function CheckIfImg(ByVal strFileName As String) As Boolean
        Return True
    End Function

    Protected Shared Function CheckIfImgShare(ByVal strFileName As String) As Boolean
        Return True
    End Function

    Protected Function CheckIfMusic(ByVal strFileName As String) As Boolean
        Return True
    End Function

    Protected Shared Function CheckIfMusicShared(ByVal strFileName As String) As Boolean
        Return True
    End Function

    Protected Overridable Function CheckIfVideo(ByVal strFileName As String) As Boolean
        Return True
    End Function

    Protected Shared Function CheckIfVideoShared(ByVal strFileName As String) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' True for any entry, as are the other CanRead overloads.
    ''' </summary>
    Protected Function CanRead(ByVal file As AndroidFileEntry) As Boolean
        Return True
    End Function

    Protected Function CanRead(ByVal item As ListViewItem) As Boolean
        Return True
    End Function

    Protected Function CanRead() As Boolean
        Return True
    End Function

    Private Function GetMaxFileSize() As Int64
        Return 0L
    End Function

    Private Sub ShowSpaceNotEnough(ByVal dev As AirDevice, ByVal lngSize As Int64)
    End Sub

    Private Function ShowUnlockDialog(ByVal dev As AirDevice) As DialogResult
        Return Nothing
    End Function

    Private Function ShowDialogForm(ByVal frm As Form) As DialogResult
        Return Nothing
    End Function

    Protected Sub ShowGoUnlock(ByVal strText As String, ByVal dev As AirDevice, ByVal blnIsFolder As Boolean)

    End Sub

    Private Sub StartThread(ByVal start As ParameterizedThreadStart, ByVal objPara As Object)
        ' Background threads, so a listing or text send still running does not keep the process
        ' alive after the last window closes.
        Dim thd As New Thread(start) With {.IsBackground = True}
        thd.Start(objPara)
    End Sub

    Private Sub ThreadRun(ByVal objPara As Object)
    End Sub

    ''' <summary>
    ''' Marks it and shows it; a cancelled row reads cancelled whatever its other fields say.
    ''' </summary>
    Protected Sub CancelTransfer(ByVal args As DataTransferEventArgs)
        args.Cancel = True
        DataTransferProgress(args)
    End Sub

    Protected Function GetTransferTaskCount() As Int32
        ' Example: two uploads and one download waiting while both threads are on a file gives 2 +
        ' 1 + 1 + 1 = 5.
        SyncLock mUploadLock
            ' The files waiting and the one each thread is on (a thread that is ending counts none).
            Return mUploadQueue.Count + mDownloadQueue.Count + If(mCurrentUploadID IsNot Nothing, 1, 0) + If(mCurrentDownloadID IsNot Nothing, 1, 0)
        End SyncLock
    End Function

    ''' <summary>
    ''' Queues one by one, each taking its own order number and row.
    ''' </summary>
    Protected Overridable Sub AddToUpload(ByVal lstArgs As List(Of DataTransferEventArgs))
        For Each args As DataTransferEventArgs In lstArgs
            AddToUpload(args)
        Next
    End Sub

    Protected Overridable Sub AddToUpload(ByVal args As DataTransferEventArgs)
        ' IsUpload is forced True, so the row shows the PC-to-phone direction and takes the file
        ' name from the PC path.
        args.IsUpload = True
        args.Order = GetNextTransferOrder()
        ' Enqueue and the thread check share the lock with Upload, which takes it to dequeue; a
        ' new thread starts only when none exists or the last one has ended.
        SyncLock mUploadLock
            mUploadQueue.Enqueue(args)
            mintUpLoadFileCount += 1
            If mthdUpload Is Nothing OrElse Not mthdUpload.IsAlive Then
                mthdUpload = New Thread(AddressOf Upload) With {.IsBackground = True}
                mthdUpload.Start()
            End If
        End SyncLock
        ' Shown once queued, so that the count of transfers holds it.
        DataTransferProgress(args)
    End Sub

    Protected Overridable Sub AddToDownload(ByVal lstArgs As List(Of DataTransferEventArgs))
        For Each args As DataTransferEventArgs In lstArgs
            AddToDownload(args)
        Next
    End Sub

    ''' <summary>
    ''' Unlike AddToUpload, IsUpload is left as given, so a download's row depends on it being
    ''' False.
    ''' </summary>
    Protected Overridable Sub AddToDownload(ByVal args As DataTransferEventArgs)
        args.Order = GetNextTransferOrder()
        SyncLock mUploadLock
            mDownloadQueue.Enqueue(args)
            If mthdDownload Is Nothing OrElse Not mthdDownload.IsAlive Then
                mthdDownload = New Thread(AddressOf Download) With {.IsBackground = True}
                mthdDownload.Start()
            End If
        End SyncLock
        DataTransferProgress(args)
    End Sub

    Protected Overridable Sub OnTransferNumberChange()
        ' Example: in /sdcard with three transfers the label reads "/sdcard   3 " followed by the
        ' localized word for transfers.
        UpdateMainLableText(mCurrentSelectPath & "   " & GetTransferTaskCount() & " " & GetMultiLanguage("file_transfers_running", "transfers"))
    End Sub

    Private Function GetNextTransferOrder() As Integer
        mTransferOrder += 1
        Return mTransferOrder
    End Function

    ''' <summary>
    ''' Sends the queued files one by one through the device's link. A file of that name already in
    ''' the target folder is asked about (unless an answer was kept): replaced, kept beside it under
    ''' a new name, skipped, or the rest cancelled.
    ''' </summary>
    Protected Sub Upload()
        ' 1-based position of the file in this run, reported as the current index when it ends.
        Dim intIndex As Integer = 0
        Do
            Dim args As DataTransferEventArgs
            SyncLock mUploadLock
                ' Cleared under the lock before the next file is taken, so a file counts as
                ' running only while this thread holds it.
                mCurrentUploadID = Nothing
                ' An empty queue ends the run; the count and any kept answer are reset, so the
                ' next batch counts from zero and asks again.
                If mUploadQueue.Count = 0 Then
                    mintUpLoadFileCount = 0
                    mKeepAnswer = Nothing
                    Exit Do
                End If
                args = mUploadQueue.Dequeue()
                mCurrentUploadID = args.FileOnPC
            End SyncLock
            intIndex += 1
            ' Splits at the last slash: "/sdcard/Download/a.txt" gives folder "/sdcard/Download"
            ' and name "a.txt".
            Dim strFolder As String = args.FileOnPhone.Substring(0, args.FileOnPhone.LastIndexOf("/"c))
            Dim strName As String = args.FileOnPhone.Substring(strFolder.Length + 1)
            Dim result As ExecuteResult = Nothing
            ' The target folder is listed before each file, with bRefresh True, to look for a file
            ' of the same name.
            Dim listOnPhone As List(Of AndroidFileEntry) = GetFiles(strFolder, result, True)
            If listOnPhone.Exists(Function(f) f.Name = strName) Then
                ' A kept answer is used without a dialog; mKeepAnswer stays Nothing until an
                ' answer carrying bInUnpromt is given.
                Dim ask As AskResult = If(mKeepAnswer, AskIfReplaceFile(args.FileOnPhone, True))
                If ask.bInUnpromt Then mKeepAnswer = ask
                Select Case ask.operation
                    Case FileOperate.CopyNew
                        ' Keep both tries "a (1).txt", "a (2).txt" and so on against the listing:
                        ' with a.txt and a (1).txt present, a.txt is sent as a (2).txt;
                        ' FileOnPhone itself is not changed.
                        Dim i As Integer = 1
                        Dim strBase As String = Path.GetFileNameWithoutExtension(strName), strExt As String = Path.GetExtension(strName)
                        Do
                            strName = String.Format("{0} ({1}){2}", strBase, i, strExt)
                            i += 1
                        Loop While listOnPhone.Exists(Function(f) f.Name = strName)
                    Case FileOperate.Skip
                        ' The skip message marks the file: the send below is bypassed and the
                        ' progress event does not report it as failed.
                        args.ErrorMsg = GetMultiLanguage("file_skipped", "skipped")
                    Case FileOperate.Cancel
                        ' Every waiting upload is marked cancelled and the queue emptied, then the
                        ' current one; the next pass finds the queue empty and ends the run.
                        SyncLock mUploadLock
                            For Each waiting As DataTransferEventArgs In mUploadQueue
                                CancelTransfer(waiting)
                            Next
                            mUploadQueue.Clear()
                        End SyncLock
                        CancelTransfer(args)
                        ' Continue Do skips HasEnded and the progress event for the cancelled
                        ' file.
                        Continue Do
                End Select
            End If
            If args.ErrorMsg Is Nothing Then
                ' The file goes to strFolder under strName, which is the new name in the keep-both
                ' case.
                Dim fileArgs As New AirFileArgs(mDevice, AirFileMsg.Transfer) With {.TargetPhonePath = strFolder, .Name = strName}
                ' Recorded before the send so OnEventRaised can match the socket's FileMsg steps
                ' to this file's row.
                mSending = New KeyValuePair(Of AirFileArgs, DataTransferEventArgs)(fileArgs, args)
                args.Success = AirSocket.Instance.SendFiles(mDevice, {args.FileOnPC}, fileArgs)
                ' Uses the link's own error text when it gave one, else a localized failed
                ' message.
                If Not args.Success Then args.ErrorMsg = If(fileArgs.ErrMsg, GetMultiLanguage("file_send_failed", "failed"))
            End If
            ' Set for sent, failed and skipped files alike, so their rows leave the size and
            ' waiting status.
            args.HasEnded = True
            DataTransferProgress(args)
            ' Failed means neither sent nor skipped, so a skip reports as ended without failure.
            RaiseEvent FileTransferProgress(mDevice, args.Progress, "", mintUpLoadFileCount, intIndex, True, Not args.Success AndAlso args.ErrorMsg <> GetMultiLanguage("file_skipped", "skipped"))
        Loop
        ' Once the queue drains, the shown folder is listed again on the window's thread so the
        ' sent files appear.
        If Not Me.IsDisposed Then Me.BeginInvoke(New MethodInvoker(Sub() ShowFolder(mCurrentSelectPath)))
    End Sub

    ''' <summary>Fetches the queued files of the phone one by one into their places on the PC; a file already there is asked
    ''' about, unless an answer was kept ("Don't ask again"), as Upload keeps it.</summary>
    Protected Sub Download()
        ' Held only for this thread's run: a new Download thread starts from None and asks again.
        Dim keptAnswer As DialogResult = DialogResult.None
        Do
            Dim args As DataTransferEventArgs
            SyncLock mUploadLock
                mCurrentDownloadID = Nothing
                ' Exit Do inside SyncLock releases the lock as the loop ends.
                If mDownloadQueue.Count = 0 Then Exit Do
                args = mDownloadQueue.Dequeue()
                mCurrentDownloadID = args.FileOnPhone
            End SyncLock
            ' Only items given an OnFileExsited callback, as DownLoadToPC gives each, are asked
            ' about; others go straight to the fetch.
            If File.Exists(args.FileOnPC) AndAlso args.OnFileExsited IsNot Nothing Then
                If keptAnswer <> DialogResult.None Then
                    args.FileOperation = keptAnswer
                Else
                    args.OnFileExsited(Me, args)
                    ' Remembered only when the dialog's tick was set.
                    If args.KeepFileOperationSetting Then keptAnswer = args.FileOperation
                End If
                Select Case args.FileOperation
                    Case DialogResult.Retry
                        ' Keep both: a new args with the path CreateNewPathOnPC gives replaces
                        ' this one, copying Order so the same row is reused.
                        args = New DataTransferEventArgs(args.FileOnPhone, FileUtility.CreateNewPathOnPC(args.FileOnPC)) With {.Order = args.Order}
                    ' No and Ignore both skip this file.
                    Case DialogResult.No, DialogResult.Ignore
                        args.ErrorMsg = GetMultiLanguage("file_skipped", "skipped")
                    ' Cancel stops only this file; the loop goes on with the next queued download.
                    Case DialogResult.Cancel
                        CancelTransfer(args)
                        Continue Do
                End Select
            End If
            If args.ErrorMsg Is Nothing Then
                Dim listDone As New List(Of String)
                ' OnDataTransfer passes each progress report of the fetch on to
                ' DataTransferProgress.
                args.Success = mAndroid.DownFromPhone(args.FileOnPhone, args.FileOnPC, AddressOf OnDataTransfer, listDone, mCancel, args)
                ' An error the call set on args is kept; otherwise a localized failed message is
                ' used.
                If Not args.Success AndAlso args.ErrorMsg Is Nothing Then args.ErrorMsg = GetMultiLanguage("file_download_failed", "failed")
            End If
            ' Set for skipped files too, so their row leaves the waiting status.
            args.HasEnded = True
            DataTransferProgress(args)
        Loop
        ' The count shown with the last one was taken before it left; it reads none now.
        If Not Me.IsDisposed Then Me.BeginInvoke(New MethodInvoker(AddressOf OnTransferNumberChange))
    End Sub

    ''' <summary>
    ''' Progress callback given to DownFromPhone; DataTransferProgress posts each report to the
    ''' window's thread.
    ''' </summary>
    Private Sub OnDataTransfer(sender As Object, e As DataTransferEventArgs)
        DataTransferProgress(e)
    End Sub

    Protected Overridable Sub CancelTask(ByVal args As DataTransferEventArgs)
        CancelTransfer(args)
    End Sub

    ''' <summary>A step of a file sent through the link (AirSocket.FileMsg): its row follows it.</summary>
    Protected Overrides Sub OnShown(e As EventArgs)
        ' The starting folder is listed once the window is first shown.
        MyBase.OnShown(e)
        ShowFolder(mCurrentSelectPath)
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        ' Detaches from the socket instance; mForms keeps the closed window until ShowFiles finds
        ' it disposed.
        RemoveHandler AirSocket.Instance.FileMsg, AddressOf OnEventRaised
        MyBase.OnFormClosed(e)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        ' Goes up while the last slash is past index 0: "/sdcard/Download" becomes "/sdcard", but
        ' "/sdcard" stays, its only slash being at index 0.
        If mCurrentSelectPath.LastIndexOf("/"c) > 0 Then ShowFolder(mCurrentSelectPath.Substring(0, mCurrentSelectPath.LastIndexOf("/"c)))
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ShowFolder(mCurrentSelectPath)
    End Sub

    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        UploadToPhone()
    End Sub

    ''' <summary>The selected files and folders of the phone go into the receive folder of this PC.</summary>
    Private Sub btnDownload_Click(sender As Object, e As EventArgs) Handles btnDownload.Click
        Dim strFolder As String = AirSetting.ReceiveFileFolder
        ' Each selected row gives its Name, the phone path, as source, and the receive folder plus
        ' the entry's name as target.
        DownLoadToPC(strFolder, mListView.SelectedItems.Cast(Of ListViewItem).Select(Function(i) New DataTransferEventArgs(i.Name, Path.Combine(strFolder, CType(i.Tag, AndroidFileEntry).Name))).ToList())
    End Sub

    Private Sub lvwFiles_DoubleClick(sender As Object, e As EventArgs)
        ' Only a folder opens; a file, or no selection, does nothing.
        Dim info As AndroidFileEntry = If(mListView.SelectedItems.Count = 0, Nothing, TryCast(mListView.SelectedItems(0).Tag, AndroidFileEntry))
        If info IsNot Nothing AndAlso info.IsDirectory Then ShowFolder(info.Path)
    End Sub

    Private Sub lvwFiles_DragEnter(sender As Object, e As DragEventArgs)
        ' Without Copy the drop is refused, so only file drops reach DragDrop.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>Files dropped on the list go into the folder shown.</summary>
    Private Sub lvwFiles_DragDrop(sender As Object, e As DragEventArgs)
        Dim strFiles() As String = TryCast(e.Data.GetData(DataFormats.FileDrop), String())
        If strFiles Is Nothing Then Return
        ' Named as SendFiles names them, with trailing separators trimmed, but sent into the
        ' folder shown.
        AddToUpload(strFiles.Select(Function(f) New DataTransferEventArgs(mCurrentSelectPath.TrimEnd("/"c) & "/" & Path.GetFileName(f.TrimEnd("\"c, "/"c)), f) With {.IsUpload = True}).ToList())
    End Sub

    Private Sub btnSendText_Click(sender As Object, e As EventArgs) Handles btnSendText.Click
        Dim strText As String = txtText.Text
        If String.IsNullOrEmpty(strText) Then Return
        ' Sent off the window's thread; the box is cleared only on success, so unsent text stays
        ' to retry.
        StartThread(Sub(o)
                        Dim blnOK As Boolean = AirSocket.Instance.SendText(mDevice, New AirFileArgs(mDevice, AirFileMsg.Text) With {.Name = strText})
                        Me.BeginInvoke(New MethodInvoker(Sub()
                                                             If blnOK Then txtText.Clear()
                                                             UpdateMainLableText(If(blnOK, GetMultiLanguage("file_text_sent", "text sent"), GetMultiLanguage("file_text_failed", "text not sent")))
                                                         End Sub))
                    End Sub, Nothing)
    End Sub

    Private Sub OnEventRaised(ByVal sender As Object, ByVal e As EventArgs)
        Dim fileArgs As AirFileArgs = TryCast(e, AirFileArgs)
        Dim args As DataTransferEventArgs = mSending.Value
        ' Only the AirFileArgs this window is sending, compared by reference, is shown; steps of
        ' any other transfer are ignored.
        If fileArgs Is Nothing OrElse fileArgs IsNot mSending.Key Then Return
        args.FileSize = fileArgs.TotalSize
        args.TransSize = fileArgs.RecieveSize
        ' Capped at Integer.MaxValue before CInt so a large speed cannot overflow.
        args.Speed = CInt(Math.Min(fileArgs.Speed, Integer.MaxValue))
        DataTransferProgress(args)
        ' The final step is left to Upload, which raises its own ended event; steps before it
        ' report the row's Order as the index, not Upload's run index.
        If Not fileArgs.IsFinal Then RaiseEvent FileTransferProgress(mDevice, args.Progress, Utility.FormatFileSize(fileArgs.Speed) & "/s", mintUpLoadFileCount, args.Order, False, False)
    End Sub

End Class

''' <summary>
''' Pairs a PC path with its path on the device and an optional tag.
''' </summary>
Public Class FileUploadArgs
    Public PathLocal As String
    Public PathOnDevice As String
    Public Tag As Object

    Public Sub New(ByVal local As String, ByVal device As String)
        Me.PathLocal = local
        Me.PathOnDevice = device
    End Sub

    Public Sub New(ByVal local As String, ByVal device As String, ByVal objTag As Object)
        Me.PathLocal = local
        Me.PathOnDevice = device
        Me.Tag = objTag
    End Sub
End Class

''' <summary>
''' The constructor sets the save name, type and device name; size, folder flag and tag keep their
''' defaults until assigned.
''' </summary>
Public Class AdbFilesDownloadArgs
    Public m_sSaveName As String
    Public m_FolderType As ListViewItemType
    Public m_sNameOnDevice As String
    Public m_FileSize As Long
    Public m_IsFolder As Boolean
    Public m_Tag As Object

    Public Sub New(sSaveName As String, fType As ListViewItemType, sNameOnDevice As String)
        m_sSaveName = sSaveName
        m_FolderType = fType
        m_sNameOnDevice = sNameOnDevice

    End Sub
End Class

''' <summary>
''' A list row carrying its photo library entry in FileInfo.
''' </summary>
Public Class AndroidPhotoGalleryListViewItem
    Inherits ListViewItem
    Public FileInfo As AndroidPhotoLibrary
End Class

''' <summary>
''' Row type made by CreateListviewItem; it adds nothing to ListViewItem.
''' </summary>
Public Class AndroidListViewItem
    Inherits ListViewItem

End Class
