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
    ''' Always Nothing here, so callers of FILE_TRANSFER need a null check.
    ''' </summary>
    Public ReadOnly Property FILE_TRANSFER As Object
        Get
            Return Nothing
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

#End Region

#Region "Constructor"
    Sub New(socket As AirSocket, Optional blnCanSendClickData As Boolean = True)

        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' Each new window starts with ReverseInvite cleared. It has to be set after
        ' InitializeComponent so designer setup cannot overwrite it.
        ReverseInvite = False
        ' 在 InitializeComponent() 调用之后添加任何初始化。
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
    ''' Always Nothing here, so text lookups through Language need a null check.
    ''' </summary>
    Public ReadOnly Property Language As LanguageInterface Implements IApplication.Language, quameVik.Components.IApplication.Language
        Get
            Return Nothing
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

    End Sub

    Protected Overrides Sub BeforeFormShow()

    End Sub

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)

    End Sub

    Private Sub InitForm()

    End Sub

    Private Sub AddStoreBtns()

    End Sub

    Private Sub SetAvatar()

    End Sub

    Private Function CreateMainToolItem(strName As String, strText As String, fntText As Font, icon As Image, arrType As Type(), defaultSize As Size, iconUncheck As Image, modelKey As AirModelKey, Optional iconReadOnly As Image = Nothing, Optional menuClick As EventHandler = Nothing, Optional args As Object = Nothing, Optional blnIsMainItem As Boolean = True, Optional blnAutoCheck As Boolean = True) As tbRadioButton
        ' Always returns Nothing, so callers get no button back to add or position.
        Return Nothing
    End Function

    Private Sub ToolItem_ClickEx(sender As Object, e As EventArgs)

    End Sub

    Private Sub UpdateToolButtonLocation()

    End Sub

#Region "Function"

    ''' <summary>
    ''' Always Nothing. Code that reads the clicked item must handle the absent case.
    ''' </summary>
    Function GetClickedItem() As tbRadioButton Implements IApplication.GetClickedItem, quameVik.Components.IApplication.GetClickedItem
        Return Nothing
    End Function

    ''' <summary>
    ''' Always an empty string, matching GetClickedItem returning Nothing.
    ''' </summary>
    Function GetClickedItemName() As String Implements IApplication.GetClickedItemName
        Return ""
    End Function
#End Region

#Region "Control Event Handler"

    Sub GotoSettings() Implements IApplication.GotoSettings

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

    End Sub
    Sub GotoSMS(device As AirDevice, cont As Contact, strPhone As String)

    End Sub
    Sub GotoSMS(device As AirDevice, strContactId As String, strPhone As String)

    End Sub
    Sub GotoSMS(device As AirDevice, strPhone As String)

    End Sub
    Sub GotoNotification(device As AirDevice)

    End Sub
    Sub GotoNotification(device As AirDevice, notify As AirNotify)

    End Sub
    Sub GotoSystemNotification()

    End Sub
    Sub GotoFileTransfer(device As AirDevice)

    End Sub
    Sub GotoCallHistory(device As AirDevice)

    End Sub
    Sub GotoUSBTool(device As AirDevice)

    End Sub


    Sub GotoAirMirror(device As AirDevice) Implements IApplication.GotoAirMirror

    End Sub
    Sub ExitApp() Implements IApplication.ExitApp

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
    ''' Hides instead of closing, so the form and its state stay alive and it can be shown again.
    ''' GetShowModule reports an empty string while hidden.
    ''' </summary>
    Private Sub btn_close_Click(sender As Object, e As EventArgs) Handles btnclose.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Shared, so it can be called without a window instance.
    ''' </summary>
    Shared Sub SendExitHomePage(key As AirModelKey)

    End Sub


    Private Sub btnmini_Click(sender As Object, e As EventArgs) Handles btnmini.Click

    End Sub


    Private Sub btnSNS_Click(sender As Object, e As EventArgs) Handles btnSNS.Click

    End Sub

    Private Sub ShowAirMirror()

    End Sub

    Private Sub btnSetting_Click(sender As Object, e As EventArgs) Handles btnSetting.Click

    End Sub

    Private Sub btn_Setting_Click(sender As Object, e As EventArgs) Handles btn_Setting.Click

    End Sub

    Private Sub tsmiFloatingForm_CheckedChanged(sender As Object, e As EventArgs)

    End Sub


    Private Sub btn_web_Click(sender As Object, e As EventArgs) Handles btnWeb.Click

    End Sub

    Private Sub tsmiSilent_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub AutoLoginWeb(objObject As Object)

    End Sub

    Private Sub tsmUpdate_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub tsmHelper_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub tsmiAbout_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnUnreadChanged(sender As Object, e As AirUnreadMsgArgs)

    End Sub

    Private Sub SetBadgeNumber(msgType As AirUnreadMsgType, intNumber As Integer)

    End Sub

    Private Sub OnSettingsChanged(sender As Object, e As SettingsChangedEventArgs)

    End Sub

    Private Sub SetShowBadgeNumber(blnIsShowUnreadNotifyCount As Boolean)

    End Sub


#Region "UserCenter"

    Private Sub picAvantor_Click(sender As Object, e As EventArgs)


    End Sub

    Public Sub GotoAvantor()


    End Sub

    Private Sub rdbUserCenter_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub OnAvatarChange(sender As Object, e As AirEventArgs)

    End Sub
#End Region


    Private Sub btnFeedback_Click(sender As Object, e As EventArgs)

    End Sub


    Private Sub OnUserInfoRefresh()

    End Sub

    Private Sub OnStoreInfoRefresh()


    End Sub

    Private Sub User_OnDeviceChange(sender As Object, e As AirEventArgs)

    End Sub
#End Region

#Region "Connect Failure Guide"
    Private Sub RefreshConnectFailureGuideVisible()

    End Sub
#End Region

    ''' <summary>
    ''' 检测设备是否进入文件传输模式
    ''' </summary>
    Public Function IsInFileTransfer(dev As AirDevice) As Boolean
        ' Returns True for any device, including Nothing, so callers cannot use it to tell devices
        ' apart.
        Return True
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

    End Sub

    Private Sub frmMsgCenter_VisibleChaged(sender As Object, e As EventArgs)

    End Sub

    Private Sub frmMsgCenter_KeyDown_1(sender As Object, e As KeyEventArgs)

    End Sub

    ''' <summary>
    ''' Show MsgCenter WebFrm
    ''' </summary>
    Sub ShowMsgCenter()

    End Sub

    Private Sub btnConnectFailureGuide_Click(sender As Object, e As EventArgs)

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
