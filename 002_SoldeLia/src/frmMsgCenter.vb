Imports System.ComponentModel.Design
Imports quameVik.Android
Imports quameVik.Components
Imports quameVik.Device
Imports quameVik.CoreFoundation
Imports Helper
Imports AirDroid_CefSharp.WinForms
Imports AirDroid_CefSharp

Public Class frmMsgCenter
    Inherits SoldeLia.frmPngBase
    Implements SoldeLia.IApplication, quameVik.Components.IApplication, Interface_MC2App_Core.IApp
#Region "IApplication"
    ''' <summary>
    ''' The file-transfer item of the main tool items.
    ''' </summary>
    Public ReadOnly Property FILE_TRANSFER As Object
        Get
            Return mFileTransferItem
        End Get
    End Property
    Public Event OnMiniToNormal As EventHandler(Of EventArgs) Implements IApplication.OnMiniToNormal
    Public Event OnCloseMainForm As EventHandler(Of EventArgs) Implements IApplication.OnCloseMainForm
#End Region

#Region "Const"
#End Region

#Region "字段"
    Private ReverseInvite As Boolean
    Private mUI As ApplicationUI
    Private ReadOnly mDeviceTracker As New DeviceTracker()
    Private ReadOnly mToolItems As New List(Of tbRadioButton)
    Private mFileTransferItem As tbRadioButton

#End Region

#Region "Constructor"
    Sub New(socket As AirSocket, Optional blnCanSendClickData As Boolean = True)

        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' Each new window starts with ReverseInvite cleared. It has to be set after
        ' InitializeComponent so designer setup cannot overwrite it.
        ReverseInvite = False
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.InitForm()
    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' Reports "MsgCenter" only while the window is visible and an empty string otherwise. Callers
    ''' can tell from the result whether the message center is on screen.
    ''' </summary>
    Function GetShowModule() As String
        If Me.Visible Then
            Return "MsgCenter"
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' The program's display language.
    ''' </summary>
    Public ReadOnly Property Language As LanguageInterface Implements IApplication.Language, quameVik.Components.IApplication.Language
        Get
            Return LanguageInterface.Instance()
        End Get
    End Property

    ''' <summary>
    ''' The window services of this session (texts, its windows by name, dimming).
    ''' </summary>
    Public ReadOnly Property UI As ApplicationUI Implements IApplication.UI
        Get
            If mUI Is Nothing Then mUI = New ApplicationUI(Me)
            Return mUI
        End Get
    End Property

    ''' <summary>
    ''' The font family the session's windows write in.
    ''' </summary>
    Public ReadOnly Property FontFamily As FontFamily Implements IApplication.FontFamily
        Get
            Return Me.Font.FontFamily
        End Get
    End Property

    ''' <summary>
    ''' The device selected in the main window.
    ''' </summary>
    Public ReadOnly Property DeviceTracker As DeviceTracker Implements IApplication.DeviceTracker
        Get
            Return mDeviceTracker
        End Get
    End Property

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.OnUserInfoRefresh()
        Me.tsmFloating.Checked = AirSetting.FloatingButtonAutoShow
        Me.tsmNoDisturb.Checked = AirSetting.IsSilentMode
        Me.RefreshConnectFailureGuideVisible()
    End Sub

    Protected Overrides Sub BeforeFormShow()
        Me.UpdateToolButtonLocation()
        ' From the start of the session what the phone posts floats and its calls pop up.
        Me.GotoNotification(Nothing)
    End Sub

    ''' <summary>
    ''' The session ends with this window: its handlers on the library's shared events go.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        If Not pblnCancelClose Then Me.DetachSession()
    End Sub

    Private Sub DetachSession()
        RemoveHandler AirUser.OnAvatarChanged, AddressOf OnAvatarChange
        RemoveHandler MyUpdate.UpdateCallback, AddressOf OnUpdateFound
        RemoveHandler MyUpdate.NewestVersionCallback, AddressOf OnNewestVersion
        If Me.User IsNot Nothing Then RemoveHandler Me.User.OnDeviceChange, AddressOf User_OnDeviceChange
        If Me.User IsNot Nothing Then RemoveHandler Me.User.UnreadCountChange, AddressOf OnUnreadChanged
        If Me.Socket IsNot Nothing Then RemoveHandler Me.Socket.CallBack, AddressOf Socket_CallBack
    End Sub

    Private Sub InitForm()
        AddHandler Me.tsmSetting.Click, AddressOf btn_Setting_Click
        AddHandler Me.tsmFloating.CheckedChanged, AddressOf tsmiFloatingForm_CheckedChanged
        AddHandler Me.tsmNoDisturb.Click, AddressOf tsmiSilent_Click
        AddHandler Me.tsmUpdate.Click, AddressOf tsmUpdate_Click
        AddHandler Me.tsmHelper.Click, AddressOf tsmHelper_Click
        AddHandler Me.tsmAbout.Click, AddressOf tsmiAbout_Click
        AddHandler Me.tsmFeedback.Click, AddressOf btnFeedback_Click
        AddHandler Me.tsmLogout.Click, AddressOf tsmLogout_Click
        AddHandler Me.tsmExit.Click, AddressOf tsmExit_Click
        AddHandler Me.btnFeedBackLeft.Click, AddressOf btnFeedback_Click
        AddHandler Me.btnConnectFailureGuide.Click, AddressOf btnConnectFailureGuide_Click
        AddHandler Me.rdbUserCenter.CheckedChanged, AddressOf rdbUserCenter_CheckedChanged
        AddHandler Me.lblTestMode.Click, AddressOf lblTestMode_Click
        AddHandler Me.Resize, AddressOf frmMsgCenter_Resize
        AddHandler AirUser.OnAvatarChanged, AddressOf OnAvatarChange
        AddHandler MyUpdate.UpdateCallback, AddressOf OnUpdateFound
        AddHandler MyUpdate.NewestVersionCallback, AddressOf OnNewestVersion
        If Me.User IsNot Nothing Then AddHandler Me.User.OnDeviceChange, AddressOf User_OnDeviceChange
        If Me.User IsNot Nothing Then AddHandler Me.User.UnreadCountChange, AddressOf OnUnreadChanged
        If Me.Socket IsNot Nothing Then AddHandler Me.Socket.CallBack, AddressOf Socket_CallBack
        Me.pnlContainer.Controls.Add(Me.lstNotices)
        ' The device panel beside this window tells of a change of selection.
        If frmMain.DeviceControl IsNot Nothing Then AddHandler frmMain.DeviceControl.OnDeviceChange, AddressOf User_OnDeviceChange
        Me.AddStoreBtns()
        Me.SetAvatar()
        Me.niTray.Icon = My.Resources.air_icon
        Me.niTray.Visible = True
    End Sub

    ''' <summary>
    ''' The main tool items: the message center, and the file transfer and mirror of the selected phone.
    ''' </summary>
    Private Sub AddStoreBtns()
        If mToolItems.Count > 0 Then Return
        Dim fnt As New Font(Me.Font.FontFamily, 9)
        Me.CreateMainToolItem("MsgCenter", GetMultiLanguage("main_msg_center", "Messages"), fnt, Nothing, New Type() {GetType(frmMsgCenter)}, New Size(110, 26), Nothing, AirModelKey.MessageCenter, menuClick:=Sub(s, e) Me.ShowMsgCenter())
        mFileTransferItem = Me.CreateMainToolItem("FileTransfer", GetMultiLanguage("main_file_transfer", "File transfer"), fnt, Nothing, Nothing, New Size(110, 26), Nothing, AirModelKey.FileTransfer, menuClick:=Sub(s, e) Me.GotoFileTransfer(Me.DeviceTracker.Device))
        Me.CreateMainToolItem("AirMirror", GetMultiLanguage("main_air_mirror", "Mirror"), fnt, Nothing, Nothing, New Size(110, 26), Nothing, AirModelKey.AirMirror, menuClick:=Sub(s, e) Me.ShowAirMirror(), blnAutoCheck:=False)
        Me.CreateMainToolItem("SMS", GetMultiLanguage("main_sms", "Phone messages"), fnt, Nothing, Nothing, New Size(110, 26), Nothing, AirModelKey.None, menuClick:=Sub(s, e) Me.GotoSMS(Me.DeviceTracker.Device, ""), blnAutoCheck:=False)
        Me.CreateMainToolItem("Notification", GetMultiLanguage("main_notification", "Notifications"), fnt, Nothing, Nothing, New Size(110, 26), Nothing, AirModelKey.None, menuClick:=Sub(s, e) Me.GotoNotification(Me.DeviceTracker.Device), blnAutoCheck:=False)
        mToolItems(0).Checked = True
    End Sub

    ''' <summary>
    ''' Shows the signed-in account's avatar and nickname on the user-center button.
    ''' </summary>
    Private Sub SetAvatar()
        Dim usr As AirUser = Me.User
        If usr Is Nothing Then Return
        Dim img As Image = usr.Avatar
        If img IsNot Nothing Then
            Me.rdbUserCenter.CheckedImage = img
            Me.rdbUserCenter.UnCheckedImage = img
        End If
        Me.rdbUserCenter.Text = If(String.IsNullOrEmpty(usr.NickName), usr.Account, usr.NickName)
        Me.UpdateToolButtonLocation()
    End Sub

    Private Function CreateMainToolItem(strName As String, strText As String, fntText As Font, icon As Image, arrType As Type(), defaultSize As Size, iconUncheck As Image, modelKey As AirModelKey, Optional iconReadOnly As Image = Nothing, Optional menuClick As EventHandler = Nothing, Optional args As Object = Nothing, Optional blnIsMainItem As Boolean = True, Optional blnAutoCheck As Boolean = True) As tbRadioButton
        Dim item As New tbRadioButton()
        item.Name = strName
        item.Text = strText
        item.Font = fntText
        item.Size = defaultSize
        item.Appearance = Appearance.Button
        item.AutoCheck = blnAutoCheck
        item.CheckedImage = icon
        item.UnCheckedImage = If(iconUncheck, icon)
        ' The plain text, which SetBadgeNumber shows with the unread count.
        item.DrawText = strText
        ' The item keeps what its click hands on: the page types, the statistics key, the menu handler.
        item.Tag = New Object() {arrType, modelKey, menuClick, args, blnIsMainItem}
        AddHandler item.Click, AddressOf ToolItem_ClickEx
        mToolItems.Add(item)
        Me.Controls.Add(item)
        item.BringToFront()
        Return item
    End Function

    Private Sub ToolItem_ClickEx(sender As Object, e As EventArgs)
        Dim item As tbRadioButton = TryCast(sender, tbRadioButton)
        If item Is Nothing Then Return
        For Each one As tbRadioButton In mToolItems
            If one IsNot item Then one.Checked = False
        Next
        Dim parts As Object() = CType(item.Tag, Object())
        AirActionCollectHelper.ClickDeviceHomePageChild(CType(parts(1), AirModelKey), item.Name)
        Dim click As EventHandler = TryCast(parts(2), EventHandler)
        If click IsNot Nothing Then click(item, e)
    End Sub

    ''' <summary>
    ''' Lines the tool items up in the title bar, after the user-center button (as wide as its name,
    ''' at most its designed width); each takes the width its text needs, unread count included, all
    ''' shrunk alike where the room left of the title-bar buttons is short, so that none covers them.
    ''' </summary>
    Private Sub UpdateToolButtonLocation()
        Me.rdbUserCenter.Width = Math.Min(200, TextRenderer.MeasureText(Me.rdbUserCenter.Text, Me.rdbUserCenter.Font).Width + 24)
        Dim x As Integer = Me.rdbUserCenter.Right + 8
        Dim need As Integer() = mToolItems.Select(Function(one) TextRenderer.MeasureText(one.Text, one.Font).Width + 24).ToArray()
        Dim room As Integer = Me.btnSetting.Left - 4 - x - 4 * mToolItems.Count
        For i As Integer = 0 To mToolItems.Count - 1
            Dim item As tbRadioButton = mToolItems(i)
            item.Width = If(need.Sum() <= room, need(i), need(i) * room \ need.Sum())
            item.Location = New Point(x, Me.rdbUserCenter.Top + (Me.rdbUserCenter.Height - item.Height) \ 2)
            x = item.Right + 4
        Next
        Me.lblTestMode.Left = x + 8
    End Sub

