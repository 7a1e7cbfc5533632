Imports System.Drawing
Imports System.Windows.Forms
Imports quameVik.Components
Imports System.Drawing.Drawing2D
Imports quameVik.Android
''' <summary>
''' Every property here is auto-implemented, so setting one does not repaint the row. The owning
''' grid has to invalidate the row itself for a change to show.
''' </summary>
Public Class tbDataGridViewDeviceRow
    Inherits tbProcessRow
#Region "自定义属性"
    ''' <summary>
    ''' These three events use plain EventHandler, so handlers get no payload beyond sender and
    ''' EventArgs.
    ''' </summary>
    Public Event AddFriendEvent As EventHandler
    Public Event OpenFile As EventHandler
    Public Event GotoAirMirror As EventHandler
    ''' <summary>
    ''' 普通时的背景色
    ''' </summary>
    Public Property tbBackgroundImage As Image

    ''' <summary>
    ''' 分割线样式
    ''' </summary>
    Public Property tbSplit As String

    ''' <summary>
    ''' 选择时的背景色
    ''' </summary>
    Public Property tbSelectBackgroundImage As Image

    ''' <summary>
    ''' 前置小图标
    ''' </summary>
    Public Property tbIcon As Image

    ''' <summary>
    ''' 标题
    ''' </summary>
    Public Property tbTitle As String

    ''' <summary>
    ''' 标注
    ''' </summary>
    Public Property tbRemark As String

    ''' <summary>
    ''' 设备状态
    ''' </summary>
    Public Property tbDeviceStatues As AirDeviceStatus

    ''' <summary>
    ''' 设备连接是否使用Wifi
    ''' </summary>
    Public Property tbUseWifi As AirDeviceStatus
    ''' <summary>
    ''' 消息数量
    ''' </summary>
    Public Property tbBadgeNumber As Integer

    ''' <summary>
    ''' 是否绘制设备状态
    ''' </summary>
    Public Property tbDrawDeviceStatus As Boolean = True

    ''' <summary>
    ''' 是否显示添加好友
    ''' </summary>
    Public Property tbShowCanAddFriend As Boolean = True
    ''' <summary>
    ''' 是否可添加好友
    ''' </summary>
    Public Property tbEnableAddFriend As Boolean = True


    ''' <summary>
    ''' 是否可显示查看保存文件
    ''' </summary>
    Public Property tbCanShowOpenFile As Boolean = True
    ''' <summary>
    ''' 是否可显示跳转到AirMirror
    ''' </summary>
    Public Property tbCanShowAirMirror As Boolean = True

    ''' <summary>
    ''' 是否打开在浮球
    ''' </summary>
    Public Property tbIsInFloating As Boolean = True

    ''' <summary>
    ''' IsAirMirrorConnected
    ''' </summary>
    Public Property IsAirMirrorConnected As Boolean = True

    ''' <summary>
    ''' Always returns True, so callers cannot use this to turn tooltips off for a single row.
    ''' </summary>
    Public ReadOnly Property NeedShowTooltip As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

    ''' <summary>
    ''' 进行绘制处理
    ''' </summary>
    Protected Overrides Sub Paint(graphics As Graphics, clipBounds As Rectangle, rowBounds As Rectangle, rowIndex As Integer, rowState As DataGridViewElementStates, isFirstDisplayedRow As Boolean, isLastVisibleRow As Boolean)

        ' The row's ground (a selected row is tinted), then the base row's transfer progress, then the
        ' device: its picture, its name with its model under it, and its state on the right (green
        ' while it is linked).
        Dim selected As Boolean = (rowState And DataGridViewElementStates.Selected) <> 0
        Using back As New SolidBrush(If(selected, Color.FromArgb(225, 238, 252), Color.White))
            graphics.FillRectangle(back, rowBounds)
        End Using
        ' 绘制基类内容
        MyBase.Paint(graphics, clipBounds, rowBounds, rowIndex, rowState, isFirstDisplayedRow, isLastVisibleRow)
        Dim left As Integer = rowBounds.Left + 8
        If tbIcon IsNot Nothing Then
            graphics.DrawImage(tbIcon, New Rectangle(left, rowBounds.Top + (rowBounds.Height - 32) \ 2, 32, 32))
            left += 40
        End If
        Dim font As Font = If(Me.DataGridView IsNot Nothing, Me.DataGridView.Font, Control.DefaultFont)
        Dim linked As Boolean = tbDeviceStatues = AirDeviceStatus.LAN OrElse tbDeviceStatues = AirDeviceStatus.WAN OrElse tbDeviceStatues = AirDeviceStatus.Connected
        Dim state As String = Convert.ToString(Me.Cells(Me.Cells.Count - 1).Value)
        Dim stateWidth As Integer = CInt(graphics.MeasureString(state, font).Width) + 8
        Dim textWidth As Integer = Math.Max(0, rowBounds.Right - stateWidth - left)
        TextRenderer.DrawText(graphics, tbTitle, font, New Rectangle(left, rowBounds.Top + 6, textWidth, rowBounds.Height \ 2 - 4), Color.Black, TextFormatFlags.EndEllipsis)
        TextRenderer.DrawText(graphics, tbRemark, font, New Rectangle(left, rowBounds.Top + rowBounds.Height \ 2, textWidth, rowBounds.Height \ 2 - 4), Color.Gray, TextFormatFlags.EndEllipsis)
        TextRenderer.DrawText(graphics, state, font, New Rectangle(rowBounds.Right - stateWidth, rowBounds.Top, stateWidth - 4, rowBounds.Height), If(linked, Color.SeaGreen, Color.Gray), TextFormatFlags.VerticalCenter Or TextFormatFlags.Right)

    End Sub

    ''' <summary>
    ''' 是否收到语音通讯
    ''' </summary>
    Private Function IsTransfering() As Boolean
        ' Always returns True, whatever the row's device status or other properties.
        Return True

    End Function

    Private Sub DataGridView_MouseMove(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub DataGridView_MouseDown(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub DataGridView_MouseUp(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub DataGridView_DoubleClick(sender As Object, e As EventArgs)
    End Sub

    Private Sub DataGridView_ShowToolTip(sender As Object, e As CellButtonEventArgs)

    End Sub

    Private Sub ShowToolTip()
    End Sub

    Public Sub RefreshSMSRow()
    End Sub

    ''' <summary>
    ''' The row's AirMirror menu button (shown while tbCanShowAirMirror): asks the owner to open the
    ''' mirror of the row's device.
    ''' </summary>
    Public Sub ClickAirMirror()
        If tbCanShowAirMirror Then RaiseEvent GotoAirMirror(Me, EventArgs.Empty)
    End Sub
End Class
