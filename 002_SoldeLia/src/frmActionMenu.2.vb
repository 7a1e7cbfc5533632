' Floating action bar for one quameVik.Android.AirDevice: it turns its buttons and context-strip
' items into public events for the owning window to act on, and shows the device's AirModel state
' through Definition, SwitchQuality, ForbidHandle and the ModelChanged handler. One shared
' instance is kept: NewActionMenu creates or re-shows it, GetActionMenu returns it and
' RemoveActionMenu unhooks it, so these calls must go through the same device. The screenshot
' button checks definition and active pick-up before it raises its event and wires the save strip
' items. BtnMenu_Click switches the bar between two widths, and losing activation fades it to zero
' opacity.
Imports System.Drawing

Public Class frmActionMenu
    Inherits frmPngBase
    ''' <summary>
    ''' Subscribes to the device model's ModelChanged and keeps the device in m_device for every
    ''' later check; the subscription lasts until RemoveActionMenu is called with the same device.
    ''' </summary>
    Public Sub New(ByVal dev As quameVik.Android.AirDevice)
        MyBase.New()

        '初始化控件布局
        InitializeComponent()

        Me.Fullable = True
        Me.m_device = dev
        AddHandler m_device.AirModel.ModelChanged, AddressOf MonitorAirModelChanged
    End Sub

    Public Sub RefreshAction()
        ' Replays the model handler with the current model to bring the buttons up to date, then
        ' simulates a menu click; because BtnMenu_Click toggles the width, each call flips the bar
        ' to its other width and raises MenuClick.
        MonitorAirModelChanged(m_device.AirModel, EventArgs.Empty)
        btnMenu_Click(btnMenu, New System.EventArgs())
    End Sub

#Region "生成菜单实例"
    ''' <summary>
    ''' One menu is shared across the whole process, whichever device asked for it.
    ''' </summary>
    Private Shared s_menu As frmActionMenu = Nothing
    Public Shared Function NewActionMenu(ByVal dev As quameVik.Android.AirDevice) As frmActionMenu
        ' Only the first call uses dev; later calls ignore it and just make the existing form
        ' visible again.
        If s_menu Is Nothing Then
            s_menu = New frmActionMenu(dev)
        Else
            s_menu.Visible = True
        End If
        Return s_menu
    End Function

    Public Shared Sub RemoveActionMenu(ByVal dev As quameVik.Android.AirDevice)
        If s_menu IsNot Nothing Then
            ' The handler is removed from the model of the device passed here, so this must be the
            ' device that created the menu, or the first subscription stays attached.
            RemoveHandler dev.AirModel.ModelChanged, AddressOf s_menu.MonitorAirModelChanged
        End If
        ' Cleared whether or not a menu existed, so the next NewActionMenu builds a new form.
        s_menu = Nothing
    End Sub

    Public Shared Function GetActionMenu(ByVal dev As quameVik.Android.AirDevice) As frmActionMenu
        ' dev is not consulted; the shared instance is returned, or Nothing after
        ' RemoveActionMenu.
        Return s_menu
    End Function
#End Region

    Public Property HideAction As ActionMenuType

    Private ReadOnly Property IsVirtualDisplay As Boolean
        Get
            Return m_device.AirModel.IsVirtualDisplay

        End Get
    End Property


    Private ReadOnly Property IsCamera As Boolean
        Get

            Return m_device.AirModel.IsCamera
        End Get
    End Property

    ''' <summary>
    ''' 是否是全屏状态
    ''' </summary>
    Public Property IsInFullScreen As Boolean
        Get
            Return m_isInFullScreen
        End Get
        Set(value As Boolean)
            m_isInFullScreen = value
        End Set
    End Property