#Region "Function"

    ''' <summary>
    ''' The main tool item checked now; Nothing when none is.
    ''' </summary>
    Function GetClickedItem() As tbRadioButton Implements IApplication.GetClickedItem, quameVik.Components.IApplication.GetClickedItem
        Return mToolItems.FirstOrDefault(Function(item) item.Checked)
    End Function

    ''' <summary>
    ''' The name of GetClickedItem; an empty string when none is checked.
    ''' </summary>
    Function GetClickedItemName() As String Implements IApplication.GetClickedItemName
        Dim item As tbRadioButton = Me.GetClickedItem()
        Return If(item Is Nothing, "", item.Name)
    End Function
#End Region

#Region "Control Event Handler"

    Sub GotoSettings() Implements IApplication.GotoSettings
        frmSettings.ShowSettings(Me, TryCast(Me.TopLevelControl, Form))
    End Sub

#End Region

#End Region

#Region "IApplication"
    Public Property Action As quameVik.Components.ActionFuncType Implements quameVik.Components.IApplication.Action
    Public Event MainFormClosing As FormClosingEventHandler Implements quameVik.Components.IApplication.MainFormClosing
    Public Event GoToSiteEvent As quameVik.Components.IApplication.GoToSiteEventEventHandler Implements quameVik.Components.IApplication.GoToSiteEvent

    Sub SetLabelText(func As FunctionKey, strText As String) Implements quameVik.Components.IApplication.SetLabelText

    End Sub
    Sub SetItemNumber(func As FunctionKey, number As Integer, deviceId As String, Optional devType As DeviceType = DeviceType.iOS) Implements quameVik.Components.IApplication.SetItemNumber

    End Sub
    Sub GotoWelcome(frmTag As Object) Implements quameVik.Components.IApplication.GotoWelcome

    End Sub
    Sub GotoItem(actType As quameVik.Components.ActionFuncType) Implements quameVik.Components.IApplication.GotoItem
        Me.Action = actType
    End Sub
    Sub GotoItemLocal(actType As quameVik.Components.ActionFuncType) Implements quameVik.Components.IApplication.GotoItemLocal
        Me.Action = actType
    End Sub
    Sub GotoSite(strSiteName As String, Optional strUrl As String = "") Implements quameVik.Components.IApplication.GotoSite
        RaiseEvent GoToSiteEvent(Me, strUrl)
    End Sub
    Sub GotoSite(type As quameVik.Components.ActionFuncType, strSiteName As String, strDeviceID As String, Optional strUrl As String = "") Implements quameVik.Components.IApplication.GotoSite
        RaiseEvent GoToSiteEvent(Me, strUrl)
    End Sub
