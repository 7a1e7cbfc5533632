''' <summary>
''' 控制，中间一行是文字，下面是图标的按钮
''' </summary>
Public Class tbMiddleCenterIconButton
    Inherits Panel


    ''' <summary>
    ''' Backing stores for the normal, hover, disabled and pressed images, returned by tbIcon,
    ''' tbIconMouseHover, tbIconDisabled and tbIconMouseDown; the painting in this class reads Image
    ''' instead.
    ''' </summary>
    Private m_IconImage As Image
    Private m_IconMouseHoverImage As Image
    Private m_IconDisableImage As Image
    Private m_IconPressedImage As Image

    Private m_Icon As quameVik.CoreFoundation.AnimateImage
    ''' <summary>
    ''' Rectangle fields hold Rectangle.Empty until they are assigned.
    ''' </summary>
    Private m_IconRec As Rectangle

    Private m_bolShowDisable As Boolean = False
    Private m_bolGetFocus As Boolean = False

    ''' <summary>
    ''' Returned by tbToolTip. It stays Nothing until assigned.
    ''' </summary>
    Private m_TooltipContent As String

    Private m_readshow As Boolean = False

    Private m_MoreRec As Rectangle

    Private m_IconMore As Image
    '计算更多的icon位置时，这边给Icon边框左右各加的长度
    Public mIntMoreLeftRight As Integer

    '真正被点击时执行的操作，延迟执行，让动画等内容正常显示过
    Public Event MoreClick As EventHandler

    Private m_IconName As String
    ''' <summary>
    ''' Returned by tbToolTipColor. It holds Color.Empty until assigned.
    ''' </summary>
    Private m_TooltipTextColor As Color

    ''' <summary>
    ''' Only the base Panel constructor runs, so every field keeps its declared or default value.
    ''' </summary>
    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' 图标
    ''' </summary>
    Public Property tbIcon() As Image
        Get
            Return m_IconImage
        End Get
        Set(ByVal value As Image)


        End Set
    End Property

    Public Property tbIconMore() As Image
        Get
            Return m_IconMore
        End Get
        Set(ByVal value As Image)

        End Set
    End Property

    Public Property tbIconMouseHover() As Image
        Get
            Return m_IconMouseHoverImage
        End Get
        Set(ByVal value As Image)


        End Set
    End Property


    ''' <summary>
    ''' 不可用时的状态
    ''' </summary>
    Public Property tbIconDisabled() As Image
        Get
            Return m_IconDisableImage
        End Get
        Set(ByVal value As Image)

        End Set
    End Property

    ''' <summary>
    ''' 鼠标按下时的状态
    ''' </summary>
    Public Property tbIconMouseDown() As Image
        Get
            Return m_IconPressedImage
        End Get
        Set(ByVal value As Image)


        End Set
    End Property

    ''' <summary>
    ''' 文字
    ''' </summary>
    Public Property tbText() As String
        Get
            Return m_IconName
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Private m_bolShowMore As Boolean = True

    ''' <summary>
    ''' 是否显示更多按钮
    ''' </summary>
    Public Property tbShowMore() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Private m_intMoreOffset As Integer


    Public ReadOnly Property tbMoreLocation() As Point
        Get
            ' Nothing converted to a Point structure is its default value, so callers get (0, 0),
            ' never a null reference.
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' 提示信息，不监听MouseMove和MouseEnter时，它跟Tooltip等效
    ''' </summary>
    Public Property tbToolTip() As String
        Get
            Return m_TooltipContent
        End Get
        Set(ByVal value As String)


        End Set
    End Property

    ''' <summary>
    ''' 显示在按钮上的提示文字颜色，仅在允许在按钮上显示提示文本的时候有效
    ''' </summary>
    <System.ComponentModel.Description("显示在按钮上的提示文字颜色，仅在允许在按钮上显示提示文本的时候有效")> _
    Public Property tbToolTipColor() As Color
        Get
            Return m_TooltipTextColor
        End Get
        Set(ByVal value As Color)

        End Set
    End Property

    ''' <summary>
    ''' Returned by tbToolTipFont and Nothing until assigned; the button's own text is drawn with
    ''' Me.Font, not this font.
    ''' </summary>
    Private m_TooltipFont As Font
    ''' <summary>
    ''' 显示在按钮上的提示文字字体，仅在允许在按钮上显示提示文本的时候有效
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("显示在按钮上的提示文字字体，仅在允许在按钮上显示提示文本的时候有效")> _
    Public Property tbToolTipFont() As Font
        Get
            Return m_TooltipFont
        End Get
        Set(ByVal value As Font)

        End Set
    End Property
    Private m_TooltipTextAlign As ContentAlignment

    Public Property tbToolTipTextAlign() As ContentAlignment
        Get
            Return m_TooltipTextAlign
        End Get
        Set(ByVal value As ContentAlignment)

        End Set
    End Property
    Private _IconName As String
    Private _IconMoreName As String
    Private _hasGIF As Boolean

    Public Property tbIconName() As String
        Get
            Return _IconName
        End Get
        Set(ByVal value As String)

        End Set
    End Property
    Public Property tbIconMoreName() As String
        Get
            Return _IconMoreName
        End Get
        Set(ByVal value As String)

        End Set
    End Property
    Public Property tbHasGIF() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Private content_tooltip As ToolTip


    '控制点击时间间隔，低于400毫秒，延迟执行
    Private Sub DelayClick_Tick(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    Private Sub OnMoreClick()

    End Sub

    Private m_ToolTip As ToolTip

    ''' <summary>
    ''' The icon in the middle, and the button's text over it (grey while the button is disabled).
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' The base Panel paints first, so the image and then the text are drawn over whatever it
        ' produced.
        MyBase.OnPaint(e)
        ' Centres Image using integer division. For an 80x60 button and a 32x32 image it draws at
        ' (24, 14). An odd leftover, e.g. 81 - 32 = 49, gives 24, so the spare pixel falls to the
        ' right.
        If Me.Image IsNot Nothing Then e.Graphics.DrawImage(Me.Image, (Me.Width - Me.Image.Width) \ 2, (Me.Height - Me.Image.Height) \ 2)
        ' Draws the Panel's Text, not tbText, over the whole client area after the image, so the
        ' text lies on top of it. Long text wraps at word breaks, and a disabled button uses
        ' SystemColors.GrayText whatever ForeColor is.
        TextRenderer.DrawText(e.Graphics, Me.Text, Me.Font, Me.ClientRectangle, If(Me.Enabled, Me.ForeColor, SystemColors.GrayText),
                              TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
    End Sub

    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        MyBase.OnEnabledChanged(e)
        ' OnPaint chooses the text colour from Enabled, so without this repaint the colour would
        ' only change on the next unrelated redraw.
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        ' The text is drawn only in OnPaint, so a new Text needs a repaint to appear.
        Me.Invalidate()
    End Sub

    ' Appearance the designers of frmActionMenu and ucAirMirrorControl set on this button.
    Public Property Image As Image
    ''' <summary>
    ''' Within this class OnPaint reads only Image; this property and the ones below just hold what
    ''' they are given.
    ''' </summary>
    Public Property OverImage As Image
    Public Property DownImage As Image
    Public Property PressImage As Image
    Public Property PushedImage As Image
    Public Property OverColor As Color
    Public Property PushedColor As Color
    Public Property ImageFixColor As Color
    Public Property OverImageColor As Color
    Public Property DrawBackColor As Color
    Public Property ImageGrayScale As Boolean
    Public Property SizeToImage As Boolean
    Public Property UseVisualStyleBackColor As Boolean
    Public Property BorderSize As Integer
    Public Property RoundStart As quameVik.Components.RoundStyle
    Public Property RoundEnd As quameVik.Components.RoundStyle
    Public Property HasShowInInterface As Boolean
    ' The category button of frmEmoji that is shown.
    Public Property Selection As Boolean

End Class