#Region "动作"

    Public Event HideActionChanged As EventHandler

    ''' <summary>
    ''' 截屏事件
    ''' </summary>
    Public Event ScreenshotClick As EventHandler

    ''' <summary>
    '''另存为
    ''' </summary>
    Public Event SaveAsClick As EventHandler

    ''' <summary>
    ''' 打开文件夹
    ''' </summary>
    Public Event OpenFolder As EventHandler

    ''' <summary>
    ''' 存入剪切板
    ''' </summary>
    Public Event SaveToClip As EventHandler

    Public Event TranscribeClice As EventHandler

    Public Event InputClick As EventHandler
    ''' <summary>
    ''' 切换截屏质量
    ''' </summary>
    Public Event SwitchDefinition As EventHandler(Of ScreenshotDefinitionEventArgs)

    ''' <summary>
    ''' 切换画质事件
    ''' </summary>
    Public Event ShowQuality As EventHandler

    ''' <summary>
    ''' 屏幕旋转
    ''' </summary>
    Public Event AmendRotate As EventHandler
    ''' <summary>
    ''' 降低音量
    ''' </summary>
    Public Event VolumnDown As EventHandler

    ''' <summary>
    ''' 锁屏
    ''' </summary>
    Public Event LockScreen As EventHandler

    Public Event TopDown As EventHandler
    Public Event BottomUp As EventHandler
    Public Event [ZoomIn] As EventHandler
    Public Event [ZoomOut] As EventHandler
    Public Event MenuClick As EventHandler
    Public Event FullClick As EventHandler
#End Region

    Private Sub btnScreenshot_Click(sender As Object, e As EventArgs) Handles btnScreenshot.Click

        '截屏质量小于90%，提示
        If m_device.AirModel.Definition <> quameVik.Android.ScreenshotDefinition.HD Then
            ' Any answer other than Ok, including cancel, abandons the screenshot before any event
            ' fires.
            Dim res As MsgResult = ShowMessageWindow(Me, StringResources.ScreenshotBypassProtectMsg, MsgButtons.OKCancel)
            If res <> MsgResult.Ok Then
                Return
            End If
        End If
        ' Checked after the confirmation, so a user who accepted the lower definition can still be
        ' stopped here when the device has an active pick-up.
        If m_device.ExistsActivePickUp Then
            ShowMessageWindow(Me, StringResources.PhotoRecitationLimit, MsgButtons.OK)
            Exit Sub
        End If

        RaiseEvent ScreenshotClick(sender, e)
        ' Removing and then adding keeps exactly one handler on each strip item however many
        ' screenshots are taken; RemoveHandler on a handler that is not attached does nothing, so
        ' the first screenshot works too.
        RemoveHandler smiSaveAs.Click, AddressOf smiSaveAs_Click
        AddHandler smiSaveAs.Click, AddressOf smiSaveAs_Click

        RemoveHandler smiOpenFolder.Click, AddressOf smiOpenFolder_Click
        AddHandler smiOpenFolder.Click, AddressOf smiOpenFolder_Click

        RemoveHandler smiSaveToClip.Click, AddressOf smiSaveToClip_Click
        AddHandler smiSaveToClip.Click, AddressOf smiSaveToClip_Click

    End Sub
    Private Sub smiSaveAs_Click(sender As Object, e As EventArgs)
        Dim locat As Point = If(cmsSaveAS.Visible, cmsSaveAS.Location,
                               btnScreenshot.Location)
        locat = PointToScreen(locat)
        ' The strip is hidden before the event is raised, so it is already closed when the owner
        ' handles the action; the other two strip items follow the same order.
        cmsSaveAS.Hide()
        RaiseEvent SaveAsClick(sender, e)
    End Sub

    Private Sub smiOpenFolder_Click(sender As Object, e As EventArgs)
        Dim locat As Point = If(cmsSaveAS.Visible, cmsSaveAS.Location,
                              btnScreenshot.Location)
        locat = PointToScreen(locat)
        cmsSaveAS.Hide()
        RaiseEvent OpenFolder(sender, e)
    End Sub

    Private Sub smiSaveToClip_Click(sender As Object, e As EventArgs)
        Dim locat As Point = If(cmsSaveAS.Visible, cmsSaveAS.Location,
                   btnScreenshot.Location)
        locat = PointToScreen(locat)
        cmsSaveAS.Hide()
        RaiseEvent SaveToClip(sender, e)
    End Sub

    Private Sub tsmiQuality_Click(sender As Object, e As EventArgs)
        Dim locat As Point = If(cmsQuality.Visible, cmsQuality.Location,
                           btnQuality.Location)
        locat = PointToScreen(locat)
        cmsQuality.Hide()
    End Sub

    Private Sub btnRotate_Click(sender As Object, e As EventArgs) Handles btnRotate.Click
        RaiseEvent AmendRotate(sender, e)
    End Sub

    Private Sub btnVolumn_Click(sender As Object, e As EventArgs) Handles btnVolumn.Click
        RaiseEvent VolumnDown(sender, e)
    End Sub

    Private Sub btnLock_Click(sender As Object, e As EventArgs) Handles btnLock.Click
        RaiseEvent LockScreen(sender, e)
    End Sub

    ''' <summary>
    ''' The buttons map crosswise: btnDown raises BottomUp and btnUp raises TopDown.
    ''' </summary>
    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        RaiseEvent BottomUp(sender, e)
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        RaiseEvent TopDown(sender, e)
    End Sub


    ''' <summary>
    ''' 切换画质
    ''' </summary>
    Private Sub btnDefinition_Click(sender As Object, e As EventArgs) Handles btnDefinition.Click
        ' Each button asks ChangeDefinition for a fixed level: this one always HD, btnVideo always
        ' LD.
        ChangeDefinition(quameVik.Android.ScreenshotDefinition.HD)
    End Sub

    Private Sub btnVideo_Click(sender As Object, e As EventArgs) Handles btnVideo.Click
        ChangeDefinition(quameVik.Android.ScreenshotDefinition.LD)
    End Sub

    ''' <summary>
    ''' 截屏完毕，判断是否已自动保存
    ''' </summary>
    Private Sub btnScreenshot_MoreClick(sender As Object, e As EventArgs)
        ' With quick handling on, the save goes straight to SaveAsClick; otherwise the save strip
        ' opens right under the button, offset by its height, for the user to choose.
        If m_device.AirModel.Screenshot.IsQuickHandle Then
            RaiseEvent SaveAsClick(sender, e)
        Else
            cmsSaveAS.Show(btnScreenshot, 0, btnScreenshot.Height)
        End If
    End Sub

    Private Sub frmActionMenu_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        ' The form fades to zero opacity instead of hiding, so Visible stays True; checking both
        ' strips keeps the bar from vanishing when focus moves into one of its own menus.
        If Not cmsSaveAS.ContainsFocus AndAlso Not cmsQuality.ContainsFocus Then
            Me.Opacity = 0.0
        End If

    End Sub

    Private Sub btnVideo_MoreClick(sender As Object, e As EventArgs)
    End Sub

    Private Sub frmActionMenu_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' When the bar is hidden, both strips are closed as well so neither is left floating
        ' alone.
        If Not Me.Visible Then
            If cmsSaveAS IsNot Nothing Then
                cmsSaveAS.Hide()
            End If

            If cmsQuality IsNot Nothing Then
                cmsQuality.Hide()
            End If
        End If
    End Sub

    Private Sub btnQuality_Click(sender As Object, e As EventArgs) Handles btnQuality.Click
        RaiseEvent ShowQuality(sender, e)
    End Sub

    Private Sub btnZoomOut_Click(sender As Object, e As EventArgs) Handles btnZoomOut.Click
        RaiseEvent ZoomOut(sender, e)
    End Sub
    Private Sub btnZoomIn_Click(sender As Object, e As EventArgs) Handles btnZoomIn.Click
        RaiseEvent ZoomIn(sender, e)
    End Sub


    ''' <summary>
    ''' 禁用控件取缩
    ''' </summary>
    Sub ForbidHandle(ByVal blnForbidHandle As Boolean)
        ' Set to True only on a big-endian host; on a little-endian host the video button ends up
        ' hidden and disabled.
        Dim blnEnableTranscribe As Boolean = False

        If Not System.BitConverter.IsLittleEndian Then
            blnEnableTranscribe = True
        End If
        ' Order matters: UserTranscribe sets the caption and enables btnVideo, then
        ' EnabledTranscribe overrides Visible and Enabled, so the button's state follows
        ' endianness while its caption follows the argument.
        UserTranscribe(blnForbidHandle)
        EnabledTranscribe(blnEnableTranscribe)

        ' True enables these ten buttons and False disables them; btnDefinition and btnQuality are
        ' left as they are.
        btnFull.Enabled = blnForbidHandle
        btnScreenshot.Enabled = blnForbidHandle
        btnRotate.Enabled = blnForbidHandle
        btnVolumn.Enabled = blnForbidHandle
        btnUp.Enabled = blnForbidHandle
        btnDown.Enabled = blnForbidHandle
        btnLock.Enabled = blnForbidHandle
        btnZoomIn.Enabled = blnForbidHandle
        btnZoomOut.Enabled = blnForbidHandle
        btnMenu.Enabled = blnForbidHandle
    End Sub

    ''' <summary>
    ''' 启用/禁止 转码
    ''' </summary>
    Sub UserTranscribe(ByVal blnUserTranscribe As Boolean)
        ' Only the caption depends on the argument; the button is enabled either way.
        If blnUserTranscribe Then
            btnVideo.Text = "转码开"
        Else
            btnVideo.Text = "转码关"
        End If
        btnVideo.Enabled = True

    End Sub
    ''' <summary>
    ''' 远程设备是否支持 转码
    ''' </summary>
    Sub EnabledTranscribe(ByVal blnEnabledTranscribe As Boolean)

        Me.btnVideo.Visible = blnEnabledTranscribe
        Me.btnVideo.Enabled = blnEnabledTranscribe
    End Sub

    ''' <summary>
    ''' 切换画质
    ''' </summary>
    Sub Definition(ByVal quality As quameVik.Android.ScreenshotDefinition)
        ' A value other than HD, SD or LD leaves the caption unchanged.
        Select Case quality
            Case quameVik.Android.ScreenshotDefinition.HD
                btnDefinition.Text = "高清"
            Case quameVik.Android.ScreenshotDefinition.SD
                btnDefinition.Text = "普清"
            Case quameVik.Android.ScreenshotDefinition.LD
                btnDefinition.Text = "标清"
        End Select
    End Sub

    ''' <summary>
    ''' 切换取得缩
    ''' </summary>
    Public Sub SwitchQuality(ByVal quality As quameVik.Android.ScreenshotDefinition)
        ' Marks exactly one item as current by storing the strings "True" and "False" in Tag, so
        ' readers must compare text rather than cast to Boolean; an unlisted value leaves all
        ' three tags as they were.
        Select Case quality
            Case quameVik.Android.ScreenshotDefinition.HD
                tsmiLD.Tag = "False"
                tsmiSD.Tag = "False"
                tsmiHD.Tag = "True"
            Case quameVik.Android.ScreenshotDefinition.SD
                tsmiLD.Tag = "False"
                tsmiSD.Tag = "True"
                tsmiHD.Tag = "False"
            Case quameVik.Android.ScreenshotDefinition.LD
                tsmiLD.Tag = "True"
                tsmiSD.Tag = "False"
                tsmiHD.Tag = "False"
        End Select

    End Sub

    ''' <summary>
    ''' 改变了尺寸
    ''' </summary>
    Private Sub frmActionMenu_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    End Sub

    ''' <summary>
    ''' Each click sets the width and icon first and then raises MenuClick exactly once; the close
    ''' icon goes with the width measured from btnMenu, the menu icon with the width reaching
    ''' btnFull.
    ''' </summary>
    Private Sub BtnMenu_Click(sender As Object, e As EventArgs) Handles btnMenu.Click
        ' With zero padding, btnMenu.Right is 357. A bar at any width other than 367 becomes 367.
        ' A bar at 367 becomes 488 when btnFull is visible, or 357 when it is not.
        If Me.Width <> btnMenu.Right + 10 + Me.Padding.Right Then
            Me.Width = btnMenu.Right + 10 + Me.Padding.Right
            btnMenu.IconImage = Global.SoldeLia.My.Resources.Resources.action_close
            RaiseEvent MenuClick(sender, e)
            Return
        End If
        ' With btnFull hidden this width is 10 short of the first branch's target, so the next
        ' click takes the first branch again and the bar keeps alternating.
        Dim locX As Integer = If(btnFull.Visible, btnFull.Right, btnMenu.Right) + Padding.Right
        Me.Width = locX
        btnMenu.IconImage = Global.SoldeLia.My.Resources.Resources.action_menu
        RaiseEvent MenuClick(sender, e)
    End Sub

    Private Sub BtnFull_Paint(sender As Object, e As EventArgs)

    End Sub
End Class