#End Region

#Region "IApp"
    Sub GotoSMSGroup(device As AirDevice, strPhone As String)
        Me.GotoSMS(device, strPhone)
    End Sub
    Sub GotoSMS(device As AirDevice, cont As Contact, strPhone As String)
        Me.GotoSMS(device, strPhone)
    End Sub
    Sub GotoSMS(device As AirDevice, strContactId As String, strPhone As String)
        Me.GotoSMS(device, strPhone)
    End Sub
    ''' <summary>
    ''' The messages of the phone, at the thread of that number when one is given.
    ''' </summary>
    Sub GotoSMS(device As AirDevice, strPhone As String)
        If device Is Nothing Then Return
        frmSMS.ShowSMS(device, strPhone)
    End Sub
    Sub GotoNotification(device As AirDevice)
        If Me.Socket IsNot Nothing Then frmFloatingNotify.ShowFloating(Me.Socket)
    End Sub
    Sub GotoNotification(device As AirDevice, notify As AirNotify)
        If Me.Socket IsNot Nothing Then frmFloatingNotify.ShowFloating(Me.Socket).ShowNotify(notify)
    End Sub
    Sub GotoSystemNotification()

    End Sub
    ''' <summary>
    ''' Opens the files of the phone in the file window (nothing without a phone).
    ''' </summary>
    Sub GotoFileTransfer(device As AirDevice)
        If device Is Nothing Then Return
        frmAndroidFileBase.ShowFiles(Me, device)
    End Sub
    Sub GotoCallHistory(device As AirDevice)
        If device Is Nothing Then Return
        frmCallHistory.ShowCallHistory(device)
    End Sub
    ''' <summary>Connects the phone over USB in the USB connection window, which it returns (nothing without a phone).</summary>
    Function GotoUSBTool(device As AirDevice) As frmUSBConnection
        If device Is Nothing Then Return Nothing
        Dim frm As New frmUSBConnection(device, New frmUSBDeviceControl(device), False)
        frm.Show(Me)
        frm.ConnectDevice()
        Return frm
    End Function


    Sub GotoAirMirror(device As AirDevice) Implements IApplication.GotoAirMirror
        If device Is Nothing Then Return
        frmVNC.ShowVNC(Me.Socket, device)
    End Sub

    ''' <summary>
    ''' Ends the program: the session's windows close and the process ends.
    ''' </summary>
    Sub ExitApp() Implements IApplication.ExitApp
        SendExitHomePage(AirModelKey.ExitHomePageExit)
        RaiseEvent OnCloseMainForm(Me, EventArgs.Empty)
        frmFloatingButton.CloseFlatingButton()
        ' Nearby copies are told goodbye, so this computer leaves their lists.
        NearbyTransferManager.Instance.StopDiscovery()
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Socket and User read through Master on every call rather than keeping a copy. They always
    ''' reflect what Master holds at that moment.
    ''' </summary>
    ReadOnly Property Socket As AirSocket Implements Interface_MC2App_Core.IApp.Socket, quameVik.Components.IApplication.Client
        Get
            Return Master.Socket
        End Get
    End Property
    ReadOnly Property User As AirUser
        Get
            Return Master.User
        End Get
    End Property
    ''' <summary>
    ''' Every IServiceContainer and IServiceProvider member below forwards to this one container. A
    ''' service added through the form is therefore what GetService returns for that type.
    ''' </summary>
    Private objServiceContainer As New ServiceContainer()
    Sub AddService(serviceType As Type, serviceInstance As Object) Implements IServiceContainer.AddService
        objServiceContainer.AddService(serviceType, serviceInstance)
    End Sub

    ''' <summary>
    ''' With promote set to True, ServiceContainer also passes the registration to its parent
    ''' container when it has one.
    ''' </summary>
    Sub AddService(serviceType As Type, serviceInstance As Object, promote As Boolean) Implements IServiceContainer.AddService
        objServiceContainer.AddService(serviceType, serviceInstance, promote)
    End Sub

    Sub AddService(serviceType As Type, callback As ServiceCreatorCallback) Implements IServiceContainer.AddService
        objServiceContainer.AddService(serviceType, callback)
    End Sub

    Sub AddService(serviceType As Type, callback As ServiceCreatorCallback, promote As Boolean) Implements IServiceContainer.AddService
        objServiceContainer.AddService(serviceType, callback, promote)
    End Sub

    Sub RemoveService(serviceType As Type) Implements IServiceContainer.RemoveService
        objServiceContainer.RemoveService(serviceType)
    End Sub

    Sub RemoveService(serviceType As Type, promote As Boolean) Implements IServiceContainer.RemoveService
        objServiceContainer.RemoveService(serviceType, promote)
    End Sub

    ''' <summary>
    ''' ServiceContainer returns Nothing for a type that was never registered, so callers must check
    ''' the result.
    ''' </summary>
    Function GetService(serviceType As Type) As Object Implements IServiceProvider.GetService
        Return objServiceContainer.GetService(serviceType)
    End Function
