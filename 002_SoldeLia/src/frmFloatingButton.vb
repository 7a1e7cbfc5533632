' Shows a small floating window that accepts files dropped on it and sends them to a connected
' device, keeping at most one such window in the shared mFLButton. ShowFlatingButton creates the
' form when none is alive and shows it, and opens the transfer guide beside it while
' AirSetting.ShowFloatingGuide is still unset. CloseFlatingButton and OnClosing close that guide
' and clear the shared reference. The constructor sizes the window to its screen, copies the
' background image and hooks Load, DragEnter and DragDrop; Load then shows that copy as the
' stretched background. The context menu items open the message center or hide the button.
Imports System.ComponentModel
Imports System.Threading
Imports quameVik
Imports quameVik.Android
Imports quameVik.CoreFoundation
Imports quameVik.Components

''' <summary>
''' The constructor is private, so within this class only ShowFlatingButton creates instances, and
''' that reference in mFLButton is what Instance returns.
''' </summary>
Public Class frmFloatingButton

#Region "字段"
    ''' <summary>
    ''' 单例模式 实例
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared mFLButton As frmFloatingButton

    '语言接口
    Private mLang As LanguageInterface
    'FB 视图
    Private mView As FlatingButtonView
    'FB 隐藏方向
    Private mConcealDirection As FlatingButtonConcealDirection
    'FB 正在移动中
    Private mIsMoving As Boolean
    'FB 正常时大小
    Private mFBMiniSize As Size
    'FB 展开时大小
    Private mFBMaxSize As Size
    'FB 贴边隐藏时的正常大小
    Private mFBInDockSize As Size
    'FB 贴边隐藏时展开大小
    Private mFBInDockMaxSize As Size
    'FB 定时器Time
    Private mTmSleepTime As Integer
    'FB 定时器IO 时间
    Private mTmSleepTimeForIOWait As Integer
    Private mIsActive As Boolean
    Private mTmTickCount As Integer

    '裁剪区域
    ''' <summary>
    ''' 正常大小模式下原始图标区域
    ''' </summary>
    ''' <remarks></remarks>
    Private mRawIconRect As Rectangle

    Private mFiledView_NotInDock_WiFiUpRect As Rectangle

    Private mFiledView_NotInDock_WiFiDownRect As Rectangle

    Private mFiledView_NotInDock_FLowUpRect As Rectangle

    Private mFiledView_NotInDock_FLowDownRect As Rectangle
    ''' <summary>
    ''' 贴边隐藏时的完整区域
    ''' </summary>
    ''' <remarks></remarks>
    Private mFieldView_InDock_WholeRect As Rectangle

    Private mFieldView_InDock_WiFiUpRect As Rectangle

    Private mFieldView_InDock_WiFiDownRect As Rectangle

    Private mFieldView_InDock_FlowUpRect As Rectangle

    Private mFieldView_InDock_FlowDownRect As Rectangle
    Private mFieldView_InDock_UnConnectedRect As Rectangle

    '鼠标状态
    Private mCloseMouseState As MouseStates
    Private mSwitchViewMouseState As MouseStates
    Private mTransfromMenuMouseState As MouseStates
    Private mTransfromWifiSwitchMouseState As MouseStates
    Private mTransfromFlowSwitchMouseState As MouseStates
    ''' <summary>
    ''' FB 变大 动画开始
    ''' </summary>
    ''' <remarks></remarks>
    Private mAnimationStartWidth As Integer
    Private mAnimationStartHeight As Integer
    Private mAnimationDuring As Integer
    '是否在执行 切换的动画
    Private mIsInAnimation As Boolean
    'Font
    Private mFont As Font
    'Forecolor
    Private mForeColorToMobile As Color
    Private mForeColorToPC As Color
    Private mForeColorBG As Color
    Private mNeedRedraw As Boolean

    ''' <summary>
    ''' 消息队列
    ''' </summary>
    ''' <remarks></remarks>
    Private mfifo As Queue(Of FlatingButtonDrawWindow)

    ''' <summary>
    ''' 消息队列写入线程对象
    ''' </summary>
    ''' <remarks></remarks>
    Private mThreadWriteQueue As Thread

