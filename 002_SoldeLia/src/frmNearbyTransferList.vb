' Lists the tasks of a shared download queue that come from one task source and lets the user
' start, stop, reorder, delete and open them. InitControls takes the queue, sets up the grid and
' menus, then InitQueue subscribes to the queue's add, start, progress and completion events, each
' run through InUIThread, and loads the tasks already queued. Every row holds its download item in
' Tag, and UpdateRow writes the name, size and state cells from it, so the three columns
' InitOthers adds must exist before rows are built. The buttons and menus work on the rows
' GetSelectedRows collects. Closing while the queue still holds tasks hides the form, stops the
' tasks, deletes their part files and disposes the form, and disposal removes the queue handlers.
Option Strict On

Imports System.IO
Imports System.Runtime.InteropServices.Marshal

Imports quameVik.PhoneExt.DbExtensions
Imports quameVik.Android
Imports quameVik.Components
Imports quameVik.CoreFoundation
Imports quameVik.Core


''' <summary>
''' 下载记录窗体
''' </summary>
''' <remarks></remarks>
Public Class frmNearbyTransferList
    Inherits quameVik.Components.tbBaseGuiForm

#Region "私有变量"

    ''' <summary>
    ''' Set in InitControls; every start, stop, delete and sort change, and every event that feeds
    ''' the rows, goes through this one queue object.
    ''' </summary>
    Private mDownloadManager As quameVik.CoreFoundation.MultiThreadDownload

    ''' <summary>
    ''' 是否允许停止时触发相关事件
    ''' </summary>
    ''' <remarks></remarks>
    Private mAllowStopEvent As Boolean

    '是否支持安装到用户目录 默认不支持
    Private mInstallToUserPath As Boolean

    Private mNewTaskIds As List(Of Long)

    Private mAddedTaskIds As List(Of Long)

    Private mLastSize As Drawing.Size

