' Defines a grid row that holds contact and device display settings and connects itself to its
' owning grid the first time it is painted. Paint is the entry point: once mImage is set, it
' subscribes the row's mouse, double-click and tooltip handlers to the grid, then hands drawing to
' the base row. The mEventsAttached flag is the only state kept between paints, and it limits that
' subscription to once per row instance.
Imports System.Drawing.Drawing2D
Imports quameVik.Components
Imports quameVik.Android

Public Class tbDataGridViewContactRow
    Inherits tbProcessRow

    ''' <summary>
    ''' Set by Paint after it subscribes to the grid events and never cleared, so the handlers are
    ''' added once per row even though Paint runs on every repaint.
    ''' </summary>
    Private mEventsAttached As Boolean

    ''' <summary>
    ''' Passes the group flag and heading text unchanged to tbProcessRow.
    ''' </summary>
    Public Sub New(isGroup As Boolean, groupText As String)
        MyBase.New(isGroup, groupText)
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub

    Public Property Progress As Integer
        Get
            Return 0
        End Get
        Set(value As Integer)
        End Set
    End Property
    Public Event DeleteEvent As EventHandler
    Public Event OpenFile As EventHandler
    Public Event RefreshDevice As EventHandler


    Public Property tbGroupTextFont As Font
        Get
        End Get
        Set(value As Font)
        End Set
    End Property
    Public Property tbGroupTextForeColor As Color
        Get
            Return Color.White
        End Get
        Set(value As Color)
        End Set
    End Property

    Public Property tbBackgroundImage As Image
        Get
        End Get
        Set(value As Image)
        End Set
    End Property

    Public Property tbSplit As tbSplitStructure
        Get
            Return Nothing
        End Get
        Set(value As tbSplitStructure)
        End Set
    End Property

    Public Property tbSelectBackgroundImage As Image
        Get
        End Get
        Set(value As Image)
        End Set
    End Property
    Public Property tbIcon As Image
        Get
        End Get
        Set(value As Image)
        End Set
    End Property
    Public Property tbText As String
        Get
        End Get
        Set(value As String)
        End Set
    End Property

    Public Property tbTextForeColor As Color
        Get
            Return Color.Black
        End Get
        Set(value As Color)
        End Set
    End Property

    Public Property tbDeleteing As Object
        Get
        End Get
        Set(value As Object)
        End Set
    End Property
    Public Property tbCanDelete As Object
        Get
        End Get
        Set(value As Object)
        End Set
    End Property

    Public Property tbStatus As Object
        Get
        End Get
        Set(value As Object)
        End Set
    End Property

    Public Property tbRemark As String
        Get
        End Get
        Set(value As String)
        End Set
    End Property
    Public Property tbRemarkLeft As Integer
        Get
        End Get
        Set(value As Integer)
        End Set
    End Property

    Public Property tbTitle As String
        Get
        End Get
        Set(value As String)
        End Set
    End Property

    Public Property tbBadgeNumber As Integer
        Get
            Return 0
        End Get
        Set(value As Integer)
        End Set
    End Property

    Public Property tbDrawDeviceStatus As Boolean = True


    Public Property RowType As ContactRowType

    Public Property tbDeviceStatues As AirDeviceStatus

    Public Property tbUseWifi As AirDeviceStatus

    Public Property tbIsInFloating As Boolean = True

    Public Property tbDeviceType As quameVik.Android.AirDeviceType

    Public Property tbDeviceFrom As AirTransferFrom


    Public Property IsAirMirrorConnected As Boolean = True

    Public Property IsAirMirrorDisconnected As Boolean = True

    Public Property DeviceRemark As String

    ''' <summary>
    ''' As a read-only auto-property it can only be assigned inside this class's constructors, so
    ''' other code reads it and cannot change it.
    ''' </summary>
    Public ReadOnly Property NeedShowTooltip As Boolean = True

    ''' <summary>
    ''' Subscribing happens here because a row only paints after it has been added to a grid, so
    ''' DataGridView is set by then.
    ''' </summary>
    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal rowBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal rowState As System.Windows.Forms.DataGridViewElementStates, ByVal isFirstDisplayedRow As Boolean, ByVal isLastVisibleRow As Boolean)
        ' Both conditions must hold: while mImage is Nothing, nothing is subscribed and the check
        ' runs again on later paints. The owning grid is expected to be a tbDataGridView for the
        ' TryCast calls.
        If mImage IsNot Nothing AndAlso Not mEventsAttached Then
            AddHandler TryCast(Me.DataGridView, tbDataGridView).ShowToolTip, AddressOf DataGridView_ShowToolTip
            TryCast(Me.DataGridView, tbDataGridView).EnableDoubleClick = True
            ' These handlers go on the grid, not the row, so each subscribed row's handler runs
            ' for mouse activity anywhere in the grid.
            AddHandler DataGridView.DoubleClick, AddressOf DataGridView_DoubleClick
            AddHandler DataGridView.MouseMove, AddressOf DataGridView_MouseMove
            AddHandler DataGridView.MouseDown, AddressOf DataGridView_MouseDown
            AddHandler DataGridView.MouseUp, AddressOf DataGridView_MouseUp
            ' Without this flag every repaint would add another copy of each handler, and one grid
            ' event would call them several times.
            mEventsAttached = True
        End If
        ' The base row draws on every call, whether or not handlers were attached just now.
        MyBase.Paint(graphics, clipBounds, rowBounds, rowIndex, rowState, isFirstDisplayedRow, isLastVisibleRow)
    End Sub

    Private Sub DataGridView_MouseMove(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub DataGridView_MouseDown(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub DataGridView_MouseUp(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub DataGridView_ShowToolTip(sender As Object, e As CellButtonEventArgs)

    End Sub

    Private Sub ShowToolTip()

    End Sub

    ''' <summary>
    ''' Handles the grid's DoubleClick, which Paint turns on through EnableDoubleClick before
    ''' subscribing.
    ''' </summary>
    Private Sub DataGridView_DoubleClick(sender As Object, e As EventArgs)
    End Sub

    Public Sub RefreshSMSRow()

    End Sub

    Private Function GetDeleteImage() As Image

    End Function

    Private Sub StartDelete()

    End Sub

    Private Sub mAnimateImage_OnFrameChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub StopDelete()

    End Sub
End Class