#End Region

#Region "Event Handler"
    ''' <summary>
    ''' Asks whether to end the program or keep it running minimized (frmExitHint).
    ''' </summary>
    Private Sub btn_close_Click(sender As Object, e As EventArgs) Handles btnclose.Click
        SendExitHomePage(AirModelKey.ExitHomePageInMsgCenter)
        Me.AskExit()
    End Sub

    Private Sub tsmExit_Click(sender As Object, e As EventArgs)
        AirActionCollectHelper.ClickDeviceHomePageChild(AirModelKey.Exit, "")
        Me.AskExit()
    End Sub

    Private Sub AskExit()
        Using hint As New frmExitHint()
            Select Case hint.ShowDialog(TryCast(Me.TopLevelControl, Form))
                Case DialogResult.Yes
                    SendExitHomePage(AirModelKey.ExitHomePageCloseMsgCenter)
                    Me.ExitApp()
                Case DialogResult.No
                    SendExitHomePage(AirModelKey.ExitHomePageMinimizeMsgCenter)
                    Me.btnmini_Click(Me.btnmini, EventArgs.Empty)
            End Select
        End Using
    End Sub

    ''' <summary>
    ''' Records the choice made in the exit window. Shared, so it can be called without a window
    ''' instance.
    ''' </summary>
    Shared Sub SendExitHomePage(key As AirModelKey)
        AirActionCollectHelper.ClickDeviceHomePageChild(key, "")
    End Sub

    ''' <summary>
    ''' Signs out (AirSocket.Logout) and goes back to the sign-in window; the program keeps running.
    ''' </summary>
    Private Sub tsmLogout_Click(sender As Object, e As EventArgs)
        If Me.Socket IsNot Nothing AndAlso Not Me.Socket.CanLogout().CanLogout Then Return
        AirActionCollectHelper.ClickDeviceHomePageChild(AirModelKey.Logout, "")
        SendExitHomePage(AirModelKey.ExitHomePageLogout)
        frmFloatingButton.CloseFlatingButton()
        If Me.Socket IsNot Nothing Then Me.Socket.Logout()
        Me.DetachSession()
        Master.User = Nothing
        ' The main window goes with the session (disposed, not closed: closing it ends the
        ' program); the next sign-in builds a new one.
        Dim main As Form = TryCast(Me.TopLevelControl, Form)
        If main IsNot Nothing Then
            ' The windows it owns (the floating notifications ...) close with it; Mono's Dispose only lets them go.
            For Each owned As Form In main.OwnedForms
                owned.Close()
            Next
            frmPCSourceFrame.EndWithSession()
            main.Dispose()
        End If
        AirServer.Login.ShowLoginForm()
    End Sub

    ''' <summary>
    ''' The notification-area icon brings the main window back.
    ''' </summary>
    Private Sub niTray_DoubleClick(sender As Object, e As EventArgs) Handles niTray.DoubleClick
        AirActionCollectHelper.ClickDeviceHomePageChild(AirModelKey.ShowMainWindow, "")
        Me.ShowMsgCenter()
    End Sub

    Private Sub btnmini_Click(sender As Object, e As EventArgs) Handles btnmini.Click
        Dim main As Form = TryCast(Me.TopLevelControl, Form)
        If main IsNot Nothing Then main.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Shares the program: the official website in the browser.
    ''' </summary>
    Private Sub btnSNS_Click(sender As Object, e As EventArgs) Handles btnSNS.Click
        WebHelper.OpenUrlByBrowser(AirSetting.UrlOfficialWebsite)
    End Sub

    Private Sub ShowAirMirror()
        Me.GotoAirMirror(Me.DeviceTracker.Device)
    End Sub

    ''' <summary>
    ''' Opens the main menu below the button, its check marks showing the settings of now.
    ''' </summary>
    Private Sub btnSetting_Click(sender As Object, e As EventArgs) Handles btnSetting.Click
        Me.tsmFloating.Checked = frmFloatingButton.Instance IsNot Nothing AndAlso frmFloatingButton.Instance.Visible
        Me.tsmNoDisturb.Checked = AirSetting.IsSilentMode
        Me.menuMain.Show(Me.btnSetting, New Point(0, Me.btnSetting.Height))
    End Sub

    Private Sub btn_Setting_Click(sender As Object, e As EventArgs) Handles btn_Setting.Click
        Me.GotoSettings()
    End Sub

    Private Sub tsmiFloatingForm_CheckedChanged(sender As Object, e As EventArgs)
        AirActionCollectHelper.ClickDeviceHomePageChild(AirModelKey.TopMenuShowFloatingForm, Me.tsmFloating.Checked.ToString())
        AirSetting.FloatingButtonAutoShow = Me.tsmFloating.Checked
        If Me.tsmFloating.Checked Then
            frmFloatingButton.ShowFlatingButton()
        Else
            frmFloatingButton.CloseFlatingButton()
        End If
    End Sub

    ''' <summary>
    ''' The account's page on the website, through the browser control.
    ''' </summary>
    Private Sub btn_web_Click(sender As Object, e As EventArgs) Handles btnWeb.Click
        AirActionCollectHelper.ClickDeviceHomePageChild(AirModelKey.GoToWeb, "")
        Me.AutoLoginWeb(Me.User)
    End Sub

    ''' <summary>
    ''' Do-not-disturb: switches the silent mode, which is kept in the settings.
    ''' </summary>
    Private Sub tsmiSilent_Click(sender As Object, e As EventArgs)
        AirSetting.IsSilentMode = Not AirSetting.IsSilentMode
        Me.tsmNoDisturb.Checked = AirSetting.IsSilentMode
        AirActionCollectHelper.ClickDeviceHomePageChild(AirModelKey.TopMenuSilentMode, AirSetting.IsSilentMode.ToString())
    End Sub

    Private Sub AutoLoginWeb(objObject As Object)
        Dim usr As AirUser = TryCast(objObject, AirUser)
        Dim url As String = AirSetting.UrlOfficialWebsite
        If usr IsNot Nothing Then url = ServerTool.CreateUrl(url, New Dictionary(Of Object, Object) From {{"account", usr.Account}})
        Dim frm As New Form() With {.Text = url, .Size = New Size(900, 640), .StartPosition = FormStartPosition.CenterScreen}
        Dim browser As New CefSharp.CefSharpWinFormsBrowser(url) With {.Dock = DockStyle.Fill}
        frm.Controls.Add(browser)
        frm.Show(TryCast(Me.TopLevelControl, Form))
    End Sub

    Private Sub tsmUpdate_Click(sender As Object, e As EventArgs)
        AirActionCollectHelper.ClickDeviceHomePageChild(AirModelKey.CheckForUpdate, "")
        MyUpdate.CheckUpdate(True)
    End Sub

    ''' <summary>
    ''' A newer version is served: the new-version window shows its page.
    ''' </summary>
    Private Sub OnUpdateFound(sender As Object, e As UpdateEventArgs)
        Dim reply As ServerArgs(Of UpdateDetailPhp) = TryCast(sender, ServerArgs(Of UpdateDetailPhp))
        If reply Is Nothing OrElse Me.IsDisposed Then Return
        Dim url As String = If(String.IsNullOrEmpty(reply.Data.url_updatelog), reply.Data.url_download, reply.Data.url_updatelog)
        Me.BeginInvoke(New MethodInvoker(Sub()
                                              Dim frm As New frmNewVersionInfoWebPage(url) With {.DownloadUrl = reply.Data.url_download}
                                              frm.Show()
                                          End Sub))
    End Sub

    Private Sub OnNewestVersion(sender As Object, e As EventArgs)
        If Me.IsDisposed Then Return
        Me.BeginInvoke(New MethodInvoker(Sub()
                                              Dim frm As New frmToNewest(frmToNewestType.VersionNot, Nothing)
                                              frm.Show()
                                          End Sub))
    End Sub

    Private Sub tsmHelper_Click(sender As Object, e As EventArgs)
        WebHelper.OpenUrlByBrowser(AirSetting.UrlHelp)
    End Sub

    Private Sub tsmiAbout_Click(sender As Object, e As EventArgs)
        frmAbout.ShowAbout(Me)
    End Sub

    ''' <summary>
    ''' The system notices of the session, newest first, in the message center's page.
    ''' </summary>
    Private ReadOnly lstNotices As New ListBox() With {.Name = "lstNotices", .Dock = DockStyle.Fill, .BorderStyle = BorderStyle.None}

    ''' <summary>
    ''' A system notice over the push channel: listed, and counted as an unread notification of
    ''' the user (its AlertNotify) until the message center is shown. A message a phone received
    ''' counts as unread until its thread is opened (SMSGroupControl.RemoveSMSUnread).
    ''' </summary>
    Private Sub Socket_CallBack(sender As Object, e As AirEventArgs)
        Dim notice As AirServerNotify = TryCast(e.Msg, AirServerNotify)
        Dim sms As AirSMS = TryCast(e.Msg, AirSMS)
        Dim usr As AirUser = Me.User
        If sms IsNot Nothing AndAlso usr IsNot Nothing Then
            SyncLock usr.Notifys
                usr.Notifys.Add(New AirNotify() With {.ID = sms.MessageROWID, .Name = sms.Name, .Sku = sms.PhoneNumber, .NotifyType = AirNotifyType.Sms, .TotalItems = 1})
            End SyncLock
        End If
        If notice Is Nothing OrElse usr Is Nothing Then Return
        notice.AlertNotify = New AirNotify() With {.ID = notice.ID, .Name = notice.Title, .NotifyType = AirNotifyType.System, .TotalItems = 1}
        SyncLock usr.Notifys
            usr.Notifys.Add(notice.AlertNotify)
        End SyncLock
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Return
        Me.BeginInvoke(New MethodInvoker(Sub() Me.lstNotices.Items.Insert(0, String.Format("{0}  {1}: {2}", notice.Date, notice.Title, notice.Body))))
    End Sub

    Private Sub OnUnreadChanged(sender As Object, e As AirUnreadMsgArgs)
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Return
        Me.BeginInvoke(New MethodInvoker(Sub() Me.SetBadgeNumber(e.Type, e.Count)))
    End Sub

    ''' <summary>
    ''' Unread files count on the file-transfer item, messages and notifications on the message
    ''' center's item; none unread shows the plain text.
    ''' </summary>
    Private Sub SetBadgeNumber(msgType As AirUnreadMsgType, intNumber As Integer)
        Dim item As tbRadioButton = Nothing
        Select Case msgType
            Case AirUnreadMsgType.NotificationFile
                item = mFileTransferItem
            Case AirUnreadMsgType.Sms, AirUnreadMsgType.Notification
                item = mToolItems.FirstOrDefault(Function(one) one.Name = "MsgCenter")
        End Select
        If item Is Nothing Then Return
        item.Text = If(intNumber > 0, String.Format("{0} ({1})", item.DrawText, intNumber), item.DrawText)
        Me.UpdateToolButtonLocation()
    End Sub

    Private Sub OnSettingsChanged(sender As Object, e As SettingsChangedEventArgs)

    End Sub

    Private Sub SetShowBadgeNumber(blnIsShowUnreadNotifyCount As Boolean)

    End Sub