#End Region

    Private mApp As quameVik.Components.IApplication

    Public Event OnCancel As EventHandler(Of quameVik.CoreFoundation.DataTransferEventArgs)

    Public Event OnStop As EventHandler(Of quameVik.CoreFoundation.DataTransferEventArgs)

    Public Event OnStart As EventHandler(Of quameVik.CoreFoundation.DataTransferEventArgs)

    Public Event OnTaskCountChange As EventHandler(Of quameVik.CoreFoundation.DataTransferEventArgs)

    ''' <summary>
    ''' 下载记录
    ''' </summary>
    ''' <param name="device"></param>
    ''' <remarks></remarks>
    Public Sub New()
        ' Leaves ConnectDevice as Nothing; OnDownloaded calls LoadDeviceValue on it after a
        ' successful task, so that path needs a device set through the property first.
        Me.New(Nothing)
    End Sub

    Public Sub New(ByVal device As AirDevice)
        ' 此调用是设计器所必需的。
        InitializeComponent()

        Me.ConnectDevice = device
    End Sub

#Region "初始化"

    ''' <summary>
    ''' 初始化窗体内的控件
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub InitControls()
        ' Must be assigned before InitQueue, which this method calls last and which subscribes to
        ' this object's events.
        Me.mDownloadManager = quameVik.CoreFoundation.MultiThreadDownload.Instance()

        Me.dgvItem.ReadOnly = True
        Me.dgvItem.AllowUserToResizeRows = False
        Me.dgvItem.AllowUserToDeleteRows = False
        Me.dgvItem.AllowUserToAddRows = False
        Me.dgvItem.AllowUserToResizeColumns = False

        Me.dgvItem.RowHeadersVisible = False

        Me.dgvItem.MultiSelect = True

        Me.dgvItem.RowTemplate.Height = 82

        ' With generation off, the grid has only the three columns InitOthers adds, in the order
        ' UpdateRow fills them.
        Me.dgvItem.AutoGenerateColumns = False

        ' Only the download menu is attached here; the error menu's items are translated below as
        ' well.
        Me.dgvItem.ContextMenuStrip = Me.menuDownload

        ' The designer's texts are the language's keys; the menus' items are no controls.
        quameVik.Components.Localisation.Translate(Me)
        ' Both menus are walked as one sequence, so each item's designer text is swapped for its
        ' translation.
        For Each item As ToolStripItem In Me.menuDownload.Items.Cast(Of ToolStripItem)().Concat(Me.menuDownloadError.Items.Cast(Of ToolStripItem)())
            item.Text = TranslateData(item.Text)
        Next

        ' Runs last so the grid and queue are ready before existing tasks are turned into rows.
        Me.InitQueue()
    End Sub

    ''' <summary>
    ''' 设置窗体与设备相关的界面，主题，布局等
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetInterface()
        Me.InitButtonState()

        Me.InitOthers()
    End Sub

    Private Sub InitButtonState()
        ' Both buttons start disabled.
        Me.btnStop.Enabled = False
        Me.btnStart.Enabled = False


    End Sub

    ''' <summary>
    ''' The columns: name, size, state.
    ''' </summary>
    Private Sub InitOthers()
        Me.dgvItem.ColumnHeadersVisible = False
        ' Empty header texts, with headers hidden; column 0 takes the remaining width and the size
        ' and state columns keep their default width.
        Me.dgvItem.Columns.Add("colName", "")
        Me.dgvItem.Columns.Add("colSize", "")
        Me.dgvItem.Columns.Add("colState", "")
        Me.dgvItem.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    ''' <summary>
    ''' Follows the download queue (once InitControls has it), starting with the tasks already queued.
    ''' </summary>
    Private Sub InitQueue()
        ' The handlers are kept in locals because RemoveHandler on Dispose needs the same delegate
        ' instances. If InformationExtend is not a download item, TryCast yields Nothing, which
        ' AddTaskRow ignores.
        Dim added As TaskChangedHandler = Sub(info) Me.InUIThread(Sub() Me.OnDownloadEnqueue(Me, TryCast(info.InformationExtend, MultiThreadDownloadItem)))
        Dim started As TaskChangedHandler = Sub(info) Me.InUIThread(Sub() Me.OnDownloadStart(Me, TryCast(info.InformationExtend, MultiThreadDownloadItem)))
        ' Progress and completion do not update one row; they re-render every row, so the cost
        ' grows with the row count.
        Dim progress As MultiThreadDownloadHandler = Sub(info) Me.InUIThread(AddressOf Me.RefreshAllRows)
        Dim completed As MultiThreadDownloadCompletedHandler = Sub(sender, e) Me.InUIThread(AddressOf Me.RefreshAllRows)
        AddHandler Me.mDownloadManager.TaskAdd, added
        AddHandler Me.mDownloadManager.TaskStart, started
        AddHandler Me.mDownloadManager.DownloadItemCallBack, progress
        AddHandler Me.mDownloadManager.DownloadItemCompleted, completed
        ' The queue outlives the list: a list disposed of stops following it.
        AddHandler Me.Disposed, Sub()
                                    RemoveHandler Me.mDownloadManager.TaskAdd, added
                                    RemoveHandler Me.mDownloadManager.TaskStart, started
                                    RemoveHandler Me.mDownloadManager.DownloadItemCallBack, progress
                                    RemoveHandler Me.mDownloadManager.DownloadItemCompleted, completed
                                End Sub

        ' Loading after subscribing means a task can be both reported by TaskAdd and found in the
        ' queue's lists; AddTaskRow skips an item already held by a row's Tag, so it appears once.
        Me.LoadDownloadData()
    End Sub

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
        ' With nothing pending the close goes ahead; otherwise it is cancelled and the form is
        ' hidden and cleaned up instead.
        If Me.HasTransfering Then
            pblnCancelClose = True

            MyBase.Visible = False

            ' StopAllClickHandler calls the callback right after its Stop calls, so part files are
            ' deleted and the form disposed, which also detaches the queue handlers, in this
            ' order.
            Me.StopAllClickHandler(Sub()

                                       Me.RemoveTempFileClickHandler()

                                       Me.Dispose()

                                   End Sub)

        End If
    End Sub


    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStart.Click
        ' Rows without a download item and tasks already in the Succeed state are skipped; every
        ' other selected task is passed to Start.
        For Each row As DataGridViewRow In Me.dgvItem.SelectedRows()
            Dim item As quameVik.CoreFoundation.MultiThreadDownloadItem = TryCast(row.Tag, quameVik.CoreFoundation.MultiThreadDownloadItem)
            If item IsNot Nothing AndAlso item.State <> MultiThreadDownloadState.Succeed Then
                mDownloadManager.Start(item)
            End If
        Next

    End Sub

    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStop.Click
        Dim selectedRows As New List(Of DataGridViewRow)
        Me.GetSelectedRows(selectedRows)
        ' Stopping never asks about files; rows without a download item are skipped.
        For Each row As DataGridViewRow In selectedRows
            mDownloadManager.Stop(TryCast(row.Tag, quameVik.CoreFoundation.MultiThreadDownloadItem))
        Next
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click

        Dim selectedRows As New List(Of DataGridViewRow)
        Me.GetSelectedRows(selectedRows)
        ' Nothing selected means no dialog at all.
        If selectedRows.Count = 0 Then
            Return
        End If

        ' A single selected row without a download item returns here silently, with no dialog.
        If selectedRows.Count = 1 Then
            Dim item As quameVik.CoreFoundation.MultiThreadDownloadItem = TryCast(selectedRows(0).Tag, quameVik.CoreFoundation.MultiThreadDownloadItem)
            If item IsNot Nothing Then

                Dim tipText As String = L.Str2130
                Dim deleteFile As String = L.Str1221

                ' An unfinished task gets a different prompt; a finished one gets a different
                ' check-box text. The check box's answer comes back in chkResult.
                If item.State <> quameVik.CoreFoundation.MultiThreadDownloadState.Succeed Then
                    tipText = L.Str2132
                Else
                    deleteFile = L.Str1252
                End If

                Dim chkResult As Boolean = False
                Dim DialogResultNo As DialogResult
                DialogResultNo = tbMessageBox.ShowCheckBox(Me, L.Str2131, tipText, deleteFile, L.Str1043, chkResult, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
                If DialogResultNo = DialogResult.Yes Then
                    ' RemoveTask runs under a waiting form; the check box decides, through
                    ' createArgs, whether files are removed with the task.
                    ActionHelper.ShowWaitingForm(Me, Sub(action As ActionFuncType)
                                                         Me.RemoveTask(selectedRows, MultiThreadDownloadDeleteFileArgs.createArgs(quameVik.CoreFoundation.Folder.GetTempFolder(), chkResult))
                                                     End Sub)
                End If
            End If
            Return
        End If

        If MessageBox.Show(Me, TranslateData("确定要删除所选下载记录吗？"), TranslateData("多条记录"), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            Dim args As MultiThreadDownloadDeleteFileArgs = Nothing
            ' Answering No here leaves args as Nothing, so the tasks are stopped and deleted from
            ' the queue but their files stay. Example: three rows, Yes then No, gives three Stop
            ' and Delete calls and no file deletion.
            If MessageBox.Show(Me, L.Str1222, L.Str1221, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                args = MultiThreadDownloadDeleteFileArgs.onlyFullFile(quameVik.CoreFoundation.Folder.GetTempFolder())
            End If


            ActionHelper.ShowWaitingForm(Me, Sub(action As ActionFuncType)
                                                 Me.RemoveTask(selectedRows, args)
                                             End Sub)

        End If
    End Sub

    Private Sub btnMoveUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMoveUp.Click
        Dim selectedRows As New List(Of DataGridViewRow)
        Me.GetSelectedRows(selectedRows)
        If selectedRows.Count <> 1 Then
            Return
        End If

        Dim item As quameVik.CoreFoundation.MultiThreadDownloadItem = TryCast(selectedRows(0).Tag, quameVik.CoreFoundation.MultiThreadDownloadItem)
        ' A task whose Sort ends in 0 cannot move up and one ending in 9 cannot move down, so
        ' moves stay inside one block of ten values. Example: Sort 23 moves to 22, while Sort 20
        ' stays.
        If item Is Nothing OrElse item.Sort Mod 10 = 0 Then
            Return
        End If

        Me.MoveTask(item, -1)
    End Sub

    ''' <summary>
    ''' Appends to the given list without clearing it, in grid order rather than selection order;
    ''' with blnOnlySelected False it returns every row.
    ''' </summary>
    Private Sub GetSelectedRows(ByRef rows As List(Of DataGridViewRow), Optional ByVal blnOnlySelected As Boolean = True)
        If rows Is Nothing Then
            rows = New List(Of DataGridViewRow)
        End If

        For Each row As DataGridViewRow In Me.dgvItem.Rows
            If blnOnlySelected AndAlso Not row.Selected Then
                Continue For
            End If
            rows.Add(row)
        Next
    End Sub

    Private Function CheckTransferArgs(ByVal e As quameVik.CoreFoundation.DataTransferEventArgs) As Boolean
        Return True
    End Function

    Private Sub btnMoveDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMoveDown.Click
        Dim selectedRows As New List(Of DataGridViewRow)
        Me.GetSelectedRows(selectedRows)
        If selectedRows.Count <> 1 Then
            Return
        End If

        Dim item As quameVik.CoreFoundation.MultiThreadDownloadItem = TryCast(selectedRows(0).Tag, quameVik.CoreFoundation.MultiThreadDownloadItem)
        If item Is Nothing OrElse item.Sort Mod 10 = 9 Then
            Return
        End If

        Me.MoveTask(item, 1)
    End Sub
#End Region

#Region "菜单操作"

    Private Sub tsmiOpenExplorer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiOpenExplorer.Click
        Dim selectedItems As New List(Of DataGridViewRow)
        Me.GetSelectedRows(selectedItems)
        If selectedItems.Count <> 1 Then
            Return
        End If

        Dim item As quameVik.CoreFoundation.MultiThreadDownloadItem = TryCast(selectedItems(0).Tag, quameVik.CoreFoundation.MultiThreadDownloadItem)
        If item Is Nothing Then
            Return
        End If

        ' Starts from the file's folder. If that folder is missing but a file has that path, it
        ' goes one level up, e.g. "D:\a\b.txt" as the folder path gives "D:\a".
        Dim desktopPath As String = System.IO.Path.GetDirectoryName(item.FileName())

        If System.IO.Directory.Exists(desktopPath) Then

        ElseIf System.IO.File.Exists(desktopPath) Then
            desktopPath = System.IO.Path.GetDirectoryName(desktopPath)
            ' A drive root such as "C:\" keeps its backslash, since trimming it would leave "C:",
            ' which means the drive's current folder rather than its root.
            If desktopPath.Length = 3 AndAlso desktopPath.Chars(1) = ":"c AndAlso desktopPath.Chars(2) = "\"c Then

            Else
                desktopPath = desktopPath.TrimEnd("\"c)
            End If
        End If

        If System.IO.Directory.Exists(desktopPath) Then
            ' OpenDirectory gets the file's full path, so a folder opens only while the file
            ' itself, or a folder of that name, exists.
            Me.OpenDirectory(item.FileName())
            Return
        End If
    End Sub

    Private Sub tsmiDeleteItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiDeleteItem.Click
        ' This goes through the grid's DeleteSelectRow, not RemoveTask, so no Stop or Delete call
        ' on the queue is made here.
        Me.dgvItem.DeleteSelectRow()
    End Sub

    Private Sub tsmiJoinQQ_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiJoinQQ.Click
    End Sub

    Private Sub dgvItem_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgvItem.KeyDown
        If e.KeyCode = Keys.Delete Then
            Me.dgvItem.DeleteSelectRow()
        End If

    End Sub

    Private Sub dgvItem_CellMouseDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvItem.CellMouseDoubleClick
        Return
    End Sub

#End Region

#Region "通知"
    Private Sub HandleNotify(ByVal sender As Object, ByVal e As EventArgs)


    End Sub
#End Region

#Region "TAB button"
#Region "open right W"

    Private Sub dgvItem_TextActionClick(ByVal sender As Object, ByVal e As CellButtonEventArgs) Handles dgvItem.TextActionClick
        ' CType, unlike TryCast, throws InvalidCastException if the row's Tag holds something
        ' other than a download item.
        Dim item As quameVik.CoreFoundation.MultiThreadDownloadItem = CType(e.DataGridViewRow.Tag, quameVik.CoreFoundation.MultiThreadDownloadItem)

        Me.ShowItemDetail(e.DataGridViewRow, item)
    End Sub

    Private Sub ShowItemDetail(ByVal row As DataGridViewRow, ByVal item As quameVik.CoreFoundation.MultiThreadDownloadItem)
    End Sub

    Private Sub dgvItem_BtnHandleClick(ByVal sender As Object, ByVal e As CellButtonEventArgs) Handles dgvItem.BtnHandleClick
    End Sub
#End Region
#End Region

#Region "菜单及按钮"

    Private Sub tsmiShowError_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiShowError.Click
        Dim selectedItems As New List(Of DataGridViewRow)
        Me.GetSelectedRows(selectedItems)
        If selectedItems.Count <> 1 Then
            Return
        End If

        Dim item As quameVik.CoreFoundation.MultiThreadDownloadItem = TryCast(selectedItems(0).Tag, quameVik.CoreFoundation.MultiThreadDownloadItem)
        ' The message appears only for a single selected task in the Failed state with a non-blank
        ' error message.
        If item Is Nothing OrElse Not (item.State = quameVik.CoreFoundation.MultiThreadDownloadState.Failed) OrElse String.IsNullOrWhiteSpace(item.ErrorMessage) Then
            Return
        End If

        MessageBox.Show(item.ErrorMessage)
    End Sub


    Private Sub timiTunesDowmload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles timiTunesDowmload.Click
    End Sub

    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpen.Click

        Dim selectedItems As New List(Of DataGridViewRow)
        Me.GetSelectedRows(selectedItems)
        If selectedItems.Count <> 1 Then
            Return
        End If

        Dim item As quameVik.CoreFoundation.MultiThreadDownloadItem = TryCast(selectedItems(0).Tag, quameVik.CoreFoundation.MultiThreadDownloadItem)
        If item Is Nothing Then
            Return
        End If

        ' Same path walk as the explorer menu item, but here the resulting folder itself is
        ' opened.
        Dim desktopPath As String = System.IO.Path.GetDirectoryName(item.FileName())

        If System.IO.Directory.Exists(desktopPath) Then

        ElseIf System.IO.File.Exists(desktopPath) Then
            desktopPath = System.IO.Path.GetDirectoryName(desktopPath)
            If desktopPath.Length = 3 AndAlso desktopPath.Chars(1) = ":"c AndAlso desktopPath.Chars(2) = "\"c Then

            Else
                desktopPath = desktopPath.TrimEnd("\"c)
            End If
        End If

        If System.IO.Directory.Exists(desktopPath) Then
            Me.OpenDirectory(desktopPath)
            Return
        End If
    End Sub
#End Region

#Region "数据库操作"


    Private Sub HandleDatabaseChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
#End Region

#Region "数据加载"
    Private Sub HandleDataLoaded(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
#End Region


    Private Sub HandleListRefresh(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub HandleListClear(ByVal sender As Object, ByVal e As EventArgs)

    End Sub


    Private Sub HandleTaskAdded(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub HandleTaskRemoved(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub ReloadRows(ByVal action As ActionFuncType)
        ' An empty grid skips the refresh; otherwise every row is re-rendered.
        If Me.dgvItem.Rows.Count = 0 Then
            Return
        End If
        Me.RefreshAllRows()
    End Sub

#Region "下载任务操作"

    ''' <summary>
    ''' Re-renders each row from its Tag; rows without a download item are left as they are by
    ''' UpdateRow.
    ''' </summary>
    Private Sub RefreshAllRows()
        For Each row As DataGridViewRow In Me.dgvItem.Rows
            Me.UpdateRow(row)
        Next
    End Sub

    Public Sub LoadDownloadData()
        Dim listTask As New List(Of quameVik.CoreFoundation.MultiThreadDownloadItem)

        ' The waiting tasks first, then the running ones.
        listTask.AddRange(Me.mDownloadManager.WaitingList)
        listTask.AddRange(Me.mDownloadManager.DownloadingList)

        ' Each task is inserted at index 0 in turn, which reverses the order. Example: waiting A,
        ' B and downloading C give rows C, B, A from the top.
        Me.AddDownloadTask(listTask, True, True)

    End Sub

    Public Sub AddDownloadTask(ByRef listTask As List(Of quameVik.CoreFoundation.MultiThreadDownloadItem), Optional ByVal blnInsertBegin As Boolean = False, Optional ByVal blnLoadFronDB As Boolean = False)
        For Each item As quameVik.CoreFoundation.MultiThreadDownloadItem In listTask
            ' With blnInsertBegin each task goes to the top, reversing the list's order; otherwise
            ' tasks are appended in order.
            Me.AddTaskRow(item, If(blnInsertBegin, 0, -1))
        Next
    End Sub

    ''' <summary>
    ''' One row per task of a nearby computer (TaskSource.AirDroid); a task already listed is left.
    ''' </summary>
    Private Sub AddTaskRow(ByVal item As quameVik.CoreFoundation.MultiThreadDownloadItem, Optional ByVal index As Integer = -1, Optional ByVal blnSelect As Boolean = False)
        ' Only tasks of this one source are listed, and duplicates are found by reference, not by
        ' name or path.
        If item Is Nothing OrElse item.SelfDefineInfomation.EnumTaskSource <> TaskSource.AirDroid Then Return
        For Each r As DataGridViewRow In Me.dgvItem.Rows
            If r.Tag Is item Then Return
        Next
        Dim row As New DataGridViewRow()
        row.CreateCells(Me.dgvItem)
        row.Tag = item
        Me.UpdateRow(row)
        ' Any negative or too large index appends. Example: with 5 rows, index 9 becomes 5.
        If index < 0 OrElse index > Me.dgvItem.Rows.Count Then index = Me.dgvItem.Rows.Count
        Me.dgvItem.Rows.Insert(index, row)
        ' Set after insertion; since the grid allows several selected rows, earlier selections
        ' stay.
        row.Selected = blnSelect
    End Sub

    Private Sub OnDownloadBytes(ByVal sender As Object, ByVal e As quameVik.CoreFoundation.MultiThreadDownloadEventArgs)

    End Sub

    Private Sub OnDownloadStart(ByVal sender As Object, ByVal item As quameVik.CoreFoundation.MultiThreadDownloadItem)
        ' A started task not yet listed is appended at the end, then every row is refreshed so the
        ' other tasks' states show too.
        Me.AddTaskRow(item)
        Me.RefreshAllRows()
    End Sub

    Private Sub OnDownloadBegin(ByVal sender As Object, ByVal item As quameVik.CoreFoundation.MultiThreadDownloadItem)


    End Sub

