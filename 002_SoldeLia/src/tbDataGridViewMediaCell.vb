' Defines a media cell, a music-state column and a music-state cell for a DataGridView, each
' deriving from the quameVik.Components grid types. Every property getter returns a fixed value
' (Nothing, 0 or True), and every setter discards its argument, so values written to these cells
' are not read back. The mouse and Paint overrides have empty bodies and do not call the base
' class, so these cells draw nothing themselves and take no action on mouse input.
Imports quameVik.Components
Imports System.Windows.Forms
Imports System.Drawing

Public Class tbDataGridViewMediaCell
    Inherits tbDataGridViewCell

    ''' <summary>
    ''' The constructor body is empty; Visual Basic still calls the parameterless base constructor
    ''' implicitly, so any setup comes from tbDataGridViewCell.
    ''' </summary>
    Sub New()
    End Sub

    ''' <summary>
    ''' Returning Nothing means a newly added row starts with no value in this cell.
    ''' </summary>
    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The getter returns Nothing whatever was assigned, because the setter discards the given
    ''' type.
    ''' </summary>
    Public Overrides Property ValueType As Type
        Get
            Return Nothing
        End Get
        Set(value As Type)
        End Set
    End Property

    '上下文偏好显示类型
    Public Property tbCellStatus As CellButtonStyle
        Get
            ' Reads always give Nothing, since the setter does not write buttonStyle.
            Return Nothing
        End Get
        Set(value As CellButtonStyle)
        End Set
    End Property

    '当前进度条的值
    Public Property tbProgressValue As Integer
        Get
            ' Reads always give 0, whatever value was set, because the setter does not write
            ' progressValue.
            Return 0
        End Get
        Set(value As Integer)
        End Set
    End Property

    '设置默认偏好状态
    Private Sub SetDefaultStatus()
    End Sub

    '鼠标状态
    Private mouseState As quameVik.Components.MouseStates

    '鼠标按下
    Protected Overrides Sub OnMouseDown(e As DataGridViewCellMouseEventArgs)
    End Sub

    '鼠标抬起
    Protected Overrides Sub OnMouseUp(e As DataGridViewCellMouseEventArgs)
    End Sub

    '鼠标进入
    Protected Overrides Sub OnMouseEnter(rowIndex As Integer)
    End Sub

    '鼠标离开
    Protected Overrides Sub OnMouseLeave(rowIndex As Integer)
    End Sub

    'Button容器
    Private buttonStyle As CellButtonStyle
    Private progressValue As Integer

    '绘制
    Protected Overrides Sub Paint(g As System.Drawing.Graphics,
                                  clipBounds As System.Drawing.Rectangle,
                                  cellBounds As System.Drawing.Rectangle,
                                  rowIndex As Integer,
                                  elementState As DataGridViewElementStates,
                                  value As Object,
                                  formattedValue As Object,
                                  errorText As String,
                                  cellStyle As DataGridViewCellStyle,
                                  advancedBorderStyle As DataGridViewAdvancedBorderStyle,
                                  paintParts As DataGridViewPaintParts)
    End Sub
End Class

''' <summary>
''' Column class for music-state cells.
''' </summary>
Public Class tbDataGridViewMusicStateColumn
    Inherits quameVik.Components.tbDataGridViewColumn

    Sub New()
    End Sub
    ''' <summary>
    ''' Returns Nothing rather than a copy, so any caller that clones this column receives no
    ''' object.
    ''' </summary>
    Public Overrides Function Clone() As System.Object
        Return Nothing
    End Function
End Class

''' <summary>
''' Cell exposing an icon plus set and active flags, whose getters return constants rather than the
''' backing fields.
''' </summary>
Public Class tbDataGridViewMusicStateCell
    Inherits tbDataGridViewCell

    Sub New()
    End Sub

    ''' <summary>
    ''' A new row starts with Nothing in this cell, as in the media cell.
    ''' </summary>
    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return Nothing
        End Get
    End Property

    Public Overrides Property ValueType As Type
        Get
            Return Nothing
        End Get
        Set(value As Type)
        End Set
    End Property

    '是否已经设置
    Protected mInclude As Boolean

    '鼠标状态
    Protected mMouseState As quameVik.Components.MouseStates

    Protected mImageSize As Size

    ''' <summary>
    ''' The getter returns Nothing even after an image is assigned, since the setter does not store
    ''' into iconImage.
    ''' </summary>
    Public Property tbIcon As Image
        Get
            Return Nothing
        End Get
        Set(value As Image)
        End Set
    End Property

    ''' <summary>
    ''' Reads always give True, so assigning False has no visible effect.
    ''' </summary>
    Public Property tbIsSetted As Boolean
        Get
            Return True
        End Get
        Set(value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Like tbIsSetted, reads always give True regardless of what was assigned.
    ''' </summary>
    Public Property tbIsActive As Boolean
        Get
            Return True
        End Get
        Set(value As Boolean)
        End Set
    End Property

    '鼠标检查图片
    Private Function CheckButtonStyle(pos As Point) As CellButtonStyle
        ' The pos argument is ignored and the result is always Nothing.
        Return Nothing
    End Function

    Private isSetted As Boolean
    Private isActive As Boolean
    Private iconImage As Image

    '鼠标按下事件
    Protected Overrides Sub OnMouseDown(e As DataGridViewCellMouseEventArgs)
    End Sub

    '鼠标抬起
    Protected Overrides Sub OnMouseUp(e As DataGridViewCellMouseEventArgs)
    End Sub

    '鼠标进入
    Protected Overrides Sub OnMouseEnter(rowIndex As Integer)
    End Sub

    '鼠标离开
    Protected Overrides Sub OnMouseLeave(rowIndex As Integer)
    End Sub

    '鼠标移动
    Protected Overrides Sub OnMouseMove(e As DataGridViewCellMouseEventArgs)
    End Sub

    '绘制
    Protected Overrides Sub Paint(g As System.Drawing.Graphics,
                                  clipBounds As System.Drawing.Rectangle,
                                  cellBounds As System.Drawing.Rectangle,
                                  rowIndex As Integer,
                                  elementState As DataGridViewElementStates,
                                  value As Object,
                                  formattedValue As Object,
                                  errorText As String,
                                  cellStyle As DataGridViewCellStyle,
                                  advancedBorderStyle As DataGridViewAdvancedBorderStyle,
                                  paintParts As DataGridViewPaintParts)
    End Sub
End Class
