' Shows devices as rows of the ObjectListView lvwDev and sends dropped files to them. InitControls
' creates the mDevices map and then calls SetInterface, which adds each device in mAirDevices
' through AddDevice. AddDevice and RemoveDevice keep mDevices (USBKey to name) in step with the
' list's objects, and BeforeFormClose stores that map in AirProfile.DeviceItems. Typing in
' txtSearch re-filters the rows on one column. A file drop picks the device under the cursor, or
' else the selected one, and SendFiles hands it and the files to a background thread, which
' marshals phone transfers back to the UI thread.
Imports System.IO
Imports quameVik.Components
Imports quameVik.Android
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports System.Drawing.Imaging
Imports BrightIdeasSoftware
Imports quameVik.CoreFoundation
Imports System.ComponentModel

Public Class frmDeviceListViewBase
    Inherits tbBaseGuiForm

#Region "成员变量"
    Protected ITEM_WIDTH As Integer
    Protected ITEM_HEIGHT As Integer
    Protected OUTER_ITEM_WIDTH As Integer
    Protected OUTER_ITEM_HEIGHT As Integer

    ''' <summary>
    ''' 第一排序的方法名称
    ''' </summary>
    Protected PRIMARY_SORT_GETTER_NAME As String
    ''' <summary>
    ''' 第二排序的方法名称
    ''' </summary>
    Protected SECONDARY_SORT_GETTER_NANE As String
    ''' <summary>
    ''' 第三排序的方法名称
    ''' </summary>
    Protected THIRD_SORT_GETTER_NAME As String

    ''' <summary>
    ''' 最后传输时间
    ''' </summary>
    Protected LAST_TRANSFER_TIME As String

    ''' <summary>
    ''' 过滤的列
    ''' </summary>
    Protected FILTER_COLUMN_INDEX As Integer

    Protected SECONDARY_FILTER_COLUMN_INDEX As Integer

    ' 设备缩略图
    Private imlThumb_Small As ImageList = New System.Windows.Forms.ImageList
    Private imlThumb_Large As ImageList = New System.Windows.Forms.ImageList

    '设备名所占宽度
    Protected mrectDeviceName As Rectangle
    ''设备名字体
    Protected mContentFont As Font
    ''发消息图
    Protected mSendImage As Image
    ''删除图
    Protected mDeleteImage As Image
    ''删除按钮右边距
    Protected mDeleteRight As Integer
    Protected mSendButtonState As ImageState
    Protected mSendButtonMouseStates As MouseStates
    Protected mItemButtonMouseStates As MouseStates
    Protected mDeleteButtonMouseStates As MouseStates

    '右边 发消息
    Protected mSendButtonMargin As Integer
    '发消息文本范围
    Protected mSendMessageRect As Rectangle
    ''右边删除图范围
    Protected mDeleteRect As Rectangle
    ''昵称范围
    Protected mNicknameRect As Rectangle

    ''' <summary>
    ''' Raised only by SelectDevice, carrying the current SelectedDevice.
    ''' </summary>
    Public Event OnSelectDevice As EventHandler(Of AirEventArgs)
    Public Event OnDeleteEvent As EventHandler(Of AirEventArgs)

    ''' <summary>
    ''' 当前
    ''' </summary>
    Protected mCurrentHoverItem As OLVListItem

    '绘制设备
    Protected mItemRenderer As DeviceRendererBase

    Protected mItemPadding As Rectangle

    '搜索空白
    Protected mSearchEmptyOverlay As EmptySearchResultOverlay

    ''' <summary>
    ''' key:usbKey   value:Name
    ''' </summary>
    Protected mDevices As Dictionary(Of String, String)

    ''' <summary>
    ''' 未选择 边框
    ''' </summary>
    Protected mNotSelectedPen As Pen

    ''' <summary>
    ''' 已选择 边框
    ''' </summary>
    Protected mSelectedPen As Pen

    Private mDeviceNames As Dictionary(Of String, String)

    ''' <summary>
    ''' 是否已经初始化List view
    ''' </summary>
    ''' <remarks></remarks>
    Private blnIsInitListView As Boolean


#End Region