#End Region

    ''' <summary>
    ''' 所有操作都是暂停，删除，停止制作工具
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="item"></param>
    ''' <remarks></remarks>
    Public Sub OnTaskUpdate(ByVal sender As Object, ByVal item As quameVik.CoreFoundation.DataTransferEventArgs)
    End Sub

    Private Sub OnDownloadEnqueue(ByVal sender As Object, ByVal item As quameVik.CoreFoundation.MultiThreadDownloadItem)
        ' A newly queued task goes to the top and is selected.
        Me.AddTaskRow(item, 0, True)
    End Sub

    ''' <summary>
    ''' 开始下载
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub OnDownloading(ByVal sender As Object, ByVal e As quameVik.CoreFoundation.DataTransferEventArgs)


    End Sub

    ''' <summary>
    ''' 下载完成
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub OnDownloaded(ByVal sender As Object, ByVal e As quameVik.CoreFoundation.DataTransferEventArgs)
        Dim tempItem As MultiThreadDownloadItem = TryCast(e.Tag, MultiThreadDownloadItem)
        If tempItem Is Nothing Then
            Return
        End If
        ' Only a successful task makes the connected device reload its values; other states, or a
        ' Tag that is not a download item, do nothing.
        If tempItem.State = MultiThreadDownloadState.Succeed Then
            Me.ConnectDevice.LoadDeviceValue()
        End If

    End Sub

    Private Function GetRowTipText(ByVal row As DataGridViewRow, ByVal e As quameVik.CoreFoundation.DataTransferEventArgs) As String
        Return Nothing

    End Function

    Public Sub RemoveOneRow(ByVal args As quameVik.CoreFoundation.DataTransferEventArgs)
    End Sub

#Region "任务操作"

    ''' <summary>
    ''' Stops and removes the tasks of the rows, with their rows; args, when given, says which files go too.
    ''' </summary>
    Private Sub RemoveTask(ByVal rows As List(Of DataGridViewRow), Optional ByVal args As MultiThreadDownloadDeleteFileArgs = Nothing)
        ' For each row: stop, delete from the queue, then delete files if args is given. Rows
        ' without a download item only lose their grid row.
        For Each row As DataGridViewRow In rows
            Dim item As quameVik.CoreFoundation.MultiThreadDownloadItem = TryCast(row.Tag, quameVik.CoreFoundation.MultiThreadDownloadItem)
            If item IsNot Nothing Then
                Me.mDownloadManager.Stop(item)
                Me.mDownloadManager.Delete(item)
                If args IsNot Nothing Then args.DeleteFiles(item)
            End If
            ' The row is removed through InUIThread, and only if it is still in a grid, so a row
            ' already taken out is not removed twice.
            Me.InUIThread(Sub() If row.DataGridView IsNot Nothing Then Me.dgvItem.Rows.Remove(row))
        Next
    End Sub

    ''' <summary>
    ''' Swaps the place of the item with the task step places before (negative) or after it, and stores the order.
    ''' </summary>
    Private Sub MoveTask(ByVal item As quameVik.CoreFoundation.MultiThreadDownloadItem, ByVal step1 As Integer)
        ' Looks for the task whose Sort equals the target place; if several match, the last one in
        ' grid order is swapped.
        Dim other As quameVik.CoreFoundation.MultiThreadDownloadItem = Nothing
        For Each row As DataGridViewRow In Me.dgvItem.Rows
            Dim task As quameVik.CoreFoundation.MultiThreadDownloadItem = TryCast(row.Tag, quameVik.CoreFoundation.MultiThreadDownloadItem)
            If task IsNot Nothing AndAlso task.Sort = item.Sort + step1 Then other = task
        Next
        ' Swap example: item at 13, step -1; the task at 12 gets 13 and the item gets 12. With no
        ' task at 12 the item moves alone.
        If other IsNot Nothing Then other.Sort = item.Sort
        item.Sort = item.Sort + step1

        Dim infos As New List(Of MultiThreadDownloadItemInfo)
        infos.Add(item.ItemInfo)
        If other IsNot Nothing Then infos.Add(other.ItemInfo)
        ' Both changed orders are handed to the queue; rows are not moved in the grid, since
        ' RefreshAllRows only rewrites cells.
        Me.mDownloadManager.SaveSort(infos)
        Me.RefreshAllRows()
    End Sub

    ''' <summary>
    ''' Stops every task of the list, then runs whenStopped.
    ''' </summary>
    Private Sub StopAllClickHandler(ByVal whenStopped As Action)
        Dim rows As New List(Of DataGridViewRow)
        ' Takes every row, selected or not; rows without a download item still pass Nothing to
        ' Stop.
        Me.GetSelectedRows(rows, False)
        For Each row As DataGridViewRow In rows
            Me.mDownloadManager.Stop(TryCast(row.Tag, quameVik.CoreFoundation.MultiThreadDownloadItem))
        Next
        If whenStopped IsNot Nothing Then whenStopped()
    End Sub

    ''' <summary>
    ''' Deletes the part files of the tasks that did not finish.
    ''' </summary>
    Private Sub RemoveTempFileClickHandler()
        Dim rows As New List(Of DataGridViewRow)
        Me.GetSelectedRows(rows, False)
        ' Built with False, so the file choice here matches the unchecked check box in btnDelete;
        ' only tasks not in the DownloadSucceed state have files deleted.
        Dim args As MultiThreadDownloadDeleteFileArgs = MultiThreadDownloadDeleteFileArgs.createArgs(quameVik.CoreFoundation.Folder.GetTempFolder(), False)
        For Each row As DataGridViewRow In rows
            Dim item As quameVik.CoreFoundation.MultiThreadDownloadItem = TryCast(row.Tag, quameVik.CoreFoundation.MultiThreadDownloadItem)
            If item IsNot Nothing AndAlso item.State <> TaskState.DownloadSucceed Then args.DeleteFiles(item)
        Next
    End Sub

    ''' <summary>
    ''' Opens the folder in the file manager; a file's path opens its folder.
    ''' </summary>
    Private Sub OpenDirectory(ByVal path As String)
        If System.IO.File.Exists(path) Then path = System.IO.Path.GetDirectoryName(path)
        ' Process.Start on a folder path opens it with the shell; if neither a file nor a folder
        ' exists, nothing happens.
        If System.IO.Directory.Exists(path) Then Process.Start(path)
    End Sub

    Public Sub RefreshList()
        Me.RefreshAllRows()
    End Sub

