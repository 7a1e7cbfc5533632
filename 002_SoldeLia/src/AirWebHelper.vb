' Pushes chat-page updates from the desktop side into embedded web pages by calling named
' JavaScript functions such as addFiles, updateFileProgress, setFileState, addClipboard and
' updateUSBList with string arguments. Most operations come in two overloads. One takes a
' WebBrowser, converts it to tbWebBrowser and calls InvokeScript. The other takes a
' BrowserTabUserControl and sends the same function name and arguments through both
' ExecuteScriptAsync and ExecuteScriptAsyncWhenPageLoaded. Size and speed values arrive as strings
' and are parsed with Val before Util.FormatFileTotal formats them. Most failures are caught and
' handed to LogException with the calling method's name; the clipboard and USB methods discard
' them silently.
Imports System.Web
Imports SoldeLia.Settings
Imports quameVik.Android
Imports quameVik.Components
Imports quameVik.CoreFoundation
Imports selbeLia.WinForms
Imports quameVik

Public Class AirWebHelper
    Private Shared mWebPagePath As String
    Private Shared mRemoteSupportChatWebPagePath As String
    Private Shared mFileIconBasePath As String
    Private Shared mWebPagePathContact As String
    Private Shared mWebPagePathMessage As String
    Private Shared mWebPagePathNewMessage As String
    Private Shared mWebPagePathCallLog As String
    Private Shared mUserCenterWebPagePath As String
    Private Shared mAvatorPagePath As String
    Private Shared mNotifyWebPagePath As String
    Private Shared mSystemNotifyWebPagePath As String
    Private Shared mSendEmailWebPagePath As String
    Private Shared mFeedbackPagePath As String
    Private Shared mNearbyPagePath As String
    Private Shared mFriendTransferPagePath As String
    Private Shared mHomepagePath As String
    Private Shared mReleasePath As String
    Private Shared mUSBPath As String
    Private Shared mReleaseThread As System.Threading.Thread

#Region "Web Path"

    Shared ReadOnly Property WebPagePath As String
        Get
            Return Nothing
        End Get
    End Property

    Shared ReadOnly Property RemoteSupportChatWebPagePath As String
        Get
            Return Nothing
        End Get
    End Property

    Shared ReadOnly Property FileIconBasePath As String
        Get
            Return Nothing
        End Get
    End Property

    Shared ReadOnly Property WebPagePathContact As String
        Get
            Return Nothing
        End Get
    End Property

    Shared ReadOnly Property WebPagePathMessage As String
        Get
            Return Nothing
        End Get
    End Property

    Shared ReadOnly Property WebPagePathNewMessage As String
        Get
            Return Nothing
        End Get
    End Property

    Shared ReadOnly Property WebPagePathCallLog As String
        Get
            Return Nothing
        End Get
    End Property

    Shared ReadOnly Property UserCenterWebPagePath As String
        Get
            Return Nothing
        End Get
    End Property

    Shared ReadOnly Property AvatorPagePath As String
        Get
            Return Nothing
        End Get
    End Property

    Shared ReadOnly Property NotifyWebPagePath As String
        Get
            Return Nothing
        End Get
    End Property

    Shared ReadOnly Property SystemNotifyWebPagePath As String
        Get
            Return Nothing
        End Get
    End Property

    Shared ReadOnly Property SendEmailWebPagePath As String
        Get
            Return Nothing
        End Get
    End Property

    Shared ReadOnly Property FeedbackPagePath As String
        Get
            Return Nothing
        End Get
    End Property
    Shared ReadOnly Property NearbyPagePath As String
        Get
            Return Nothing
        End Get
    End Property
    Shared ReadOnly Property FriendTransferPagePath As String
        Get
            Return Nothing
        End Get
    End Property

    Shared ReadOnly Property HomepagePath As String
        Get
            Return Nothing
        End Get
    End Property

#End Region
#Region "Resource"
    Shared ReadOnly Property ReleasePath As String
        Get
            Return Nothing
        End Get
    End Property
    Shared ReadOnly Property USBPath As String
        Get
            Return Nothing
        End Get
    End Property
    Private Shared FChatWebPageInit As Boolean = False
    Shared Sub InitChatWebPage(blnReload As Boolean)
    End Sub

    Shared Sub ReleaseResource(FilePath As String, Resource() As Byte)
    End Sub

    Shared Sub UpgradeWebPackage()
    End Sub

    Private Shared Sub Releasefile()
    End Sub

    Private Shared Sub CopyDirectoryContent(source As String, target As String)
    End Sub

