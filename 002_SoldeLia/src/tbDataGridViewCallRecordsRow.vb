' Provides a grid row that paints a call record itself, drawing a title line and a remark line on
' the left and a time at the top right. The drawn text comes from tbTitle, tbRemark and tbTime,
' and Paint reads their backing fields directly. tbKey keeps a string the caller attaches to the
' row. Paint fills the full row bounds with its own background and ends with a separator line
' along the bottom edge.
Imports quameVik.Components
Imports quameVik.Android

Public Class tbDataGridViewCallRecordsRow
    Inherits DataGridViewRow
    '背景
    Private mBackgroundImage As Image
    '选中背景
    Private mSelectBackgroundImage As Image
    '图标
    Private mIcon As Image
    Private mIconImage2 As Image
    Private mDefaultIcon As Image
    '设置图标大小
    Private mIconSize As Integer
    Private mRowSize As Size
    '标题
    Private mTitle As String
    Private mTitleLeft As Integer
    Private mTitleTop As Integer
    Private mTitleWidth As Integer
    Private mTitleFont As Font
    Private mTitleColor As Color
    Private mTitleSelectColor As Color
    Private mTitleOverColor As Color
    '备注
    Private mRemark As String
    Private mRemarkLeft As Integer
    Private mRemarkTop As Integer
    Private mRemarkFont As Font
    Private mRemarkColor As Color
    Private mRemarkSelectColor As Color
    '拨打时间
    Private mTime As String
    Private mTimeLeft As Integer
    Private mTimeTop As Integer
    Private mTimeFont As Font
    Private mTimeColor As Color
    Private mTimeSelectColor As Color
    '设置通话类型
    Private mCallType As CallType
    Private mCallTypeImage As Image
    Private mCallTypeLeft As Integer
    Private mCallTypeTop As Integer
    Private mCallInImage As Image
    Private mCallOutImage As Image
    '设置图标选中状态
    Private mIconState As ImageState
    '设置图标的起始坐标
    Private mIconLeft As Integer

    '设置是否可以删除消息
    Private mCanDelete As Boolean
    '设置鼠标事件
    Private mMouseState As New MouseStates

    Private mDeleteEventHandler As EventHandler

    Private mNotDisturb As Boolean
    Private mNormalBackImage As Image
    Private mIconNeed2Round As Boolean

    ''' <summary>
    ''' Key
    ''' </summary>
    ''' <remarks></remarks>
    Protected mKey As String

    ''' <summary>
    ''' All fields keep their default values, so the title, remark and time are Nothing until the
    ''' properties are set.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Custom Event DeleteEvent As EventHandler
        AddHandler(ByVal value As EventHandler)
        End AddHandler
        RemoveHandler(ByVal value As EventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
        End RaiseEvent
    End Event

    Public Property tbBackgroundImage() As Image
        Get
            Return Nothing
        End Get
        Set(ByVal value As Image)
        End Set
    End Property

    Public Property tbSplit() As String
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Property tbSelectBackgroundImage() As Image
        Get
            Return Nothing
        End Get
        Set(ByVal value As Image)
        End Set
    End Property

    Public Property tbIcon() As Image
        Get
            Return Nothing
        End Get
        Set(ByVal value As Image)
        End Set
    End Property

    ''' <summary>
    ''' The text drawn in black on the first line of the row.
    ''' </summary>
    Public Property tbTitle() As String
        Get
            Return mTitle
        End Get
        Set(ByVal value As String)
            mTitle = value
        End Set
    End Property

    ''' <summary>
    ''' The text drawn in grey one line below the title.
    ''' </summary>
    Public Property tbRemark() As String
        Get
            Return mRemark
        End Get
        Set(ByVal value As String)
            mRemark = value
        End Set
    End Property

    ''' <summary>
    ''' The text drawn in grey, right-aligned on the title's line.
    ''' </summary>
    Public Property tbTime() As String
        Get
            Return mTime
        End Get
        Set(ByVal value As String)
            mTime = value
        End Set
    End Property

    Public Property tbCallType() As CallType
        Get
            Return Nothing
        End Get
        Set(ByVal value As CallType)
        End Set
    End Property

    ''' <summary>
    ''' Stored with the row and returned unchanged; Paint does not use it.
    ''' </summary>
    Public Property tbKey() As String
        Get
            Return mKey
        End Get
        Set(ByVal value As String)
            mKey = value
        End Set
    End Property

    Public Property tbNotDistrub() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Property tbIconNeed2Round() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal rowBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal rowState As System.Windows.Forms.DataGridViewElementStates, ByVal isFirstDisplayedRow As Boolean, ByVal isLastVisibleRow As Boolean)
        ' The caller on top, the kind of call below it, the time at the right.
        Dim blnSelected As Boolean = (rowState And DataGridViewElementStates.Selected) = DataGridViewElementStates.Selected
        ' The base Paint is not called, so this fill and the strings below are all that appear for
        ' the row.
        graphics.FillRectangle(If(blnSelected, Brushes.AliceBlue, Brushes.White), rowBounds)
        ' A row that is not yet attached to a grid falls back to the system default font.
        Dim fnt As Font = If(Me.DataGridView IsNot Nothing, Me.DataGridView.Font, SystemFonts.DefaultFont)
        graphics.DrawString(mTitle, fnt, Brushes.Black, rowBounds.Left + 10, rowBounds.Top + 6)
        ' The remark sits one font height plus 2 px below the title's top, so with a 15 px font it
        ' starts at Top + 23.
        graphics.DrawString(mRemark, fnt, Brushes.Gray, rowBounds.Left + 10, rowBounds.Top + 6 + fnt.Height + 2)
        Dim szTime As SizeF = graphics.MeasureString(mTime, fnt)
        ' The measured width is subtracted from the right edge less a 10 px margin; for example,
        ' Right 400 and a 60 px time gives x = 330, so longer times grow leftward.
        graphics.DrawString(mTime, fnt, Brushes.Gray, rowBounds.Right - szTime.Width - 10, rowBounds.Top + 6)
        ' Drawn on the last pixel row inside the bounds, so the next row's fill does not cover it.
        graphics.DrawLine(Pens.Gainsboro, rowBounds.Left, rowBounds.Bottom - 1, rowBounds.Right, rowBounds.Bottom - 1)
    End Sub

    Private Sub OnRowMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub OnRowMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub OnRowMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub
End Class