#Region "UserCenter"

    Private Sub picAvantor_Click(sender As Object, e As EventArgs)
        AirActionCollectHelper.ClickDeviceHomePageChild(AirModelKey.EditAvatar, "")
        Me.GotoAvantor()
    End Sub

    ''' <summary>
    ''' The user center: the account's nickname is changed on the server and shown.
    ''' </summary>
    Public Sub GotoAvantor()
        If Me.User Is Nothing Then Return
        Using frm As New frmAlterNickname()
            frm.txtAlterNickname.Text = Me.User.NickName
            AddHandler frm.Skip, Sub(s, e) frm.Close()
            AddHandler frm.Save, Sub(s, e)
                                     Dim name As String = frm.txtAlterNickname.Text.Trim()
                                     Dim result As ExecuteResult = Me.Socket.ChangeNickname(name)
                                     If result Is Nothing OrElse Not result.Result Then
                                         ' The server's reason, where it gave one, in place of the label's own text.
                                         If result IsNot Nothing AndAlso Not String.IsNullOrEmpty(result.Message) Then frm.lblAlterFailure.Text = result.Message
                                         frm.ShowAlertFailure()
                                         Return
                                     End If
                                     AirActionCollectHelper.ClickDeviceHomePageChild(AirModelKey.ChangeNickNameInUserCenter, "")
                                     Me.User.NickName = name
                                     Me.OnUserInfoRefresh()
                                     frm.DialogResult = DialogResult.OK
                                 End Sub
            frm.ShowDialog(TryCast(Me.TopLevelControl, Form))
        End Using
    End Sub

    Private Sub rdbUserCenter_CheckedChanged(sender As Object, e As EventArgs)
        If Not Me.rdbUserCenter.Checked Then Return
        AirActionCollectHelper.ClickDeviceHomePageChild(AirModelKey.UserCenter, "")
        Me.GotoAvantor()
        Me.rdbUserCenter.Checked = False
    End Sub

    Private Sub OnAvatarChange(sender As Object, e As AirEventArgs)
        If Me.IsDisposed Then Return
        Me.BeginInvoke(New MethodInvoker(AddressOf Me.SetAvatar))
    End Sub
#End Region


    Private Sub btnFeedback_Click(sender As Object, e As EventArgs)
        AirActionCollectHelper.ClickDeviceHomePageChild(AirModelKey.ShowFeedBackFromMenu, "")
        frmFeedback.ShowFeedback(If(Me.User Is Nothing, "", Me.User.Account))
    End Sub


    Private Sub OnUserInfoRefresh()
        Me.SetAvatar()
    End Sub

    Private Sub OnStoreInfoRefresh()


    End Sub

    ''' <summary>
    ''' A device of the account changed, or another one was selected: the connection-failure guide
    ''' follows the selected one's state.
    ''' </summary>
    Private Sub User_OnDeviceChange(sender As Object, e As AirEventArgs)
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Return
        Me.BeginInvoke(New MethodInvoker(AddressOf Me.RefreshConnectFailureGuideVisible))
    End Sub
#End Region

#Region "Connect Failure Guide"
    ''' <summary>
    ''' The guide is offered while a phone is selected that is not connected.
    ''' </summary>
    Private Sub RefreshConnectFailureGuideVisible()
        Dim dev As AirDevice = Me.DeviceTracker.Device
        Me.btnConnectFailureGuide.Visible = dev IsNot Nothing AndAlso Not dev.Connected
    End Sub