#Region "绘制图片相关"
    ''' <summary>
    ''' Working copy of the background resource; DrawWindow hands this same object to
    ''' BackgroundImage, so anything drawn into it through mGraphicsShowWindow is what the window
    ''' shows.
    ''' </summary>
    Private mBmpShowWindow As Bitmap
    ''' <summary>
    ''' Stays bound to mBmpShowWindow for the form's life; replacing the bitmap without recreating
    ''' this Graphics would leave drawing aimed at the old image.
    ''' </summary>
    Private mGraphicsShowWindow As Graphics
    Private mBmpShowWindow2 As Bitmap
    Private mGraphicsShowWindow2 As Graphics
    Private mBmpZoomInShowAppIcon As Bitmap
    Private mGraphicsZoomInShowAppIcon As Graphics
    Private mBmpConnected As Bitmap
    Private mBmpUnConncted As Bitmap
    Private mRectSrcZoomInApp As Rectangle
    Private mGraphicsWindow As Graphics
#End Region

    '转入文件提示 窗口
    Private mFrmDraggingFileGuide As frmFloatingTransferGuide

    Private mTmpDragFileCount As Integer

    ''' <summary>
    ''' 系统 AIR 鼠标中键 处理 类 init
    ''' </summary>
    ''' <remarks></remarks>
    Private mAirMouseHook As AirMouseHook

    ''' <summary>
    ''' 是否处于 鼠标中间键移动
    ''' </summary>
    ''' <remarks></remarks>
    Private mIsMovingByMouseMiddle As Boolean

    ''' <summary>
    ''' 鼠标中间键变成十字图标，按下的坐标
    ''' </summary>
    ''' <remarks></remarks>
    Private mPtDownMiddleMouse As Point

    ''' <summary>
    ''' 鼠标中间键移动过程中时记录 .location
    ''' </summary>
    ''' <remarks></remarks>
    Private mPtCurrentLocationOnMouseMoveByMouseMiddle As Point

    ''' <summary>
    ''' 是否在绘制前景色文体
    ''' </summary>
    ''' <remarks></remarks>
    Private mIsInDrawing As Boolean

    Private mUseForeColorConfig As Boolean

    ''' <summary>
    ''' 保存移动设备上传输速度颜色
    ''' </summary>
    ''' <remarks></remarks>
    Private mForeColorConfig As Color

    Private mSpeedInfo As SpeedInfo
#End Region

    ''' <summary>
    ''' 初始化窗口
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub New(ByVal mSocket As AirSocket)

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        Me.mForeColorToMobile = Color.FromArgb(228, 75, 177)
        Me.mForeColorToPC = Color.FromArgb(0, 217, 255)
        Me.mForeColorBG = Color.White

        Language.Help.SetFontForControl(cmsFlatingButton)

        '设置语言接口
        Me.mLang = Language.CurrentLanguage

        ' Screen.GetBounds is given the location the form has before Location is assigned further
        ' down, so the screen measured is the one holding that starting point, not necessarily the
        ' one at FlatingButtonHelper.CurrentLocation.
        Dim inBounds As Rectangle = Screen.GetBounds(Me.Location)
        Dim aSmallButtonSize As Size = New Size(476, 276)

        ' The 476 by 276 size is kept unless either side exceeds the screen, in which case both
        ' sides become a third of the screen. On a 1024 by 768 screen 476 and 276 both fit, so the
        ' size stays 476 by 276. On a 400 by 300 screen 476 exceeds 400, so the size becomes 400 \
        ' 3 = 133 by 300 \ 3 = 100, with integer division dropping the remainder.
        If aSmallButtonSize.Width > inBounds.Width Or aSmallButtonSize.Height > inBounds.Height Then
            Me.mFBMiniSize = New Size((inBounds.Width \ 3), (inBounds.Height \ 3))
        Else
            Me.mFBMiniSize = aSmallButtonSize
        End If

        ' Fixed size for the edge-docked state, independent of the screen check above.
        Me.mFBInDockSize = New Size(56, 56)

        '初始化图片
        Me.mBmpShowWindow = New Bitmap(My.Resources.UIResources.FLBG_bg)
        ' New Bitmap copies the resource image, so drawing through mGraphicsShowWindow changes
        ' only the copy and leaves My.Resources.UIResources.FLBG_bg untouched.
        Me.mGraphicsShowWindow = Graphics.FromImage(Me.mBmpShowWindow)

        '设置大小
        Me.Size = Me.mFBMiniSize

        Me.Location = FlatingButtonHelper.CurrentLocation

        ' Load is raised from MyBase.OnLoad in the OnLoad override, and this handler draws the
        ' background then, after the constructor has finished.
        AddHandler Me.Load, AddressOf Me.OnFrmLoad
        ' Files dropped on the button are sent to the connected phone.
        Me.AllowDrop = True
        AddHandler Me.DragEnter, AddressOf Me.OnFrmDragEnter
        AddHandler Me.DragDrop, AddressOf Me.OnFrmDragDrop

    End Sub

    ''' <summary>
    ''' The base call is what raises Load; leaving it out would stop OnFrmLoad from running and the
    ''' background from being set.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>The guide beside the button telling to drop files on it, with its arrow.</summary>
    Public Sub ShowFloatingTransferGuide()
        ' A closed form is disposed, so a guide that was closed is rebuilt here instead of being
        ' shown again. MoveGuide runs before Show and BringArrow after it, so the guide appears
        ' already positioned.
        If mFrmDraggingFileGuide Is Nothing OrElse mFrmDraggingFileGuide.IsDisposed Then mFrmDraggingFileGuide = New frmFloatingTransferGuide()
        mFrmDraggingFileGuide.MoveGuide()
        mFrmDraggingFileGuide.Show()
        mFrmDraggingFileGuide.BringArrow()
    End Sub

    ''' <summary>
    ''' Works whether or not a guide exists, and always clears the field so the next
    ''' ShowFloatingTransferGuide builds a fresh one.
    ''' </summary>
    Public Sub CloseFloatingTransferGuide()
        If mFrmDraggingFileGuide IsNot Nothing AndAlso Not mFrmDraggingFileGuide.IsDisposed Then mFrmDraggingFileGuide.Close()
        mFrmDraggingFileGuide = Nothing
    End Sub

    Private Sub InitControls()
    End Sub

    Private Sub InitLayer()
    End Sub

    Private Sub OnFrmLoad(ByVal sender As Object, ByVal e As EventArgs)
        Me.DrawWindow()
    End Sub

    Private Sub InitSize()
    End Sub

    Private Sub InitLocation()
    End Sub

    Private Sub ReDrawWindow()
    End Sub

    ''' <summary>
    ''' The button's picture: its background image.
    ''' </summary>
    Private Sub DrawWindow()
        ' The stretch layout scales the bitmap to whatever size the constructor chose, so the
        ' image size need not match the window size.
        Me.BackgroundImage = Me.mBmpShowWindow
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    End Sub

    ''' <summary>
    ''' 获取或设置FB 管理单例模式实例
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property Instance() As frmFloatingButton
        Get
            ' Nothing until ShowFlatingButton has run, and again after the window closes, so
            ' callers must check before use.
            Return mFLButton
        End Get
    End Property

    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)
        ' The base runs first so that Closing handlers can cancel; a cancelled close keeps the
        ' guide open and the shared reference set.
        MyBase.OnClosing(e)
        If e.Cancel Then Return
        Me.CloseFloatingTransferGuide()
        ' Only cleared when the shared reference still points at this form, so closing an older
        ' instance cannot wipe a newer one.
        If mFLButton Is Me Then mFLButton = Nothing
    End Sub

    Private Sub OnFrmFBStateChange(ByVal sender As Object, ByVal e As FormClosingEventArgs)
    End Sub

    ''' <summary>
    ''' 获取或设置进度条进度
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Progress As Integer
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Shared Sub ShowFlatingButton()
        ' A missing or disposed instance is replaced, so calling this after the window was closed
        ' brings up a new one.
        If mFLButton Is Nothing OrElse mFLButton.IsDisposed Then mFLButton = New frmFloatingButton(Master.Socket)
        mFLButton.Show()
        ' The first time the button shows, the guide tells to drop files on it; AirSetting.ShowFloatingGuide keeps that it was shown.
        If Not AirSetting.ShowFloatingGuide Then
            ' The flag is set before the guide is shown, so a second call does not open it again
            ' while the flag stays set.
            AirSetting.ShowFloatingGuide = True
            mFLButton.ShowFloatingTransferGuide()
        End If
    End Sub

    Public Shared Sub CloseFlatingButton()
        If mFLButton Is Nothing Then Return
        ' Close runs OnClosing, which closes the guide and normally clears mFLButton already; the
        ' assignment after it clears the field in every case.
        mFLButton.Close()
        mFLButton = Nothing
    End Sub

    Public Shared Sub RefreshFlatingButtonView()
    End Sub

    Public Shared Function IsTransfering() As Boolean
        Return True
    End Function

    Private Sub LoadLanguage()
    End Sub

    Private Sub ApplyUIConfig()
    End Sub

    Private Sub UpdateSystemConfig()
    End Sub

    Private Sub InitRects()
    End Sub

    Private Sub InitBitmaps()
    End Sub

    Private Sub InitFont()
    End Sub

    Private Sub RegisterEvents()
    End Sub

    Private Sub UnRegisterEvents()
    End Sub

    Private Sub StartMainForm()
        ' An empty page name only brings the message center forward, without moving to settings.
        Me.ShowMainForm("")
    End Sub

    Private Sub ReStart()
    End Sub

    Private Sub SwitchView()
    End Sub

    Private Sub TransfromMenuToMini()
    End Sub

    Private Sub SwitchFromDockToMin()
    End Sub

    Private Sub OnMouseEnterTimerTick(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub OnMouseMoveTimerTick(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub StartAnimation()
    End Sub

    Private Sub StopAnimation()
    End Sub

    Private Sub OnCheckLocationTimerTick(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub OnFrmMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
    End Sub

    Private Sub OnFrmMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
    End Sub

    Private Sub OnFrmMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
    End Sub

    Private Sub OnFrmMouseEnter(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub OnFrmMouseLeave(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub OnFrmDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub OnAirMouseHookAction(ByVal sender As Object, ByVal e As MouseEventWithAction)
    End Sub

    Private Sub OnFrmDragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        ' Only file lists get the Copy effect; any other data keeps the default effect of none, so
        ' the drop is refused and OnFrmDragDrop is not raised for it.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>Files dropped on the button go to the phone that is connected, through its file window.</summary>
    Private Sub OnFrmDragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        ' TryCast gives Nothing when the dropped data is not a string array, which the check below
        ' treats as nothing to send.
        Dim strFiles() As String = TryCast(e.Data.GetData(DataFormats.FileDrop), String())
        ' When several devices are connected, the first in AirSocket.Devices order receives the
        ' files; FirstOrDefault gives Nothing when none is connected.
        Dim dev As AirDevice = AirSocket.Devices.FirstOrDefault(Function(d) d.Connected)
        ' With no files or no connected device the drop is ignored and the guide stays open.
        If strFiles Is Nothing OrElse strFiles.Length = 0 OrElse dev Is Nothing Then Return
        ' The guide is closed only once a send is about to start, since dropping a file means its
        ' hint was followed.
        Me.CloseFloatingTransferGuide()
        frmAndroidFileBase.SendFiles(Nothing, dev, strFiles)
    End Sub

    Private Sub smiOpenMainForm_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.StartMainForm()
    End Sub

    Private Sub smiOpenSetting_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.ShowMainForm("Settings")
    End Sub

    Private Sub smiHideFlatingButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Goes through the shared CloseFlatingButton so the singleton reference is cleared along
        ' with the window.
        CloseFlatingButton()
    End Sub

    Private Sub smiHideFlatingButtonAlways_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub smiMarginConceal_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub smiTopMost_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub cmsFlatingButton_Closed(ByVal sender As Object, ByVal e As ToolStripDropDownClosedEventArgs)
    End Sub

    Private Sub cmsFlatingButton_Opened(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub OnAirConnectStateChanged(ByVal sender As Object, ByVal e As AirEventArgs)
    End Sub

    Private Sub OnFLBtnConnectStateChanged()
    End Sub

    ''' <summary>
    ''' Brings the main window forward, with the settings window over it when page is "Settings".
    ''' </summary>
    Private Sub ShowMainForm(ByVal page As String)
        Dim center As frmMsgCenter = frmMain.MsgCenter
        ' Returns without showing anything when frmMain has no message center yet.
        If center Is Nothing Then Return
        center.ShowMsgCenter()
        ' Settings is opened after ShowMsgCenter so the settings view sits on the already visible
        ' message center; any other page name just shows the center.
        If page = "Settings" Then center.GotoSettings()
    End Sub

    Private Sub smiTransparencyNo_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub smiTransparency90_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub smiTransparency80_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub smiTransparency70_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub smiTransparency50_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub smiTransparency25_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub SetTransparency(ByVal value As Integer)
    End Sub

    Private Sub UpdateMouseState(ByVal pt As Point, ByVal state As MouseStates)
    End Sub

    Private Sub OnAirUnreadMsgChanged(ByVal sender As Object, ByVal e As AirUnreadMsgArgs)
    End Sub

    Private Sub UpdateView()
    End Sub

    Private Sub ChangeView(ByVal view As FlatingButtonView, ByVal direction As FlatingButtonConcealDirection)
    End Sub

    Private Sub RefreshView()
    End Sub

    Private Sub ChangeViewWithAnimation(ByVal view As FlatingButtonView, ByVal direction As FlatingButtonConcealDirection)
    End Sub

    Private Sub StartDockAnimation()
    End Sub

    Private Sub StopDockAnimation()
    End Sub

    Private Sub DockToEdge(ByVal direction As FlatingButtonConcealDirection)
    End Sub

    Private Sub ShowFromEdge(ByVal direction As FlatingButtonConcealDirection)
    End Sub

    Private Sub SetConcealDirection(ByVal direction As FlatingButtonConcealDirection)
    End Sub

    Private Sub UpdateConcealRects(ByVal direction As FlatingButtonConcealDirection)
    End Sub

    Private Function IsInScreen(ByVal pt As Point) As Boolean
        Return True
    End Function

    Private Sub InitFieldViewRects()
    End Sub

    Private Sub ClearWindow()
    End Sub

    Private Sub DrawNormalView()
    End Sub

    Private Sub DrawDockView()
    End Sub

    Private Sub DrawButton(ByVal text As String, ByVal state As MouseStates, ByVal rect As Rectangle)
    End Sub

    Private Sub DrawImageInRect(ByVal img As Image, ByVal rect As Rectangle)
    End Sub

    Private Sub DrawMaxView()
    End Sub

    Private Sub UpdateLayer()
    End Sub

    Private Sub DrawBackground(ByVal img As Image)
    End Sub