#Region "事件"

    ''' <summary>
    ''' Set by SendFiles on the UI thread before its worker starts, and read by SelectDevice; it
    ''' stays Nothing until a send or a subclass sets it.
    ''' </summary>
    Public Property SelectedDevice As AirDevice

#End Region

#Region "构造"
    ''' <summary>
    ''' Runs the base constructor and then the designer setup.
    ''' </summary>
    Public Sub New(user As AirUser)
        MyBase.New()
        InitializeComponent()

    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "重载事件"

    ''' <summary>
    ''' 表单加载事件
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub InitControls()
        '加载基本控件
        MyBase.InitControls()
        ' Must be created before SetInterface below, because AddDevice reads mDevices; if it were
        ' created later, the first device added would throw a NullReferenceException.
        mDevices = New Dictionary(Of String, String)
        CreateDeviceList()

        InitAllFont(Me)
        ' The search box would take on the title panel's transparent text colour, which hid what was typed.
        txtSearch.ForeColor = Color.Black

        mContentFont = New System.Drawing.Font("微软雅黑", 12)
        SetInterface()
        ' Overridable hook that runs after the list holds the initial devices; the base version
        ' does nothing.
        IntiData()

        quameVik.Components.Localisation.Translate(Me)
    End Sub

    Protected Overridable Sub IntiData()


    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        ' AddDevice skips Nothing devices, devices with no USBKey and repeated keys, so the list
        ' holds at most one row per USBKey.
        For Each dev In mAirDevices.Values
            AddDevice(dev)
        Next

        ' Registers Panel_DragEnter and Panel_DragDrop as this form's file-drop handlers through
        ' tbDropHandler.
        Dim du As Integer = New quameVik.Components.tbDropHandler().DropFilesHandle(Me, AddressOf Panel_DragEnter, AddressOf Panel_DragDrop)

    End Sub

    ''' <summary>
    ''' 即将关闭
    ''' </summary>
    ''' <param name="pblnCancelClose"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        ' Stores the USBKey-to-name map of the listed devices before the base close logic runs.
        AirProfile.DeviceItems = Me.mDevices
        MyBase.BeforeFormClose(pblnCancelClose)

    End Sub

#End Region

#Region "设备列表    xx"

    ''' <summary>
    ''' 创建ListView
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overridable Function CreateListView(ByVal imlSmall As ImageList, ByVal imlLarge As ImageList,
                                    Optional ByVal lvw As ObjectListView = Nothing, Optional ByVal allowDrag As Boolean = True) As ObjectListView

        ' A list passed in is set up in place and returned; without one, a new ObjectListView is
        ' made.
        If lvw Is Nothing Then
            lvw = New ObjectListView
        End If

        ' The settings below are bracketed by BeginUpdate and the EndUpdate further down, so the
        ' list redraws once; the two calls must stay paired.
        lvw.BeginUpdate()

        lvw.Font = New Font("Microsoft YaHei UI", 15)
        lvw.ForeColor = Color.FromArgb(255, 0, 0, 0)
        lvw.GridLines = True
        lvw.MultiSelect = False
        ' Tile view together with OwnerDraw set further down leaves the drawing of items to the
        ' owner-draw handlers.
        lvw.View = View.Tile
        lvw.ItemHeight = 18
        lvw.TabIndex = 0
        lvw.UseCompatibleStateImageBehavior = False
        lvw.Dock = DockStyle.Fill
        lvw.HeaderStyle = ColumnHeaderStyle.Clickable
        ' This later assignment wins over the earlier True, so grid lines end up off.
        lvw.GridLines = False
        lvw.HeaderUsesThemes = False
        lvw.HeaderWordWrap = True
        lvw.CellEditUseWholeCell = True

        lvw.CellEditActivation = True
        lvw.AllowColumnReorder = True
        lvw.AllowDrop = True
        lvw.AutoArrange = True
        lvw.FullRowSelect = True
        lvw.BackColor = Color.White
        lvw.OwnerDraw = True
        ' Takes the family of the font set above, so this line has to stay after the lvw.Font
        ' assignment.
        lvw.EmptyListMsgFont = New Font(lvw.Font.FontFamily, 10)

        ' Adds the single column whose getter returns the row object itself.
        Dim col As OLVColumn = lvw.AddCol(False, True, "")
        Dim dictFunc As Dictionary(Of OLVListItem, String) = New Dictionary(Of OLVListItem, String)

        ' Both branches return an empty string, so this column shows no text for any row.
        col.AspectToStringConverter = Function(value As Object)
                                          Dim olv As OLVListItem = TryCast(value, OLVListItem)

                                          If olv IsNot Nothing Then
                                              Return ""
                                          Else
                                              Return ""
                                          End If


                                      End Function

        ' Returns the row object as an AirDevice, or Nothing when the row holds some other type.
        col.AspectGetter = Function(value As Object)
                               Dim dev As AirDevice = TryCast(value, AirDevice)
                               Return dev

                           End Function

        ' AddHandler is not guarded, so calling CreateListView again on the same list attaches
        ' these handlers a second time.
        AddHandler lvw.Paint, AddressOf lvw_Paint

        AddHandler lvw.MouseMove, AddressOf Me.lvw_MouseMoveItem

        lvw.EndUpdate()


        Return lvw

    End Function

    Private Sub lvw_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs)
    End Sub

    ''' <summary>
    ''' Writes the object's type name to debug output and returns the fixed text "description" for
    ''' any column; obj must not be Nothing, since its GetType is read.
    ''' </summary>
    Protected Function GetToolTip(col As OLVColumn, obj As Object) As String


        Debug.Print(obj.GetType.ToString())


        Return "description"
    End Function
    Private Sub lvw_MouseMoveItem(lvw As System.Windows.Forms.ListView, e As System.Windows.Forms.MouseEventArgs)
    End Sub
    Private Sub Thumb_ImageLoaded(sender As System.Object, e As ImageEventArgs)
    End Sub

#Region "lvw listview ListViewItem Sorter"

    Public Sub lvw_BeforeLabelEdit(sender As Object, e As LabelEditEventArgs)
        ' DirectCast throws an InvalidCastException when the sender is not a tbListView, and
        ' e.Item must be a valid index into its items.
        Dim lvw As tbListView = DirectCast(sender, tbListView)

        Dim lvi As ListViewItem = lvw.Items(e.Item)

    End Sub

    Protected Overridable Sub lvw_BeforeSorting(sender As Object, e As BeforeSortingEventArgs)
    End Sub

    Private Sub ShowRenameDialog(lvw As tbListView, strName As String)
        ' Both the window text and the title use the localised text for the key "Overall54".
        Dim dlg As New AirRenameDialog With {
            .Text = LanguageTextHelper.GetText("Overall54"),
            .TitleText = LanguageTextHelper.GetText("Overall54")}

        Select Case dlg.ShowDialog(strName, Me)
            Case DialogResult.Cancel
        End Select

    End Sub

    Protected Sub lvw_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs)
        Dim lvw As tbListView = DirectCast(sender, tbListView)
        Dim lvi As ListViewItem = lvw.Items(e.Item)
        ' The edited row must carry an AirDevice in its Tag; when it does not, a "Failed" dialog
        ' is shown and the handler returns.
        Dim dev As AirDevice = TryCast(lvi.Tag, AirDevice)

        If dev Is Nothing Then
            quameVik.Components.AirDialog.ShowDialog("Failed", quameVik.Components.AirDialog.DialogButtonsMode.One, "", 220, Me)
            Return
        End If

        lvw.EndUpdate()


    End Sub

    Protected Sub lvw_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim lvw As tbListView = DirectCast(sender, tbListView)
        ' GetItemAt returns Nothing over empty space, and the handler returns early in that case.
        Dim lvi As ListViewItem = lvw.GetItemAt(e.X, e.Y)

        If lvi Is Nothing Then
            Return
        End If


    End Sub

    Protected Sub lvw_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim objlvw As tbListView = DirectCast(sender, tbListView)
        Dim lvi As ListViewItem = objlvw.GetItemAt(e.X, e.Y)
    End Sub

    Protected Sub lvw_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    ''' <summary>
    ''' mouseLocation is in screen coordinates. It is converted to list client coordinates, which
    ''' the hit test uses as they are.
    ''' </summary>
    Protected Sub OnClickItem(mouseLocation As Point)
        Dim pntnew As Point = lvwDev.PointToClient(mouseLocation)
        Dim item As OLVListItem = lvwDev.GetItemAt(pntnew.X, pntnew.Y)

        If item IsNot Nothing Then
            ' Takes the first sub-item of the hit row; its Tag must not be Nothing, since its type
            ' is printed.
            Dim subItemClicked As OLVListSubItem = item.GetSubItem(0)

            If subItemClicked IsNot Nothing Then
                Debug.Print(subItemClicked.Tag.GetType().ToString())


            End If


        End If

    End Sub

    ''' <summary>
    ''' 选择项改变
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub lvw_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
#End Region

    ''' <summary>
    ''' 编辑时候
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub lvw_CellEditStarting(sender As Object, e As CellEditEventArgs)
    End Sub
    ''' <summary>
    ''' 编辑完成
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub lvw_CellEditFinished(sender As Object, e As CellEditEventArgs)
    End Sub
    ''' <summary>
    ''' 编辑验证
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub lvw_CellEditValidating(sender As Object, e As CellEditEventArgs)
    End Sub

    Public Sub AddListViewItem(lvw As ListView, lstItem As List(Of ListViewItem))
    End Sub

    Private Sub UpdateListView(lvw As System.Windows.Forms.ListView)
    End Sub

    ''' <summary>
    ''' Returns a new empty ListViewItem whatever the arguments.
    ''' </summary>
    Protected Function CreatePhotoLibListViewItem(strLibName As String, isLarge As Boolean, Optional ByVal blnShowPath As Boolean = False, Optional ByVal blnFavorite As Boolean = False, Optional strSrcPathOnPhone As String = "") As ListViewItem

        Dim lvi As New ListViewItem

        Return lvi
    End Function

    Private Sub lvw_DrawItem(sender As System.Object, e As System.Windows.Forms.DrawListViewItemEventArgs)

    End Sub

    ''' <summary>
    ''' 创建圆角矩形
    ''' </summary>
    ''' <param name="rect"></param>
    ''' <param name="cornerRadius"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function CreateRoundedRectanglePath(rect As Rectangle, cornerRadius As Integer) As GraphicsPath
        ' Each corner is an arc in a square of side 2×cornerRadius. For rect (0,0,100,40) and
        ' cornerRadius 5, the top-right arc sits in the 10×10 box at (90,0), sweeping from 270°
        ' through 90° to end at (100,5), while the next line starts at (100,10). GraphicsPath
        ' joins such gaps with straight segments, so the result is one closed outline. The caller
        ' owns the returned path and should dispose it.
        Dim path As GraphicsPath = New GraphicsPath()
        path.AddLine(rect.X + cornerRadius, rect.Y, rect.Right - cornerRadius * 2, rect.Y)
        path.AddArc(rect.Right - cornerRadius * 2, rect.Y, cornerRadius * 2, cornerRadius * 2, 270, 90)
        path.AddLine(rect.Right, rect.Y + cornerRadius * 2, rect.Right, rect.Y + rect.Height - cornerRadius * 2)
        path.AddArc(rect.Right - cornerRadius * 2, rect.Bottom - cornerRadius * 2, cornerRadius * 2, cornerRadius * 2, 0, 90)
        path.AddLine(rect.Right - cornerRadius * 2, rect.Bottom, rect.X + cornerRadius, rect.Bottom)
        path.AddArc(rect.X, rect.Bottom - cornerRadius * 2, cornerRadius * 2, cornerRadius * 2, 90, 90)
        path.AddLine(rect.X, rect.Bottom - cornerRadius * 2, rect.X, rect.Y + cornerRadius * 2)
        path.AddArc(rect.X, rect.Y, cornerRadius * 2, cornerRadius * 2, 180, 90)
        path.CloseFigure()
        Return path
    End Function

    Protected Overridable Sub DrawListviewItem(sender As Object, e As DrawListViewItemEventArgs)


    End Sub

    ''' <summary>
    ''' 创建列表元素
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateListViewItem(dev As AirDevice) As OLVListItem

        ' Wraps the device as the row object; the item is not added to any list here.
        Dim lvi As OLVListItem = New OLVListItem(dev)


        Return lvi

    End Function


    ''' <summary>
    ''' 添加设备
    ''' </summary>
    ''' <param name="dev"></param>
    ''' <remarks></remarks>
    Public Sub AddDevice(dev As AirDevice)
        ' Keyed by USBKey, as RemoveDevice reads it; a device already listed is not added twice.
        If dev Is Nothing OrElse dev.USBKey Is Nothing OrElse mDevices.ContainsKey(dev.USBKey) Then Return
        ' The map is updated before the list, and OnItemAdded runs only for devices that were
        ' actually added, not for skipped ones.
        mDevices(dev.USBKey) = dev.Name
        lvwDev.AddObject(dev)
        OnItemAdded()
    End Sub


    Public Sub RemoveDevice(dev As AirDevice)

        ' dev and its USBKey must not be Nothing, since Dictionary.ContainsKey throws an
        ' ArgumentNullException on a Nothing key; an unknown key leaves both the map and the list
        ' unchanged.
        If mDevices.ContainsKey(dev.USBKey) Then
            mDevices.Remove(dev.USBKey)

            lvwDev.RemoveObject(dev)
        End If

    End Sub

    Public Sub ClearDevices()
        ' Clears the map and empties the list together, so the two stay in step.
        mDevices.Clear()
        lvwDev.SetObjects(Nothing)
    End Sub


    ''' <summary>
    ''' 添加设备时
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub OnItemAdded()
    End Sub


    Private Sub UpdateListViewItem(lvw As ObjectListView, lvi As OLVListItem, dev As AirDevice)
    End Sub


    ''' <summary>
    ''' Returns an empty Rectangle for any input; GetAvatarExtent below does the same.
    ''' </summary>
    Protected Function GetButtonExtent(rectItemBound As Rectangle, intMargin As Integer) As Rectangle
        Return New Rectangle()
    End Function

    ''' <summary>
    ''' 获取头像的区域
    ''' </summary>
    ''' <param name="rectItemBound"></param>
    ''' <param name="intMargin"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetAvatarExtent(rectItemBound As Rectangle, intMargin As Integer) As Rectangle
        Return New Rectangle()
    End Function

    Protected Overridable Sub OnRefresh()
    End Sub

    ''' <summary>
    ''' Delegates to the overridable OnRefresh, which does nothing in this class.
    ''' </summary>
    Protected Overridable Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        OnRefresh()
    End Sub


#End Region


#Region "Loading"

    Protected Sub ShowLoading()

    End Sub

    Protected Sub HideLoading()

    End Sub

#End Region

#Region "搜索"

    Protected Overridable Sub OnSearch()

    End Sub

    Protected Sub Search_TextChanged(sender As System.Object, e As System.EventArgs)
        ' Re-filters on every text change, with no delay.
        DoSearch(txtSearch.Text)
    End Sub

    Private Sub FilterListView(lvw As ObjectListView, strText As String)
        ' FILTER_COLUMN_INDEX is 0, the Integer default, unless a subclass sets it.
        FilterListViewColumn(lvw, strText, FILTER_COLUMN_INDEX)
    End Sub

    ''' <summary>
    ''' Shows the objects whose text in that column holds strText, all of them for an empty text. The
    ''' filter stays on the list, so the objects it is given later are narrowed too.
    ''' </summary>
    Private Sub FilterListViewColumn(lvw As ObjectListView, strText As String, intColumnIndex As Integer)
        ' The column at that index must exist and be an OLVColumn, otherwise the indexer or CType
        ' throws.
        Dim col As OLVColumn = CType(lvw.Columns(intColumnIndex), OLVColumn)
        ' InStr with CompareMethod.Text ignores case and returns a 1-based position, so a result
        ' above 0 means the text was found; for example, column text "Pixel 7" and search "pix"
        ' give 1, and the row is shown. Appending "" turns a Nothing value into an empty string.
        lvw.ModelFilter = New ModelFilter(Function(o) InStr(col.GetStringValue(o) & "", strText, CompareMethod.Text) > 0)
        ' For an empty search the filter stays attached but is switched off, so every object is
        ' shown.
        lvw.UseFiltering = strText <> ""
    End Sub

    Private Sub DoSearch(strText As String)
        FilterListView(lvwDev, strText)
        ' Runs after the filter is applied, so overrides see the filtered rows.
        OnSearch()
    End Sub

    Private Function MatchContact(contact As Contact, strText As String) As Boolean
        Return True
    End Function

    Private Sub Search_Completed(sender As System.Object, e As System.EventArgs)
    End Sub

#End Region

#Region "返回"

    Protected Overridable Sub OnBack()


    End Sub


#End Region

#Region "拖拽"
    Protected Overridable Sub Panel_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Accepts the drag only when a non-empty file list is offered; otherwise the effect is not
        ' changed here.
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            Dim mStrFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
            If mStrFiles.Length > 0 Then
                e.Effect = DragDropEffects.All
            End If
        End If
    End Sub

    ''' <summary>
    ''' 拖动文件后释放
    ''' 检查文件大小
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub Panel_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then Return
        Dim strFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        ' The device under the drop, else the selected one.
        Dim pnt As Point = lvwDev.PointToClient(New Point(e.X, e.Y))
        ' The drop point arrives in screen coordinates and is converted to list client coordinates
        ' for the hit test.
        Dim item As OLVListItem = lvwDev.GetItemAt(pnt.X, pnt.Y)
        ' Either source is cast with TryCast, so a row holding anything other than an AirDevice
        ' yields Nothing and the drop is ignored.
        Dim dev As AirDevice = TryCast(If(item IsNot Nothing, item.RowObject, lvwDev.SelectedObject), AirDevice)
        If dev Is Nothing OrElse strFiles Is Nothing OrElse strFiles.Length = 0 Then Return
        SendFiles(dev, strFiles)
    End Sub

    Private Sub Item_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs)
    End Sub

    Public Sub SendFiles(dev As AirDevice, strFiles() As String)
        ' Stored on the UI thread before the worker starts, so the worker itself never writes it.
        SelectedDevice = dev
        ' Packs the device at index 0 and the files at index 1; SendFilesThread reads them back in
        ' that order.
        StartThread(AddressOf SendFilesThread, New Object() {dev, strFiles})
    End Sub

    ''' <summary>
    ''' 显示状态
    ''' </summary>
    ''' <param name="strText"></param>
    ''' <remarks></remarks>
    Protected Sub ShowGoUnlock(strText As String, dev As AirDevice, blnIsFolder As Boolean)

    End Sub

    Private Sub StartThread(threadStart As Threading.ParameterizedThreadStart, state As System.Object)
        ' A background thread does not keep the process alive once the foreground threads end, so
        ' an unfinished send stops when the application exits.
        Dim thd As New Threading.Thread(threadStart) With {.IsBackground = True}
        thd.Start(state)
    End Sub

    ''' <summary>
    ''' state: the device and the files. A nearby computer is offered the files.
    ''' </summary>
    Private Sub SendFilesThread(state As System.Object)
        Dim arr() As Object = CType(state, Object())
        ' Nearby devices are checked first and sent directly from this worker thread.
        Dim nearby As NearbyDevice = TryCast(arr(0), NearbyDevice)
        If nearby IsNot Nothing Then
            NearbyHelper.Nearby.SendFiles(nearby, CType(arr(1), String()))
            Return
        End If
        ' A phone: the files go through its file window, which shows them in its transfer list.
        Dim dev As AirDevice = CType(arr(0), AirDevice)
        ' BeginInvoke queues the call on the form's UI thread and returns without waiting; it
        ' needs the form's handle to exist. The owner is passed as Nothing when it does not
        ' implement IApplication.
        Me.BeginInvoke(New MethodInvoker(Sub() frmAndroidFileBase.SendFiles(TryCast(Me.Owner, quameVik.Components.IApplication), dev, CType(arr(1), String()))))
    End Sub
#End Region


    ''' <summary>
    ''' 选择
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub SelectDevice()

        ' Raised with the current SelectedDevice, which is Nothing if none has been set yet.
        RaiseEvent OnSelectDevice(Me, New AirEventArgs With
                                  {.Device = SelectedDevice})

    End Sub

    Protected Sub btnViewList_Click(sender As Object, e As EventArgs) Handles btnViewList.Click
        OnClickViewList()
    End Sub

    Protected Overridable Sub OnClickViewList()
        ' For a form shown with ShowDialog, setting DialogResult closes it with Cancel as the
        ' result.
        Me.DialogResult = DialogResult.Cancel

    End Sub

End Class