#End Region

    ''' <summary>
    ''' 检测设备是否进入文件传输模式
    ''' </summary>
    Public Function IsInFileTransfer(dev As AirDevice) As Boolean
        Return dev IsNot Nothing AndAlso dev Is Me.DeviceTracker.Device AndAlso Me.GetClickedItem() Is mFileTransferItem
    End Function


#Region "Test"
    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)

    End Sub
    Protected Overrides Sub OnKeyUp(e As KeyEventArgs)

    End Sub

    Private Sub lblTestMode_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub TestAirSocketEvents(sender As Object, e As KeyEventArgs)

    End Sub

    Private Sub frmMsgCenter_KeyDown(sender As Object, e As KeyEventArgs)

    End Sub


#End Region

    Private Sub frmMsgCenter_Resize(sender As Object, e As EventArgs)
        Me.UpdateToolButtonLocation()
    End Sub

    Private Sub frmMsgCenter_VisibleChaged(sender As Object, e As EventArgs)

    End Sub

    Private Sub frmMsgCenter_KeyDown_1(sender As Object, e As KeyEventArgs)

    End Sub

    ''' <summary>
    ''' Show MsgCenter WebFrm
    ''' </summary>
    Sub ShowMsgCenter()
        Dim main As Form = TryCast(Me.TopLevelControl, Form)
        If main IsNot Nothing Then
            If main.WindowState = FormWindowState.Minimized Then main.WindowState = FormWindowState.Normal
            main.Show()
            main.Activate()
        End If
        Me.Show()
        Me.BringToFront()
        ' The notices listed here are read now.
        If Me.User Is Nothing Then Return
        SyncLock Me.User.Notifys
            For Each one As AirNotify In Me.User.Notifys.Where(Function(n) n.NotifyType = AirNotifyType.System)
                one.ReadCount = one.TotalItems
            Next
        End SyncLock
    End Sub

    Private Sub btnConnectFailureGuide_Click(sender As Object, e As EventArgs)
        AirActionCollectHelper.ClickDeviceHomePageChild(AirModelKey.PhoneConnectFailureGuide, "")
        Dim guide As New frmConnectFailedGuide(Me, ModuleType.None)
        guide.Device = Me.DeviceTracker.Device
        ' Retry connects the phone again, as choosing it in the device list does.
        AddHandler guide.OnRetry, Sub(s, ev) If frmMain.DeviceControl IsNot Nothing Then frmMain.DeviceControl.SelectDevice(guide.Device)
        guide.Show(TryCast(Me.TopLevelControl, Form))
    End Sub

    ''' <summary>
    ''' Holds the button last referred to by the setting button's location handler between calls.
    ''' </summary>
    Private objPreviousBtn As tbButton
    Private Sub btn_Setting_LocationChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnConnectFailureGuide_Resize(sender As Object, e As EventArgs)

    End Sub

End Class
