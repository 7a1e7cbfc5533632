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

    ''' <summary>
    ''' Sizes are Int64 so totals above 2 GB cannot overflow, as an Int32 would past 2,147,483,647
    ''' bytes.
    ''' </summary>
    Protected mUploadTotalSize As Int64
    Protected mDownloadTotalSize As Int64
    Protected mTranslateSize As Int64
    Protected m_lngTranslateCurrentFileCompleteSize As Long

    Protected mCurrentSelectPath As String
    Protected mListView As tbListView
    Protected mListViewPhoto As tbListView
    Protected mListViewPhotoLib As tbListView
    Protected mTreeNodeType As TreeNodeType
    ''' <summary>
    ''' Native handle; IntPtr.Zero means no handle is held, which matches the GetAfcHandle base
    ''' result.
    ''' </summary>
    Protected miTunesFileSharingAfc As IntPtr
    Protected mFormType As FileFormType
    Protected mintUpLoadFileCount As Integer

    Protected mAndroid As AirMobileData
    Public mTempFolder As String
    Dim mCloseStatus As New CloseStatus()
    Dim mWorkThread As Threading.Thread
    Protected mCurrentPermission As AirFilePermission
    Protected mthdUpload As Threading.Thread
    Protected mthdDownload As Threading.Thread
    Protected mCurrentUploadID As String
    Protected mCurrentDownloadID As String
    Dim mUploadLock As Object
    Dim mDownloadLock As New Object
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

    Public Sub New()
    End Sub

    Public Sub New(application As quameVik.Components.IApplication, device As AirDevice)
    End Sub

    ''' <summary>
    ''' The outcome comes back both through the ByRef result and the returned list; bRefresh is
    ''' False when omitted.
    ''' </summary>
    Protected Function GetFiles(ByVal strPath As String, ByRef result As quameVik.Android.ExecuteResult, Optional ByVal bRefresh As Boolean = False) As List(Of AndroidFileEntry)
        Return Nothing
    End Function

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

    Protected Overridable Sub DownLoadToPC(ByVal strPCFolder As String, ByVal listFItems As List(Of DataTransferEventArgs), Optional ByVal blnShowInfo As Boolean = True, Optional ByVal blnShowErrorMsg As Boolean = True, Optional ByVal blnShowOverwrite As Boolean = True)

    End Sub

    Protected Sub OnDownloadFileExsisted(ByVal sender As Object, ByVal e As DataTransferEventArgs)

    End Sub

    Private Function ShowFileExistDialog(ByVal args As AirDataTransferEventArgs) As DialogResult
        Return Nothing
    End Function

    ''' <summary>
    ''' Takes Object so it matches ParameterizedThreadStart, the delegate StartThread accepts; any
    ''' payload travels as Object and needs a cast to its real type.
    ''' </summary>
    Protected Sub DownLoadToPCThread(ByVal objPara As Object)

    End Sub

    Public Sub DownLoadToPCThreadEx(ByVal objPara As Object)

    End Sub

    ''' <summary>
    ''' listFilesOnPhone is ByRef, so a reassignment inside replaces the caller's list variable, not
    ''' just its contents.
    ''' </summary>
    Protected Overridable Sub DownLoadToPC(ByVal strPCFolder As String, ByRef listFilesOnPhone As List(Of String), ByVal strSaveAs As String, ByVal blnShowInfo As Boolean, ByVal blnShowErrorMsg As Boolean, ByVal listFileText As List(Of String), ByVal blnShowCoverForm As Boolean, ByVal successAction As quameVik.Android.ThreadPoolRunDelegate, ByVal successActionData As Object, ByVal failedAction As quameVik.Android.ThreadPoolRunDelegate)

    End Sub

    Protected Function GetDirectorySizeOniPhone(ByVal strPath As String, ByRef lngMaxFileSize As Long) As Long
        Return 0L
    End Function

    Protected Overridable Sub DataTransferProgress(ByVal e As DataTransferEventArgs)

    End Sub

    Protected Overridable Sub ShowProgress(ByVal strFile As String, ByVal longFinish As Long, ByVal longTotal As Long, ByVal action As ProgressAction)

    End Sub

    Protected Overridable Sub SetUploadStatus(ByVal blnEnable As Boolean)

    End Sub

    Protected Overridable Sub UpdateTranslateStatus(ByVal blnEnable As Boolean)

    End Sub

    ''' <summary>
    ''' Overridable; the base returns IntPtr.Zero, so callers must treat Zero as no handle.
    ''' </summary>
    Protected Overridable Function GetAfcHandle() As IntPtr
        Return IntPtr.Zero
    End Function

    ''' <summary>
    ''' listFile is ByRef, so the callee can replace the caller's list variable.
    ''' </summary>
    Protected Overridable Sub ShowErrorMsg(ByVal strErrTitle As String, ByRef listFile As List(Of String), Optional ByVal strDiskFull As String = "")

    End Sub

    Protected Overridable Sub UpdateMainLableText(ByVal strText As String)

    End Sub

    Protected Overridable Sub UploadToPhone()

    End Sub

    Protected Function AskIfReplaceFile(ByVal fileName As String, ByVal blnCanShowOverwirte As Boolean) As AskResult
        Return Nothing
    End Function

    Protected Overridable Sub UploadToPhoneThreadRun(ByVal param As Object)

    End Sub

    Private Sub OnFileTransferred(ByVal args As AirDataTransferEventArgs)

        ' Cancelled or failed transfers return here, so nothing below runs for them.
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

    ''' <summary>
    ''' listFiles is ByRef, so the callee can replace the caller's list variable.
    ''' </summary>
    Protected Function GetUploadKeyAndValue(ByRef listFiles As List(Of String), ByVal strVersion As String, ByVal strCurrentUploadPath As String) As Dictionary(Of String, String)
        Return Nothing
    End Function

    Protected Function GetUploadKeyAndValueByVideo(ByRef listFiles As List(Of String), ByVal strVersion As String, ByVal strCurrentUploadPath As String, ByVal hAFC As IntPtr) As Dictionary(Of String, String)
        Return Nothing
    End Function

    ''' <summary>
    ''' dict is ByRef, so the callee may substitute a new dictionary for the caller's.
    ''' </summary>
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

    Protected Function CreateListviewItem(ByVal strPathOnPhone As String, ByVal infoFile As AndroidFileEntry, ByVal isLarge As Boolean, Optional ByVal blnShowPath As Boolean = False, Optional ByVal blnFavorite As Boolean = False, Optional ByVal strSrcPathOnPhone As String = "", Optional ByVal bIsFolder As Boolean = False, Optional ByVal blnShowName As Boolean = True) As AndroidListViewItem
        Return Nothing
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

    Protected Overridable Sub AddItemToListView(ByVal lvw As ListView, ByVal itemList As List(Of ListViewItem), Optional ByVal blnCheckExist As Boolean = False)

    End Sub

    Protected Overridable Function GetCurrentListView() As tbListView
        Return Nothing
    End Function

    Protected Overridable Sub UpdateListViewItemCount(ByVal count As Integer)

    End Sub

    Protected Overridable Sub UpdateThumbnailOther(ByVal objListView As Object)
    End Sub

    ''' <summary>
    ''' Shared, so it can be called with only an AndroidDevice and no open form.
    ''' </summary>
    Public Shared Sub BeforeFileDeleted(ByVal dev As AndroidDevice, ByVal filePath As String)

    End Sub

    Protected Overridable Sub FileUploadComplete(ByVal args As FileUploadArgs)

    End Sub

    ''' <summary>
    ''' The base default is large icons; overriding forms choose their own view.
    ''' </summary>
    Protected Overridable Function IsLargeIcon() As Boolean
        Return True
    End Function

    Protected Overridable Function CheckIfImg(ByVal strFileName As String) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Shared variants of the type checks, usable from Shared members such as BeforeFileDeleted
    ''' where no form instance exists.
    ''' </summary>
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

    ''' <summary>
    ''' start receives objPara as its single Object argument.
    ''' </summary>
    Private Sub StartThread(ByVal start As ParameterizedThreadStart, ByVal objPara As Object)

    End Sub

    Private Sub ThreadRun(ByVal objPara As Object)
    End Sub

    Protected Sub CancelTransfer(ByVal args As DataTransferEventArgs)

    End Sub

    Protected Function GetTransferTaskCount() As Int32
        Return 0
    End Function

    Protected Overridable Sub AddToUpload(ByVal lstArgs As List(Of DataTransferEventArgs))

    End Sub

    Protected Overridable Sub AddToUpload(ByVal args As DataTransferEventArgs)

    End Sub

    Protected Overridable Sub AddToDownload(ByVal lstArgs As List(Of DataTransferEventArgs))

    End Sub

    Protected Overridable Sub AddToDownload(ByVal args As DataTransferEventArgs)

    End Sub

    Protected Overridable Sub OnTransferNumberChange()

    End Sub

    Private Function GetNextTransferOrder() As Integer
        Return 0
    End Function

    Protected Sub Upload()

    End Sub

    Protected Sub Download()

    End Sub

    Protected Overridable Sub CancelTask(ByVal args As DataTransferEventArgs)

    End Sub

    Private Sub OnEventRaised(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

End Class

''' <summary>
''' Carries the paths of one upload, the type FileUploadComplete receives; the fields are public and
''' can be changed after construction.
''' </summary>
Public Class FileUploadArgs
    Public PathLocal As String
    Public PathOnDevice As String
    Public Tag As Object

    Public Sub New(ByVal local As String, ByVal device As String)
        Me.PathLocal = local
        Me.PathOnDevice = device
    End Sub

    ''' <summary>
    ''' Tag holds caller data; the two-argument constructor leaves it Nothing.
    ''' </summary>
    Public Sub New(ByVal local As String, ByVal device As String, ByVal objTag As Object)
        Me.PathLocal = local
        Me.PathOnDevice = device
        Me.Tag = objTag
    End Sub
End Class

Public Class AdbFilesDownloadArgs
    Public m_sSaveName As String
    Public m_FolderType As ListViewItemType
    Public m_sNameOnDevice As String
    Public m_FileSize As Long
    Public m_IsFolder As Boolean
    Public m_Tag As Object

    ''' <summary>
    ''' Only the names and type are set here; m_FileSize stays 0, m_IsFolder False and m_Tag Nothing
    ''' until assigned.
    ''' </summary>
    Public Sub New(sSaveName As String, fType As ListViewItemType, sNameOnDevice As String)
        m_sSaveName = sSaveName
        m_FolderType = fType
        m_sNameOnDevice = sNameOnDevice

    End Sub
End Class

Public Class AndroidPhotoGalleryListViewItem
    Inherits ListViewItem
    ''' <summary>
    ''' Nothing until the creator assigns it, so readers need a null check.
    ''' </summary>
    Public FileInfo As AndroidPhotoLibrary
End Class

''' <summary>
''' Adds no members; the distinct type is what CreateListviewItem returns.
''' </summary>
Public Class AndroidListViewItem
    Inherits ListViewItem

End Class