#End Region

#Region "属性"

    Public Property ConnectDevice As AirDevice

    Public Property mApplication As quameVik.Components.IApplication
        Get
            Return Me.mApp
        End Get
        Set(ByVal value As quameVik.Components.IApplication)
            Me.mApp = value
        End Set
    End Property

    Public ReadOnly Property TaskCount As Integer
        Get
            ' Counts the whole queue, not the rows of this list, so tasks of other sources are
            ' included.
            Return Me.mDownloadManager.GetCount()
        End Get
    End Property

    Public ReadOnly Property HasTransfering As Boolean
        Get
            Dim count As Integer = Me.mDownloadManager.GetDownloadingCount()
            ' True when anything is downloading, or when the queue holds more tasks than are
            ' downloading. Example: 0 downloading of 2 gives 2 > 0, True; 0 of 0 gives False.
            Return count > 0 OrElse Me.mDownloadManager.GetCount() > count
        End Get
    End Property

    Private Sub UpdateTaskPercent(ByVal percent As Integer)

    End Sub
#End Region

    Private Sub OnDownloadFail(ByVal sender As Object, ByVal item As quameVik.CoreFoundation.MultiThreadDownloadItem)
    End Sub

    Private Function GetStateImage(ByVal item As quameVik.CoreFoundation.MultiThreadDownloadItem) As Image
        Return Nothing
    End Function

    ''' <summary>
    ''' 下载完一个文件后触发的事件
    ''' 可用于弹窗口之类的功能
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="item"></param>
    ''' <remarks></remarks>
    Public Sub OnTaskHasDownloadSucceed(ByVal sender As Object, ByVal item As quameVik.CoreFoundation.MultiThreadDownloadItem)
    End Sub

    ''' <summary>
    ''' The state's text, in the words of the file windows' transfer rows.
    ''' </summary>
    Private Function GetStatusText(ByVal value As Integer) As String
        ' The value is compared by number against TaskState, while UpdateRow passes the item's own
        ' state enum, so the two enums' numeric values must agree. Stopping and Stopped both read
        ' as paused; any value not listed reads as failed.
        Select Case CType(value, TaskState)
            Case TaskState.Waiting
                Return GetMultiLanguage("file_waiting", "waiting")
            Case TaskState.Downloading
                Return GetMultiLanguage("file_receiving", "receiving")
            Case TaskState.Stopping, TaskState.Stopped
                Return GetMultiLanguage("DownloadPaused", "paused")
            Case TaskState.DownloadSucceed
                Return GetMultiLanguage("file_done", "done")
            Case TaskState.DeleteWaiting
                Return GetMultiLanguage("file_cancelled", "cancelled")
            Case Else
                Return GetMultiLanguage("file_receive_failed", "failed")
        End Select
    End Function

    Private Function GetStatistics() As TaskStatistics
        Return Nothing


    End Function

    Private Function GetStatisticsOf(ByVal rows As List(Of DataGridViewRow)) As TaskStatistics
        Return Nothing
    End Function

    Private Function GetSelectedStatistics() As TaskStatistics
        Return Nothing
    End Function

    Private Function GetRunningCount() As Integer
        Return 0
    End Function

    Private Sub RefreshButtonState()

    End Sub

    ''' <summary>
    ''' 获取下载错误文本提示。
    ''' </summary>
    ''' <param name="info"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetErrorText(ByVal info As MultiThreadDownloadItemInfo) As String
        Dim err As String = ""
        ' Nothing or no error gives an empty string. An error code not listed leaves the reason
        ' empty but still formats it with the exception message.
        If info IsNot Nothing AndAlso info.Error <> MultiThreadDownloadError.None Then
            Select Case info.Error
                Case MultiThreadDownloadError.DeviceRefuseConnect
                    err = L.Str1508
                Case MultiThreadDownloadError.AccessDeviceFail
                    err = L.Str1509
                Case MultiThreadDownloadError.SaveToTempPathFail
                    err = L.Str1510
                Case MultiThreadDownloadError.RenameFileFail
                    err = L.Str1511
            End Select

            err = L.I(L.Str1512, err, info.ExceptionMessage)
        End If
        Return err
    End Function


    Private Function GetRowValues() As Object()
        Return Nothing
    End Function

    Private Function GetDownloadingRows() As List(Of DataGridViewRow)
        Return Nothing
    End Function

    Private Function GetInstallTag(ByVal args As InstallArgs) As Object
        Return Nothing


    End Function

    Private Sub ResetView()
    End Sub

    Private Sub ShowStatistics(ByVal stats As TaskStatistics)

    End Sub

    Private Sub SetButtonsEnabled(ByVal blnStart As Boolean, ByVal blnStop As Boolean, ByVal blnDelete As Boolean)
    End Sub

    Private Function HasInstalledRow(ByVal args As InstallArgs) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Shows the row's task: its name, bytes received of its size, and its state.
    ''' </summary>
    Private Sub UpdateRow(ByVal row As DataGridViewRow)
        Dim item As quameVik.CoreFoundation.MultiThreadDownloadItem = TryCast(row.Tag, quameVik.CoreFoundation.MultiThreadDownloadItem)
        If item Is Nothing Then Return
        row.Cells(0).Value = item.ItemName
        ' Raw numbers, with no unit formatting, e.g. "512 / 2048".
        row.Cells(1).Value = String.Format("{0} / {1}", item.ReceiveSize, item.ResourceSize)
        row.Cells(2).Value = Me.GetStatusText(CInt(item.State))
    End Sub


    Private Class TaskStatistics
        Public TotalCount As Integer


        Public RunningCount As Integer


        Public WaitingCount As Integer


        Public FinishedCount As Integer
    End Class
End Class