#End Region
#Region "Chat web page"

    ''' <summary>
    ''' Prefers the device's Nick and falls back to Model when Nick is Nothing, empty or only
    ''' whitespace. For example, a Nick of "  " yields the Model. A Nothing device throws here,
    ''' because dev.Nick is read before any check.
    ''' </summary>
    Private Shared Function GetDeviceName(dev As AirDevice) As String
        If String.IsNullOrWhiteSpace(dev.Nick) = True Then
            Return dev.Model
        Else
            Return dev.Nick
        End If
    End Function

    Shared Sub InitEnv(webBrowser As WebBrowser, strJson As String)
    End Sub
    Shared Sub InitEnv(webBrowser As BrowserTabUserControl, strJson As String)
    End Sub


    ''' <summary>
    ''' Assigning the WebBrowser to a tbWebBrowser variable is a runtime conversion. A control of
    ''' another type, or Nothing, makes the call fail inside the Try, and the exception goes to
    ''' LogException.
    ''' </summary>
    Shared Sub AddFile(webBrowser As WebBrowser, strJson As String, dev As AirDevice)
        Try
            Dim devName = GetDeviceName(dev)
            Dim wbt As tbWebBrowser = webBrowser
            wbt.InvokeScript("addFiles", strJson)

        Catch ex As Exception
            LogException(ex.Message, "AddFile")
        End Try
    End Sub

    Shared Sub AddFile(webBrowser As BrowserTabUserControl, strJson As String, dev As AirDevice)

        ' Any BrowserTabUserControl overload that starts with this guard drops the update when the
        ' control is Nothing, disposing, disposed or not yet initialized. Such calls are lost, not
        ' queued, so the page only shows updates sent after initialization.
        If webBrowser Is Nothing OrElse webBrowser.IsDisposed OrElse webBrowser.Disposing OrElse webBrowser.IsBrowserInitialized = False Then
            Exit Sub
        End If
        ' This call sits outside the Try, so a Nothing dev throws to the caller instead of being
        ' logged.
        Dim devName = GetDeviceName(dev)

        Try
            Dim wbt = webBrowser
            ' The same call is sent twice, once directly and once through the page-loaded path.
            ' When editing either line, keep the function name and argument list identical in
            ' both.
            webBrowser.ExecuteScriptAsync("addFiles", strJson)
            webBrowser.ExecuteScriptAsyncWhenPageLoaded("addFiles", strJson)

        Catch ex As Exception
            LogException(ex.Message, "AddFile")
        End Try
    End Sub

    ''' <summary>
    ''' strSize is parsed with Val, which reads the leading number and ignores trailing text: "2048"
    ''' gives 2048, "12.5 MB" gives 12.5, and an empty string gives 0. The page receives the
    ''' formatted size as its third argument, after the ID and the progress string.
    ''' </summary>
    Shared Sub UpdateFileProgress(webBrowser As WebBrowser, strID As String, strProcesss As String, strSize As String, dev As AirDevice)
        Try
            Dim devName = GetDeviceName(dev)
            Dim wbt As tbWebBrowser = webBrowser
            wbt.InvokeScript("updateFileProgress", strID, strProcesss, Util.FormatFileTotal(Val(strSize)))

        Catch ex As Exception
            LogException(ex.Message, "UpdateFileProgress")
        End Try
    End Sub

    Shared Sub UpdateFileProgress(webBrowser As BrowserTabUserControl, strID As String, strProcesss As String, strSize As String, dev As AirDevice)
        If webBrowser Is Nothing OrElse webBrowser.IsDisposed OrElse webBrowser.Disposing OrElse webBrowser.IsBrowserInitialized = False Then
            Exit Sub
        End If

        Try
            Dim wbt = webBrowser
            ' Val and FormatFileTotal run once per call, so the formatted size is computed twice
            ' here and both sends get the same value.
            webBrowser.ExecuteScriptAsync("updateFileProgress", strID, strProcesss, Util.FormatFileTotal(Val(strSize)))
            webBrowser.ExecuteScriptAsyncWhenPageLoaded("updateFileProgress", strID, strProcesss, Util.FormatFileTotal(Val(strSize)))

        Catch ex As Exception
            LogException(ex.Message, "UpdateFileProgress")
        End Try
    End Sub

    ''' <summary>
    ''' Forwards a JSON string unchanged to the page's addCommonTimeTip function, behind the same
    ''' null, disposed and initialization guard as the other tab overloads.
    ''' </summary>
    Shared Sub AddCommonTimeTip(webBrowser As BrowserTabUserControl, strJson As String, dev As AirDevice)
        If webBrowser Is Nothing OrElse webBrowser.IsDisposed OrElse webBrowser.Disposing OrElse webBrowser.IsBrowserInitialized = False Then
            Exit Sub
        End If

        Try
            Dim wbt = webBrowser
            webBrowser.ExecuteScriptAsync("addCommonTimeTip", strJson)
            webBrowser.ExecuteScriptAsyncWhenPageLoaded("addCommonTimeTip", strJson)

        Catch ex As Exception
            LogException(ex.Message, "AddCommonTimeTip")
        End Try
    End Sub

    ''' <summary>
    ''' Passes strJson unchanged to showLoadMoreFile. The dev argument is accepted for a uniform
    ''' signature and is not read.
    ''' </summary>
    Shared Sub ShowLoadMoreFile(webBrowser As BrowserTabUserControl, strJson As String, dev As AirDevice)
        If webBrowser Is Nothing OrElse webBrowser.IsDisposed OrElse webBrowser.Disposing OrElse webBrowser.IsBrowserInitialized = False Then
            Exit Sub
        End If

        Try
            Dim wbt = webBrowser
            webBrowser.ExecuteScriptAsync("showLoadMoreFile", strJson)
            webBrowser.ExecuteScriptAsyncWhenPageLoaded("showLoadMoreFile", strJson)

        Catch ex As Exception
            LogException(ex.Message, "ShowLoadMoreFile")
        End Try
    End Sub


    Shared Sub UpdateThumbnail(webBrowser As WebBrowser, strID As String, strThumbnailPath As String, dev As AirDevice)
        Try
            Dim devName = GetDeviceName(dev)
            Dim wbt As tbWebBrowser = webBrowser
            wbt.InvokeScript("updateFilethumbnail", strID, "file:///" & Util.UrlEncode(strThumbnailPath), strThumbnailPath)

        Catch ex As Exception
            LogException(ex.Message, "UpdateThumbnail")
        End Try
    End Sub

    ''' <summary>
    ''' The speed string goes through Val and FormatFileTotal, then gets "/s" appended. A speed of
    ''' "1024" is sent as FormatFileTotal(1024) followed by "/s".
    ''' </summary>
    Shared Sub UpdateFileSpeed(webBrowser As WebBrowser, strID As String, strSpeed As String, dev As AirDevice)
        Try
            Dim wbt As tbWebBrowser = webBrowser
            wbt.InvokeScript("updateFileSpeed", strID, Util.FormatFileTotal(Val(strSpeed)) & "/s")

        Catch ex As Exception
            LogException(ex.Message, "UpdateFileSpeed")
        End Try
    End Sub

    ''' <summary>
    ''' Same conversion as the WebBrowser overload. It adds the initialization guard, and the
    ''' formatted speed is rebuilt for each of the two script calls.
    ''' </summary>
    Shared Sub UpdateFileSpeed(webBrowser As BrowserTabUserControl, strID As String, strSpeed As String, dev As AirDevice)
        If webBrowser Is Nothing OrElse webBrowser.IsDisposed OrElse webBrowser.Disposing OrElse webBrowser.IsBrowserInitialized = False Then
            Exit Sub
        End If

        Try
            Dim wbt = webBrowser
            webBrowser.ExecuteScriptAsync("updateFileSpeed", strID, Util.FormatFileTotal(Val(strSpeed)) & "/s")
            webBrowser.ExecuteScriptAsyncWhenPageLoaded("updateFileSpeed", strID, Util.FormatFileTotal(Val(strSpeed)) & "/s")

        Catch ex As Exception
            LogException(ex.Message, "UpdateFileSpeed")
        End Try

    End Sub

    ''' <summary>
    ''' Parses strAction with SoldeLiaNativeFunc.Convert2Action inside the Try, so a parse failure
    ''' is passed to LogException instead of reaching the caller.
    ''' </summary>
    Shared Sub FileOperation(webBrowser As WebBrowser, strID As String, strAction As String, dev As AirDevice)
        Try
            Dim wbt As tbWebBrowser = webBrowser
            Dim actionState = SoldeLiaNativeFunc.Convert2Action(strAction)
        Catch ex As Exception
            LogException(ex.Message, "FileOperation")
        End Try
    End Sub

    ''' <summary>
    ''' This overload has no guard, so a Nothing or disposed control is reached only through the Try
    ''' and its LogException path.
    ''' </summary>
    Shared Sub FileOperation(webBrowser As BrowserTabUserControl, strID As String, strAction As String, dev As AirDevice)
        Try
            Dim wbt = webBrowser
            Dim actionState = SoldeLiaNativeFunc.Convert2Action(strAction)

        Catch ex As Exception
            LogException(ex.Message, "FileOperation")
        End Try

    End Sub

    ''' <summary>
    ''' Takes a JsonArray of IDs and converts the action string the same way as the single-file
    ''' FileOperation. Exceptions go to LogException.
    ''' </summary>
    Shared Sub BatchFileOperation(webBrowser As WebBrowser, ids As JsonArray, strAction As String, dev As AirDevice)
        Try
            Dim wbt As tbWebBrowser = webBrowser
            Dim actionState = SoldeLiaNativeFunc.Convert2Action(strAction)

        Catch ex As Exception
            LogException(ex.Message, "BatchFileOperation")
        End Try
    End Sub

    Shared Sub BatchFileOperation(webBrowser As BrowserTabUserControl, ids As JsonArray, strAction As String, dev As AirDevice)
        Try
            Dim wbt = webBrowser
            Dim actionState = SoldeLiaNativeFunc.Convert2Action(strAction)

        Catch ex As Exception
            LogException(ex.Message, "BatchFileOperation")
        End Try

    End Sub

    ''' <summary>
    ''' strState goes through Convert2FileState before being sent, so the page receives the
    ''' converted value, not the caller's raw string.
    ''' </summary>
    Shared Sub SetFileState(webBrowser As WebBrowser, strID As String, strState As String, dev As AirDevice)
        Try
            Dim wbt As tbWebBrowser = webBrowser
            wbt.InvokeScript("setFileState", strID, Convert2FileState(strState))

        Catch ex As Exception
            LogException(ex.Message, "SetFileState")
        End Try
    End Sub

    Shared Sub SetFileState(webBrowser As BrowserTabUserControl, strID As String, strState As String, dev As AirDevice)
        If webBrowser Is Nothing OrElse webBrowser.IsDisposed OrElse webBrowser.Disposing OrElse webBrowser.IsBrowserInitialized = False Then
            Exit Sub
        End If

        Try
            Dim wbt = webBrowser
            ' Convert2FileState is called separately for each send, so the conversion must give
            ' the same result each time for both calls to agree.
            webBrowser.ExecuteScriptAsync("setFileState", strID, Convert2FileState(strState))
            webBrowser.ExecuteScriptAsyncWhenPageLoaded("setFileState", strID, Convert2FileState(strState))

        Catch ex As Exception
            LogException(ex.Message, "SetFileState")
        End Try

    End Sub

    ''' <summary>
    ''' Key/value form: the page's changeFileAttribute receives three arguments (ID, key, value).
    ''' The JSON overloads below call the same function with two arguments (ID, JSON).
    ''' </summary>
    Shared Sub ChangeFileAttribute(webBrowser As WebBrowser, strID As String, strKey As String, strValue As String, dev As AirDevice)
        Try
            Dim wbt As tbWebBrowser = webBrowser
            wbt.InvokeScript("changeFileAttribute", strID, strKey, strValue)

        Catch ex As Exception
            LogException(ex.Message, "ChangeFileAttribute")
        End Try
    End Sub

    Shared Sub ChangeFileAttribute(webBrowser As BrowserTabUserControl, strID As String, strKey As String, strValue As String, dev As AirDevice)
        If webBrowser Is Nothing OrElse webBrowser.IsDisposed OrElse webBrowser.Disposing OrElse webBrowser.IsBrowserInitialized = False Then
            Exit Sub
        End If

        Try
            Dim wbt = webBrowser
            webBrowser.ExecuteScriptAsync("changeFileAttribute", strID, strKey, strValue)
            webBrowser.ExecuteScriptAsyncWhenPageLoaded("changeFileAttribute", strID, strKey, strValue)

        Catch ex As Exception
            LogException(ex.Message, "ChangeFileAttribute")
        End Try

    End Sub

    ''' <summary>
    ''' Two-argument form of changeFileAttribute. It differs from the key/value overload only in
    ''' parameter count, so VB picks the overload by the number of string arguments.
    ''' </summary>
    Shared Sub ChangeFileAttribute(webBrowser As WebBrowser, strID As String, strJson As String, dev As AirDevice)
        Try
            Dim wbt As tbWebBrowser = webBrowser
            wbt.InvokeScript("changeFileAttribute", strID, strJson)

        Catch ex As Exception
            LogException(ex.Message, "ChangeFileAttribute")
        End Try
    End Sub


    ''' <summary>
    ''' Guarded tab version of the JSON form. strJson goes to the page unchanged.
    ''' </summary>
    Shared Sub ChangeFileAttribute(webBrowser As BrowserTabUserControl, strID As String, strJson As String, dev As AirDevice)
        If webBrowser Is Nothing OrElse webBrowser.IsDisposed OrElse webBrowser.Disposing OrElse webBrowser.IsBrowserInitialized = False Then
            Exit Sub
        End If

        Try
            Dim wbt = webBrowser
            webBrowser.ExecuteScriptAsync("changeFileAttribute", strID, strJson)
            webBrowser.ExecuteScriptAsyncWhenPageLoaded("changeFileAttribute", strID, strJson)

        Catch ex As Exception
            LogException(ex.Message, "ChangeFileAttribute")
        End Try

    End Sub

    ''' <summary>
    ''' Calls the page's clearFile with no arguments. The device name is computed first, so a
    ''' Nothing dev fails before the script runs and the exception goes to LogException.
    ''' </summary>
    Shared Sub ClearAll(webBrowser As WebBrowser, dev As AirDevice)
        Try
            Dim devName = GetDeviceName(dev)
            Dim wbt As tbWebBrowser = webBrowser
            wbt.InvokeScript("clearFile")


        Catch ex As Exception
            LogException(ex.Message, "ClearAll")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike most tab overloads, this one has no initialization or disposal guard. A control in
    ''' those states reaches ExecuteScriptAsync, and any exception is caught and logged.
    ''' </summary>
    Shared Sub ClearAll(webBrowser As BrowserTabUserControl, dev As AirDevice)
        Try
            Dim devName = GetDeviceName(dev)
            Dim wbt = webBrowser
            webBrowser.ExecuteScriptAsync("clearFile")
            webBrowser.ExecuteScriptAsyncWhenPageLoaded("clearFile")


        Catch ex As Exception
            LogException(ex.Message, "ClearAll")
        End Try
    End Sub

    ''' <summary>
    ''' strState is forwarded unchanged to setDeleteState.
    ''' </summary>
    Shared Sub SetDeleteState(webBrowser As WebBrowser, strState As String, dev As AirDevice)
        Try
            Dim wbt As tbWebBrowser = webBrowser
            wbt.InvokeScript("setDeleteState", strState)

        Catch ex As Exception
            LogException(ex.Message, "SetDeleteState")
        End Try
    End Sub

    ''' <summary>
    ''' Has no guard, like the tab ClearAll. Calls on a Nothing or uninitialized control end in the
    ''' Catch.
    ''' </summary>
    Shared Sub SetDeleteState(webBrowser As BrowserTabUserControl, strState As String, dev As AirDevice)
        Try
            Dim wbt = webBrowser
            webBrowser.ExecuteScriptAsync("setDeleteState", strState)
            webBrowser.ExecuteScriptAsyncWhenPageLoaded("setDeleteState", strState)

        Catch ex As Exception
            LogException(ex.Message, "SetDeleteState")
        End Try
    End Sub

    ''' <summary>
    ''' 加载好友列表
    ''' </summary>
    Shared Sub UpdateFriendInfo(webBrowser As WebBrowser, strName As String, blnHasChat As Boolean, blnIsAirDroidTeam As Boolean, strIconPath As String, dev As AirDevice)
        ' The device ID comes from dev.DeviceId, not from a parameter, and is sent as the first
        ' argument before the name, chat flag, team flag and icon path.
        Try
            Dim wbt As tbWebBrowser = webBrowser
            wbt.InvokeScript("addFriend", dev.DeviceId, strName, blnHasChat, blnIsAirDroidTeam, strIconPath)

        Catch ex As Exception
            LogException(ex.Message, "UpdateFriendInfo")
        End Try
    End Sub

    ''' <summary>
    ''' Returns at once, so network changes never reach the page through this method.
    ''' </summary>
    Shared Sub NetworkChanged(webBrowser As tbWebBrowserEx, blnIsConnected As Boolean, dev As AirDevice)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Returns immediately as well; the connection flag and device are ignored.
    ''' </summary>
    Shared Sub NetworkChanged(webBrowser As BrowserTabUserControl, blnIsConnected As Boolean, dev As AirDevice)
        Exit Sub
    End Sub

    ''' <summary>
    ''' 更新附近的人信息
    ''' </summary>
    Shared Sub UpdateNearbyInfo(webBrowser As WebBrowser, strName As String, strDescriptioin As String, blnHasChat As Boolean, blnCanAddToFriend As Boolean, blnHasLoggin As Boolean, strIconPath As String, dev As AirDevice)
        ' Argument order differs from the parameter list: the login flag goes first, followed by
        ' DeviceId, name, description, chat flag, add-friend flag and icon path.
        Try
            Dim wbt As tbWebBrowser = webBrowser
            wbt.InvokeScript("addNearby", blnHasLoggin, dev.DeviceId, strName, strDescriptioin, blnHasChat, blnCanAddToFriend, strIconPath)

        Catch ex As Exception
            LogException(ex.Message, "UpdateNearbyInfo")
        End Try
    End Sub


    Public Shared Sub WebBrowserNewMessage(sender As tbWebBrowser, message As String)
    End Sub

    Private Shared Sub WebBrowserNavigated(sender As tbWebBrowser, url As String)
    End Sub

#Region "联系人"
    Shared Sub ShowContact(webBrowser As WebBrowser, strContactJson As String)
    End Sub
#End Region

#Region "短信"
    Shared Sub ShowMessage(webBrowser As WebBrowser, strMessageJson As String)
    End Sub

    Shared Sub DeleteMessage(webBrowser As WebBrowser, strMessageJson As String)
    End Sub

    Shared Sub SwitchDeleteState(webBrowser As WebBrowser, strMessageJson As String)
    End Sub

    Shared Sub UpdateMessageStatus(webBrowser As WebBrowser, strMessageJson As String)
    End Sub

#End Region

    Shared Sub ClearMessage(webBrowser As WebBrowser)
    End Sub

    Shared Sub AddContacts(webBrowser As WebBrowser, stContactList As String)
    End Sub

    Shared Sub GetContacts(webBrowser As WebBrowser)
    End Sub

    Shared Sub AppendMessage(webBrowser As WebBrowser, stMessage As String)
    End Sub
    Shared Sub ClearAllMessageContact(webBrowser As WebBrowser)
    End Sub

    ''' <summary>
    ''' Receives the exception message and the calling method's name from every Catch block that
    ''' logs. The body is empty.
    ''' </summary>
    Shared Sub LogException(text As String, funcTitle As String)
    End Sub

    Shared Sub NewMessageAddContact(webBrowser As WebBrowser, stContacts As String)
    End Sub

    Shared Sub ResetMessageContact(webBrowser As WebBrowser)
    End Sub

#End Region

#Region "Web 端提供方法"

    Shared Sub RenderView(webBrowser As WebBrowser)
    End Sub

    Shared Sub RenderView(webBrowser As BrowserTabUserControl)
    End Sub

    Shared Sub ResetFileTransfer(webBrowser As WebBrowser, strJson As String)
    End Sub

    Shared Sub ResetFileTransfer(webBrowser As BrowserTabUserControl, strJson As String)
    End Sub
#End Region

#Region "通话记录"
    Shared Sub ShowCallLog(webBrowser As WebBrowser, strCallLogJson As String)
    End Sub
#End Region

#Region "个人资料"
    Shared Sub ShowUserInfo(webBrowser As WebBrowser, strcUserInfoJson As String)
    End Sub

#Region "头像功能"
    Shared Sub SetCropImage(webBrowser As WebBrowser, strcUserInfoJson As String)
    End Sub

    Shared Sub SetCropResult(webBrowser As WebBrowser, strcUserInfoJson As String)
    End Sub

#End Region
#End Region

#Region "通知"
    Shared Sub ShowNotify(webBrowser As WebBrowser, strCallLogJson As String)
    End Sub
#Region "应用通知"
    Shared Sub ShowAppNotify(webBrowser As WebBrowser, strAppNotifyJson As String)
    End Sub

    Shared Sub ClearUnreadAppNotify(webBrowser As WebBrowser, strClearUnreadAppNotifyJson As String)
    End Sub


    Shared Sub SetAppNoDisturb(webBrowser As WebBrowser, strSetAppNoDisturbJson As String)
    End Sub


    Shared Sub ClearAllAppNotify(webBrowser As WebBrowser)
    End Sub

    Shared Sub OperationAppNotify(webBrowser As WebBrowser, strJson As String)
    End Sub

#Region "系统通知"
    Shared Sub ClearAllSyetemNotify(webBrowser As WebBrowser)
    End Sub

    Shared Sub ShowSystemNotify(webBrowser As WebBrowser, strJson As String)
    End Sub

    Shared Sub SetSystemNotifyState(webBrowser As WebBrowser, strJson As String)
    End Sub

    Shared Sub OperationSystemNotify(webBrowser As WebBrowser, strJson As String)
    End Sub

#End Region
#End Region
#End Region

#Region "Email"

    Shared Sub AddEmailFile(webBrowser As WebBrowser, strJson As String)
    End Sub

    Shared Sub UpdateEmailFileProgress(webBrowser As WebBrowser, strID As String, strProcesss As String)
    End Sub

    Shared Sub UpdateEmailFileSpeed(webBrowser As WebBrowser, strID As String, strSpeed As String)
    End Sub

    Shared Sub FileEmailOperation(webBrowser As WebBrowser, strID As String, strAction As String)
    End Sub

    Shared Sub SetEmailFileState(webBrowser As WebBrowser, strID As String, strState As String)
    End Sub

    Shared Sub ChangeEmailFileAttribute(webBrowser As WebBrowser, strID As String, strKey As String, strValue As String)
    End Sub

    Shared Sub ChangeEmailFileAttribute(webBrowser As WebBrowser, strID As String, strJson As String)
    End Sub

    Shared Sub ShowEmailFileError(webBrowser As WebBrowser, strJson As String)
    End Sub

    Shared Sub SetEmailAddFileEnable(webBrowser As WebBrowser, blnEnable As Boolean)
    End Sub

    Shared Sub ClearAllEmailFile(webBrowser As WebBrowser)
    End Sub

    Shared Sub AddEmailContact(webBrowser As WebBrowser, stContactList As String)
    End Sub
#End Region

#Region "Feedback"

    Shared Sub AddFeedbackFile(webBrowser As BrowserTabUserControl, strJson As String)
    End Sub

    Shared Sub UpdateFeedbackFileProgress(webBrowser As BrowserTabUserControl, strID As String, strProcesss As String)
    End Sub

    Shared Sub UpdateFeedbackFileSpeed(webBrowser As BrowserTabUserControl, strID As String, strSpeed As String)
    End Sub

    Shared Sub FileFeedbackOperation(webBrowser As BrowserTabUserControl, strID As String, strAction As String)
    End Sub

    Shared Sub SetFeedbackFileState(webBrowser As BrowserTabUserControl, strID As String, strState As String)
    End Sub

    Shared Sub ChangeFeedbackFileAttribute(webBrowser As WebBrowser, strID As String, strKey As String, strValue As String)
    End Sub

    Shared Sub ChangeFeedbackFileAttribute(webBrowser As WebBrowser, strID As String, strJson As String)
    End Sub

    Shared Sub ShowFeedbackFileError(webBrowser As BrowserTabUserControl, strJson As String)
    End Sub

    Shared Sub DeviceChangedInFeedback(webBrowser As BrowserTabUserControl, strJson As String)
    End Sub

    Shared Sub ClearAllFeedbackFile(webBrowser As BrowserTabUserControl)
    End Sub


    Shared Sub ShowFeedbackSuccess(webBrowser As BrowserTabUserControl)
    End Sub
#End Region

#Region "Clipboard"

    ''' <summary>
    ''' Sends the clipboard entry serialized by args.ToJson to addClipboard. Any exception,
    ''' including one from a non-tbWebBrowser control, is discarded without a log entry.
    ''' </summary>
    Shared Sub AddClipBoard(webBrowser As WebBrowser, args As quameVik.Android.AirClipboardArgs)
        Try
            Dim wbt As tbWebBrowser = webBrowser
            wbt.InvokeScript("addClipboard", args.ToJson)
        Catch ex As Exception

        End Try

    End Sub

    Shared Sub ChangeClipBoard(webBrowser As WebBrowser, args As quameVik.Android.AirClipboardArgs)
        Try
            Dim wbt As tbWebBrowser = webBrowser
            ' The content is encoded with Util.UrlEncode before sending, and RawType goes
            ' unchanged, so the page must decode the first argument itself.
            wbt.InvokeScript("setClipboard", Util.UrlEncode(args.Content), args.RawType)

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "USB"

    ''' <summary>
    ''' Sends the device's serial number and the USBWebState value to updateUSBState. There is no
    ''' guard, and a Nothing dev or control ends silently in the Catch.
    ''' </summary>
    Shared Sub UpdateUSBState(webBrowser As BrowserTabUserControl, state As USBWebState, dev As UsbDevice)
        Try
            Dim serialNumber As String = dev.SerialNumber

            webBrowser.ExecuteScriptAsync("updateUSBState", serialNumber, state)
            webBrowser.ExecuteScriptAsyncWhenPageLoaded("updateUSBState", serialNumber, state)

        Catch ex As Exception

        End Try

    End Sub

    Shared Sub AddUSBDevice(webBrowser As BrowserTabUserControl, devices As System.Collections.Generic.List(Of quameVik.Android.UsbDevice))
        Try
            ' Returns without any script call when the list is Nothing or empty. This also keeps
            ' the trailing-comma trim below from running on a bare "[".
            If devices Is Nothing OrElse devices.Count < 1 Then
                Return
            End If
            ' The JSON array text is built by concatenation. Values are inserted between quotes
            ' without escaping, so they are sent exactly as the device reports them.
            Dim jsObjString As Object
            jsObjString = "["
            For Each dev In devices
                Dim serialNumber As String = dev.SerialNumber
                ' Each device adds one object with quoted SerialNumber, Product_name, Vendor_name
                ' and status fields, unquoted numeric Product_id and Vendor_id, and a trailing
                ' comma. Two devices give "[{...},{...},".
                jsObjString += "{""SerialNumber"":""" + serialNumber + """,""Product_name"":""" + dev.Product + """,""Product_id"":" + dev.ProductId.ToString() +
                    ",""Vendor_name"":""" + dev.Manufacturer + """,""Vendor_id"":" + dev.VendorId.ToString() +
                    ",""status"":""" + dev.State.ToString() + """},"
            Next
            ' Removes the last character, which is the final comma. For two devices,
            ' "[{...},{...}," becomes "[{...},{...}", and the next line closes it with "]".
            jsObjString = jsObjString.ToString().Substring(0, jsObjString.ToString().Length - 1)
            jsObjString += "]"
            webBrowser.ExecuteScriptAsync("updateUSBList", jsObjString)
            webBrowser.ExecuteScriptAsyncWhenPageLoaded("updateUSBList", jsObjString)

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Builds an array of objects that carry only SerialNumber and sends it to deleteUSBAll. A
    ''' Nothing list throws inside the Try, and the exception is discarded.
    ''' </summary>
    Shared Sub RemoveUSBDevice(webBrowser As BrowserTabUserControl, devices As System.Collections.Generic.List(Of quameVik.Android.UsbDevice))
        Try
            Dim jsObjString As Object
            jsObjString = "["
            For Each dev In devices
                Dim serialNumber As String = dev.SerialNumber
                jsObjString += "{""SerialNumber"":""" + serialNumber + """},"
            Next
            ' Drops the trailing comma left by the loop. One device gives "[{"SerialNumber":"X"},"
            ' trimmed to "[{"SerialNumber":"X"}", and then "]" is appended.
            jsObjString = jsObjString.ToString().Substring(0, jsObjString.ToString().Length - 1)
            jsObjString += "]"
            webBrowser.ExecuteScriptAsync("deleteUSBAll", jsObjString)
            webBrowser.ExecuteScriptAsyncWhenPageLoaded("deleteUSBAll", jsObjString)

        Catch ex As Exception

        End Try

    End Sub


    Shared Sub InovkeCommon(webBrowser As BrowserTabUserControl, strName As String)
    End Sub

#End Region
End Class
