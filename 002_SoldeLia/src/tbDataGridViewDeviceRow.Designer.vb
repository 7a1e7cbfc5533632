Imports quameVik.Components
Imports quameVik.Android
Imports System.Drawing.Imaging
Imports SoldeLia.BaseCode
Imports SoldeLia.BaseCode.Language
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports quameVik.Components.Notifier

Partial Public Class tbDataGridViewDeviceRow
    Inherits tbProcessRow

    Public Event AddFriendEvent As EventHandler

    Public Event OpenFile As EventHandler
    Public Event GotoAirMirror As EventHandler ''转跳到空中投屏


    Public Sub New()
        MyBase.New()
    End Sub

    Public Property tbBackgroundImage As Image

    Public Property tbSplit As String

    Public Property tbSelectBackgroundImage As Image

    Public Property tbIcon As Image

    Public Property tbTitle As String

    Public Property tbRemark As String

    Public Property tbDeviceStatues As quameVik.Android.AirDeviceStatus

    Public Property tbUseWifi As quameVik.Android.AirDeviceStatus

    Public Property tbBadgeNumber() As Integer

    Public Property tbDrawDeviceStatus As Boolean = True


    Public Property tbShowCanAddFriend() As Boolean = True
    Public Property tbEnableAddFriend() As Boolean = True

    Public Property tbCanShowOpenFile As Boolean = True


    Public Property tbCanShowAirMirror As Boolean = True '是否显示"空中投屏"菜单按钮
    Public Property tbIsInFloating As Boolean = True '是否选中"空中投屏"菜单按钮
    Public Property IsAirMirrorConnected As Boolean = True '是否已连接上空中投屏

    Public ReadOnly Property NeedShowTooltip As Boolean
        Get
            If Me.Equals(myCache.DragRow) Then
                Return True
            End If
            If Bounds.Contains(PointToClient(Control.MousePosition)) Then
                Dim bol = btnAddFriendBounds.Contains(PointToClient(Control.MousePosition))
                If bol AndAlso Not tbEnableAddFriend Then
                    Return True
                End If
            End If
            Return False
        End Get
    End Property

    Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal rowBounds As Rectangle, ByVal rowIndex As Integer, ByVal rowState As DataGridViewElementStates, ByVal isFirstDisplayedRow As Boolean, ByVal isLastVisibleRow As Boolean)

    End Sub

    Private Function CanPaintBackground() As Boolean
        Return True
    End Function
    Private Sub tbProcessRow_MouseClick(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub tbProcessRow_MouseMove(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub tbProcessRow_MouseStaticChanged(sender As Object, e As MouseEventArgs)

    End Sub
    Private Sub btnOpenFile_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    Private Sub tbCellButton_CellButtonClick(sender As Object, e As CellButtonEventArgs)

    End Sub

    Private Sub tbDataGridViewDeviceRow_TbAddFriendClick()

    End Sub

    Public Shadows Sub RefreshSMSRow()

    End Sub


End Class
