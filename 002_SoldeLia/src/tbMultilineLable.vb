''' <summary>
''' 控件，支持内容文本，但不支持控件内的控制鼠标事件。
''' 支持垂直高度自定义显示（按控件文字内容调整控件大小）
''' </summary>
Public Class tbMultilineLable
    Inherits Panel

    '内容
    Private m_strContent As String
    '行间的上下间隔
    Private m_intRowBetween As Integer = 0
    '文字绘制的方式，左、中或右
    Private m_TextAlign As HorizontalAlignment
    ''' <summary>
    ''' Returned by tbRealSize. It holds Size (0, 0) until assigned.
    ''' </summary>
    Private m_realSize As Size
    ''' <summary>
    ''' 文字绘制的方式，左、中或右
    ''' </summary>
    Public Property tbTextAlign() As HorizontalAlignment
        Get
            Return m_TextAlign
        End Get
        Set(ByVal value As HorizontalAlignment)
            ' Only stores the value and does not invalidate the control, so a new alignment shows
            ' from the next repaint onwards.
            m_TextAlign = value
        End Set
    End Property
    ''' <summary>
    ''' 行间的上下间隔
    ''' </summary>
    Public Property tbRowBetween() As Integer
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property
    ''' <summary>
    ''' 动态算的截实际尺寸
    ''' </summary>
    Public ReadOnly Property tbRealSize() As Size
        Get
            Return m_realSize
        End Get
    End Property

    ''' <summary>
    ''' 内容文本
    ''' </summary>
    Public Property tbText() As String
        Get
            ' Nothing until content is assigned.
            Return m_strContent
        End Get
        Set(ByVal value As String)


        End Set
    End Property

    Protected Overloads Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' The base Panel paint runs first, so anything drawn after it in this override appears
        ' over the background.
        MyBase.OnPaint(e)

    End Sub
End Class