#Region "文件传输状态 "

    Private Sub OnMobileTransferAndroidFileCompleted(ByVal sender As Object, ByVal e As AirFileArgs)
    End Sub

    Private Sub OnTransferAndroidTaskCompleted(ByVal Task As MultiThreadDownloadItem)
    End Sub

    ''' <summary>
    ''' 根据多线程传输任务取回手机传输实例
    ''' </summary>
    ''' <param name="Task"></param>
    ''' <remarks></remarks>
    Private Function GetAirDeviceFromAndroidTask(ByVal Task As MultiThreadDownloadItem) As AirDevice
        '取出 AirDevice 进行对应
        Dim LstAdv As List(Of AirDevice) = AirSocket.Devices

        ' Returns Nothing at once for a missing or empty device list.
        If LstAdv Is Nothing OrElse LstAdv.Count = 0 Then Return Nothing
        For Each Adv As AirDevice In LstAdv
            ' Devices are matched by name against the task's Sender, and the first match in list
            ' order wins. For devices named A, B and B with Sender B, the first B is returned;
            ' with Sender C no device matches and the function returns Nothing.
            If Adv.Name = Task.Sender Then
                Return Adv
            End If
        Next

        Return Nothing
    End Function

    Private Sub OnTransferAndroidTaskFileCompleted(ByVal sender As Object, ByVal e As MultiThreadDownloadEventArgs)
    End Sub

    Private Sub OnTransferAndroidTaskFileFailure(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
    End Sub

#End Region

    ''' <summary>
    ''' Holds the two measured speeds side by side, WiFiSpeed and FlowSpeed, as Long values.
    ''' </summary>
    Private Class SpeedInfo
        Public WiFiSpeed As Long
        Public FlowSpeed As Long

        Public ReadOnly Property Percent As Integer
            Get
                Return 0
            End Get
        End Property
    End Class

End Class
