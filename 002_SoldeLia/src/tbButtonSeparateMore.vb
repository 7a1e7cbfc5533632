' Provides a custom-painted button with an optional "more" indicator whose open or close state
' follows the mouse, plus many appearance settings for icons, text, tooltip, shadow, badge and
' background. Most appearance setters store the value and call Invalidate to request a repaint,
' while a few skip the repaint or repaint only under a condition. Sizing goes through AdjustSize,
' which reads _textLocation (filled by UpdateTextLocation from m_RectIcon and Padding), _textSize,
' _iconSize and _currentImage (chosen in OnMouseDown). Text, font and padding changes rerun
' AdjustSize while any auto-size flag is on. Mouse enter opens the more state and raises
' MoreStateChanged, mouse leave closes it, and mouse up toggles it only while no form is bound.
Imports System.ComponentModel
Imports quameVik.Components
<DefaultEvent("Click")> _
Public Class tbButtonSeparateMore
#Region "变量定义 OK"
    Private _tbSeparateImage As Image
    Private _tbMoreImageOpen As Image
    Private _tbMoreImageClose As Image
    ''' <summary>
    ''' Open or close state of the more indicator, changed by mouse enter, mouse leave and mouse up,
    ''' and by tbMoreImageState.
    ''' </summary>
    Private _tbMoreImageState As MoreState
    ''' <summary>
    ''' A zero width means this rectangle is not yet set. The first leave image sets it, and
    ''' tbTextColorHover compares its width with twice the control width.
    ''' </summary>
    Private _imgMore As Rectangle
    Private _autoSizeEx As Boolean
    Private _bblIconMore As Boolean
    Private _imageMouseLeave As Image
    Private _imageMouseHover As Image
    Private _imageMouseDown As Image
    ''' <summary>
    ''' Image chosen on the last mouse press; AdjustSize reads it in its plain auto-size branch.
    ''' </summary>
    Private _currentImage As Image
    Protected m_MouseState As MouseStates
    ''' <summary>
    ''' Unless UpdateTextLocation puts the text at the padding corner, the text starts 2 px right of
    ''' this rectangle's right edge.
    ''' </summary>
    Protected m_RectIcon As Rectangle
    Private _tbsplit As String
    Private _tbTextColor As Color
    Private _tbTextColorHover As Color
    Private _tbTextColorDown As Color
    Private _tbTextColorDisable As Color
    Private _tbTextAlign As ContentAlignment
    Private _tbIconImage As Image
    Private _tbImageState As ImageState
    Private _tbIconImageMouseLeave As Image
    Private _tbIconImageMouseHover As Image
    Private _tbIconImageMouseDown As Image
    Private _tbIconImageALign As ContentAlignment
    Private _bIconHoldPlace As Boolean
    Private _tbIconPlaceText As Integer
    Private _nReadOnly As Boolean
    Private _tbEndEllipsis As Boolean
    Protected m_CloseSize As Size
    Protected m_CloseHoldPlace As Integer
    Private _tbToolTip As String
    Private _tbToolTipColor As Color
    Private _tbToolTipFont As Font
    Private _tbTooltipEffect As Boolean
    Private _tbTextMouseDownPlace As Integer
    Private _tbToolTipTextAlign As ContentAlignment
    Private _displaceMouseDown As Integer
    Private _readOnlyText As Boolean
    Private _toolTipOnButton As ToolTip
    Private _tbBackgroundImage As Image
    Private _tbBackgroundImageState As ImageState
    Private _tbAdriftIconWhenHover As Boolean
    Private _tbShadow As Boolean
    Private _tbShadowColor As Color
    Private _tbShadowOffset As Drawing.Point
    ''' <summary>
    ''' AutoSize and tbAutoSize both read and write this one flag.
    ''' </summary>
    Private _autoSize As Boolean
    Private _blnIsClick As Boolean
    Private _badgeFont As Font
    Private _tbBadgeNumber As Integer
    ''' <summary>
    ''' Top-left corner of the text, recomputed by UpdateTextLocation; its X is the starting width
    ''' in AdjustSize's text-based branches.
    ''' </summary>
    Private _textLocation As Point
    ''' <summary>
    ''' Set through BindingForm or cached on a mouse move; while it is Nothing, mouse up toggles the
    ''' more state.
    ''' </summary>
    Private _containFrom As Form
    Private _toolTip As ToolTip
    Private _tbBadgeNumberOffset As Drawing.Point
    Private _textSize As Size
    Private _tbIconReadOnly As Image
    Private _tbshownew As Boolean
    Private _iconSize As Size
    Private _imageSize As Size
    Private _visibleEx As Boolean
#End Region

#Region "属性定义 开始"

#Region "Selectable OK"
    Public Property tbSeparateImage() As Image
        Get
            Return _tbSeparateImage
        End Get
        Set(ByVal value As Image)
            _tbSeparateImage = value
            Me.Invalidate()
        End Set
    End Property
#End Region
#Region "MoreImageOpen OK"
    Public Property tbMoreImageOpen() As Image
        Get
            Return _tbMoreImageOpen
        End Get
        Set(ByVal value As Image)
            _tbMoreImageOpen = value
            Me.Invalidate()
        End Set
    End Property
#End Region
#Region "MoreImageClose OK"

    Public Property tbMoreImageClose() As Image
        Get
            Return _tbMoreImageClose
        End Get
        Set(ByVal value As Image)
            _tbMoreImageClose = value
            Me.Invalidate()
        End Set
    End Property
#End Region

#Region "MoreState"

    ''' <summary>
    ''' Close is 0, so a new button's _tbMoreImageState starts as Close.
    ''' </summary>
    Public Enum MoreState
        Close = 0
        Open = 1
    End Enum

    ''' <summary>
    ''' Raised only from OnMouseEnter, through RaiseMoreStateChanged; leaving and mouse up change
    ''' the state without raising it.
    ''' </summary>
    Public Event MoreStateChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' The setter only stores the state: no repaint and no MoreStateChanged. OnMouseUp calls
    ''' Invalidate itself after setting it.
    ''' </summary>
    Public Property tbMoreImageState() As MoreState
        Get
            Return _tbMoreImageState
        End Get
        Set(ByVal value As MoreState)
            _tbMoreImageState = value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Chains with True, so a button built without arguments can take focus.
    ''' </summary>
    Public Sub New()

        MyClass.New(True)
    End Sub

    ''' <summary>
    ''' AllPaintingInWmPaint, UserPaint and OptimizedDoubleBuffer together put all drawing in the
    ''' paint handler and draw into an off-screen buffer, with no separate background erase, which
    ''' avoids flicker. The Selectable style decides whether the control can take focus.
    ''' </summary>
    Public Sub New(ByVal blnSelectable As Boolean)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.Selectable, blnSelectable)
    End Sub

    ''' <summary>
    ''' Reads and writes the Selectable control style directly, so it can override the constructor's
    ''' choice at any time.
    ''' </summary>
    Public Property Selectable() As Boolean
        Get
            Return MyBase.GetStyle(ControlStyles.Selectable)
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetStyle(ControlStyles.Selectable, value)
        End Set
    End Property


#Region "Enabled OK"
    ''' <summary>
    ''' Shadows the base property and forwards to it unchanged.
    ''' </summary>
    Public Shadows Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property
#End Region

#Region "ReadOnly"
    ''' <summary>
    ''' Only stores the flag; it causes no repaint and no layout change.
    ''' </summary>
    Public Overloads Property [ReadOnly]() As Boolean
        Get
            Return _nReadOnly
        End Get
        Set(ByVal value As Boolean)
            _nReadOnly = value
        End Set
    End Property
#End Region

#Region "Text OK"
    Public Overloads Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
            ' Setting base Text has already raised OnTextChanged, so any AdjustSize run there used
            ' the previous _textLocation. The size is not recomputed after this update.
            Me.UpdateTextLocation()
        End Set
    End Property
#End Region

#Region "Split OK"
    Public Property tbSplit() As String
        Get
            Return _tbsplit
        End Get
        Set(ByVal value As String)
            _tbsplit = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "ImageMouseLeave OK"
    Public Property tbImageMouseLeave() As Image
        Get
            Return _imageMouseLeave
        End Get
        Set(ByVal value As Image)
            _imageMouseLeave = value
            ' Only the first leave image sets _imgMore, while its width is still 0; later images
            ' leave it unchanged. In that first case value must not be Nothing, because its Width
            ' is read.
            If Me._imgMore.Width = 0 Then
                Me._imgMore = New Rectangle(0, 0, value.Width, value.Height)
            End If
            Me.Invalidate()
        End Set
    End Property
#End Region

#Region "ImageMouseHover OK"
    Public Property tbImageMouseHover() As Image
        Get
            Return _imageMouseHover
        End Get
        Set(ByVal value As Image)
            _imageMouseHover = value
            ' Repaints only while tbAutoSizeEx or tbIconMore is on; otherwise the new image
            ' appears at the next repaint from some other cause.
            If Me._autoSizeEx OrElse Me._bblIconMore Then
                MyBase.Invalidate()
            End If
        End Set
    End Property
#End Region

#Region "ImageMouseDown OK"
    Public Property tbImageMouseDown() As Image
        Get
            Return _imageMouseDown
        End Get
        Set(ByVal value As Image)
            _imageMouseDown = value
        End Set
    End Property
#End Region

#Region "EndEllipsis OK"
    Public Property tbEndEllipsis() As Boolean
        Get
            Return _tbEndEllipsis
        End Get
        Set(ByVal value As Boolean)
            _tbEndEllipsis = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "AutoSize"
    ''' <summary>
    ''' Shadows the base AutoSize and shares _autoSize with tbAutoSize. Turning it on resizes at
    ''' once; turning it off keeps the current size.
    ''' </summary>
    Public Shadows Property AutoSize() As Boolean
        Get
            Return _autoSize
        End Get
        Set(ByVal value As Boolean)
            _autoSize = value
            If value Then
                Me.AdjustSize()
            End If
        End Set
    End Property
#End Region

#Region " AutoSize "

    ''' <summary>
    ''' Same flag as AutoSize; when it is the only flag on, AdjustSize uses its last, image-based
    ''' branch.
    ''' </summary>
    <Description("是否根据图片大小自动调整按钮大小"), Browsable(True)> _
    Public Property tbAutoSize() As Boolean
        Get
            Return Me._autoSize
        End Get
        Set(ByVal value As Boolean)
            Me._autoSize = value
            If value Then
                Me.AdjustSize()
            End If
        End Set
    End Property
#End Region

#Region " AutoSizeEx"
    ''' <summary>
    ''' Turning this on sizes the button from _textLocation and _textSize. AdjustSize takes this
    ''' branch ahead of plain auto size, but a non-empty tbSplit comes first.
    ''' </summary>
    <Browsable(True), Description("是否根据Icon与Text自动调整按钮大小")> _
   Public Property tbAutoSizeEx() As Boolean
        Get
            Return Me._autoSizeEx
        End Get
        Set(ByVal value As Boolean)
            Me._autoSizeEx = value
            If value Then
                Me.AdjustSize()
            End If
        End Set
    End Property
#End Region


#Region "Text"
    ''' <summary>
    ''' Unlike Text, this sets base Text with a repaint but does not recompute _textLocation;
    ''' OnTextChanged still runs.
    ''' </summary>
    Public Overloads Property tbText() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "TextColor"
    Public Property tbTextColor() As Color
        Get
            Return _tbTextColor
        End Get
        Set(ByVal value As Color)
            _tbTextColor = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "TextColorHover"
    Public Property tbTextColorHover() As Color
        Get
            Return _tbTextColorHover
        End Get
        Set(ByVal value As Color)
            _tbTextColorHover = value
            ' Repaints only when _imgMore is exactly twice the control width, no leave image is
            ' set and auto size is off. For example, a 40 px wide button needs an 80 px wide
            ' _imgMore.
            If (Me._imgMore.Width = CInt((Me.Width * 2))) AndAlso (Me._imageMouseLeave Is Nothing) AndAlso Not Me._autoSize Then
                Me.Invalidate()
            End If
        End Set
    End Property
#End Region

#Region "TextColorDown"
    Public Property tbTextColorDown() As Color
        Get
            Return _tbTextColorDown
        End Get
        Set(ByVal value As Color)
            _tbTextColorDown = value
        End Set
    End Property
#End Region

#Region "TextColorDisable"
    Public Property tbTextColorDisable() As Color
        Get
            Return _tbTextColorDisable
        End Get
        Set(ByVal value As Color)
            _tbTextColorDisable = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "TextAlign"
    Public Property tbTextAlign() As ContentAlignment
        Get
            Return _tbTextAlign
        End Get
        Set(ByVal value As ContentAlignment)
            _tbTextAlign = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "Textdisplacement"

    Public Property tbTextMouseDownPlace() As Integer
        Get
            Return _tbTextMouseDownPlace
        End Get
        Set(ByVal value As Integer)
            _tbTextMouseDownPlace = value
        End Set
    End Property
#End Region

#Region "ImageIcon"
    ''' <summary>
    ''' Last fallback in both OnMouseDown and AdjustSize, used when no down, hover or leave image
    ''' applies.
    ''' </summary>
    Public Property tbIconImage() As Image
        Get
            Return _tbIconImage
        End Get
        Set(ByVal value As Image)
            _tbIconImage = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "ImageMouseLeave"
    ''' <summary>
    ''' AdjustSize prefers this over tbIconImage before any press, and OnMouseDown uses it when
    ''' neither a down nor a hover image is set.
    ''' </summary>
    Public Property tbIconMouseLeave() As Image
        Get
            Return _tbIconImageMouseLeave
        End Get
        Set(ByVal value As Image)
            _tbIconImageMouseLeave = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region " ImageMouseHover "

    Public Property tbIconMouseHover() As Image
        Get
            Return Me._tbIconImageMouseHover
        End Get
        Set(ByVal value As Image)
            Me._tbIconImageMouseHover = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region " ImageMouseDown "

    ''' <summary>
    ''' First choice in OnMouseDown; while it is set, every press makes it the image AdjustSize
    ''' measures.
    ''' </summary>
    Public Property tbIconMouseDown() As Image
        Get
            Return _tbIconImageMouseDown
        End Get
        Set(ByVal value As Image)
            Me._tbIconImageMouseDown = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region " ImageIconState"
    Public Property tbIconImageState() As ImageState
        Get
            Return _tbImageState
        End Get
        Set(ByVal value As ImageState)
            _tbImageState = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "ImageAlign"
    Public Property tbIconImageAlign() As ContentAlignment
        Get
            Return _tbIconImageALign
        End Get
        Set(ByVal value As ContentAlignment)
            _tbIconImageALign = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "ImageHoldPlace"

    Public Property tbIconHoldPlace() As Boolean
        Get
            Return _bIconHoldPlace
        End Get
        Set(ByVal value As Boolean)
            _bIconHoldPlace = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "ImagedisplacementText"
    Public Property tbIconPlaceText() As Integer
        Get
            Return _tbIconPlaceText
        End Get
        Set(ByVal value As Integer)
            _tbIconPlaceText = value
        End Set
    End Property
#End Region

#Region "More"
    ''' <summary>
    ''' Changing this does not resize by itself. AdjustSize reads it on the next text, font or
    ''' padding change, or on an explicit call, and then adds 8 px of height.
    ''' </summary>
    Public Property tbIconMore() As Boolean
        Get
            Return _bblIconMore
        End Get
        Set(ByVal value As Boolean)
            _bblIconMore = value
        End Set
    End Property
#End Region

#Region "ToolTip"
    Public Property tbToolTip() As String
        Get
            Return _tbToolTip
        End Get
        Set(ByVal value As String)
            ' VB string comparison treats Nothing and "" as equal, so changing from one to the
            ' other does nothing here. The ToolTip is created on the first real change and then
            ' reused, and each later change rebinds its text to this control.
            If Me._tbToolTip <> value Then
                Me._tbToolTip = value
                If Me._toolTip Is Nothing Then Me._toolTip = New ToolTip()
                Me._toolTip.SetToolTip(Me, value)
            End If
        End Set
    End Property
#End Region

#Region "ToolTipColor"
    <Description("显示在按钮上的提示文字颜色，仅在允许在按钮上显示提示文本的时候有效")> _
    Public Property tbToolTipColor() As Color
        Get
            Return _tbToolTipColor
        End Get
        Set(ByVal value As Color)
            _tbToolTipColor = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "ToolTipFont"
    <Browsable(True), Description("显示在按钮上的提示文字字体，仅在允许在按钮上显示提示文本的时候有效")> _
    Public Property tbToolTipFont() As Font
        Get
            Return _tbToolTipFont
        End Get
        Set(ByVal value As Font)
            _tbToolTipFont = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "ToolTiptextAlign"
    Public Property tbToolTipTextAlign() As ContentAlignment
        Get
            Return _tbToolTipTextAlign
        End Get
        Set(ByVal value As ContentAlignment)
            _tbToolTipTextAlign = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "ToolTipEffect"
    Public Property tbShowToolTipOnButton() As Boolean
        Get
            Return _tbTooltipEffect
        End Get
        Set(ByVal value As Boolean)
            _tbTooltipEffect = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "ImageDriftMouseleave"
    Public Property tbAdriftIconWhenHover() As Boolean
        Get
            Return _tbAdriftIconWhenHover
        End Get
        Set(ByVal value As Boolean)
            _tbAdriftIconWhenHover = value
        End Set
    End Property
#End Region

#Region "Shadow"
    <Browsable(True), Description("是否显示文字阴影")> _
   Public Property tbShadow() As Boolean
        Get
            Return _tbShadow
        End Get
        Set(ByVal value As Boolean)
            _tbShadow = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "ShadowColor"
    <Browsable(True), Description("文字阴影的颜色")> _
    Public Property tbShadowColor() As Color
        Get
            Return _tbShadowColor
        End Get
        Set(ByVal value As Color)
            _tbShadowColor = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "ShadowOffset"
    <Browsable(True), Description("文字阴影和文字的偏移量")> _
    Public Property tbShadowOffset() As Drawing.Point
        Get
            Return _tbShadowOffset
        End Get
        Set(ByVal value As Drawing.Point)
            _tbShadowOffset = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "BadgeNumber"
    Public Property tbBadgeNumber() As Integer
        Get
            Return _tbBadgeNumber
        End Get
        Set(ByVal value As Integer)
            _tbBadgeNumber = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "BadgeNumberOffset"
    <Browsable(True), Description("气泡数字 tbBadgeNumber 的偏移量")> _
   Public Property tbBadgeNumberOffset() As Drawing.Point
        Get
            Return _tbBadgeNumberOffset
        End Get
        Set(ByVal value As Drawing.Point)
            _tbBadgeNumberOffset = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "BindingForm"
    ''' <summary>
    ''' Setting a form here stops OnMouseMove from looking one up and turns off the toggle in
    ''' OnMouseUp; setting Nothing turns both back on.
    ''' </summary>
    Public Property BindingForm() As Form
        Get
            Return _containFrom
        End Get
        Set(ByVal value As Form)
            _containFrom = value
        End Set
    End Property
#End Region

#Region "BackgroundImage"
    Public Property tbBackgroundImage() As Image
        Get
            Return _tbBackgroundImage
        End Get
        Set(ByVal value As Image)
            _tbBackgroundImage = value
            Me.Invalidate()
        End Set
    End Property
#End Region

#Region "BackgroundImageState"
    Public Property tbBackgroundImageState() As ImageState
        Get
            Return _tbBackgroundImageState
        End Get
        Set(ByVal value As ImageState)
            _tbBackgroundImageState = value
            Me.Invalidate()
        End Set
    End Property
#End Region

#Region "ReadOnlyText"
    Public Property tbReadOnlyText() As Boolean
        Get
            Return _readOnlyText
        End Get
        Set(ByVal value As Boolean)
            _readOnlyText = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "ReadOnlyTextIcon"
    Public Property tbIconReadOnly() As Image
        Get
            Return _tbIconReadOnly
        End Get
        Set(ByVal value As Image)
            _tbIconReadOnly = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region "ShowNew"
    Public Property tbShowNew() As Boolean
        Get
            Return _tbshownew
        End Get
        Set(ByVal value As Boolean)
            _tbshownew = value
            MyBase.Invalidate()
        End Set
    End Property
#End Region

#Region " VisibleEX"
    ''' <summary>
    ''' Stores the flag and copies it into base Visible; changing base Visible directly leaves this
    ''' flag unchanged.
    ''' </summary>
    Public Shadows Property VisibleEx() As Boolean
        Get
            Return Me._visibleEx
        End Get
        Set(ByVal value As Boolean)
            Me._visibleEx = value
            If Not Me._visibleEx Then
                MyBase.Visible = False
            Else
                MyBase.Visible = True
            End If
        End Set
    End Property

#End Region


#End Region


#Region "开始编写属性处理过程"

    ''' <summary>
    ''' The one place that raises MoreStateChanged, always with empty arguments.
    ''' </summary>
    Private Sub RaiseMoreStateChanged()
        RaiseEvent MoreStateChanged(Me, EventArgs.Empty)
    End Sub


    Private Sub RefreshLayout()

        Me.UpdateTextLocation()
    End Sub

#Region "AutoSizeProcedure"
    ''' <summary>
    ''' Sets the size from the first matching branch: non-empty tbSplit, then tbAutoSizeEx or
    ''' tbIconMore, then auto size off, then auto size on. heightOffset adds 2 px of height in every
    ''' branch except the split one, and tbIconMore adds 8 px more.
    ''' </summary>
    Public Sub AdjustSize()
        Dim heightOffset As Integer = 2
        ' Split branch: the width is _textLocation.X plus horizontal padding, so the text width is
        ' not counted, and the height has no heightOffset. With X 20, text height 14 and padding 3
        ' on every side, the size is 26 by 20.
        If (Me._tbsplit IsNot Nothing AndAlso (Me._tbsplit <> "")) Then
            MyBase.Size = New Size((Me._textLocation.X + (MyBase.Padding.Left + MyBase.Padding.Right)), (Me._textSize.Height + (MyBase.Padding.Top + MyBase.Padding.Bottom)))
        ElseIf Me._autoSizeEx OrElse Me._bblIconMore Then
            If Me._bblIconMore Then
                heightOffset += 8
            End If
            ' Example: with _textLocation.X 20, _textSize 50 by 14, padding 3 on every side and
            ' tbIconMore on, the width is 20 + 50 + 6 = 76 and the height is 14 + 10 + 6 = 30.
            ' Without tbIconMore the height is 22.
            MyBase.Size = New Size((Me._textLocation.X + (Me._textSize.Width + (Me.Padding.Right + Me.Padding.Left))), ((Me._textSize.Height + heightOffset) + (Me.Padding.Top + Me.Padding.Bottom)))
        ElseIf Not Me._autoSize Then
            MyBase.Size = New Size((Me._iconSize.Width + (Me.Padding.Right + Me.Padding.Left)), ((Me._iconSize.Height + heightOffset) + (Me.Padding.Top + Me.Padding.Bottom)))
        Else
            ' _currentImage comes from OnMouseDown; before any press the image shown without a
            ' press is used, the leave image or else the icon. With no image the size stays.
            Dim img As Image = If(Me._currentImage, If(Me._tbIconImageMouseLeave, Me._tbIconImage))
            ' "/" divides as Double and CInt rounds the result. A 301 px image with Tag 3 gives
            ' 100, plus twice the left padding. Right padding is not used here. An image without a
            ' numeric Tag counts as one frame. A Tag of 0 gives Infinity, and CInt then throws
            ' OverflowException.
            If img IsNot Nothing Then MyBase.Size = New Size(CInt(((img.Width / If(IsNumeric(img.Tag), CInt(img.Tag), 1)) + (Me.Padding.Left * 2))), ((img.Height + heightOffset) + (Me.Padding.Top + Me.Padding.Bottom)))
        End If
    End Sub

    ''' <summary>
    ''' Puts the text at the padding corner when read-only text is on and either tbAutoSizeEx is on
    ''' or _iconSize is empty. Otherwise the text sits 2 px right of m_RectIcon, at Padding.Top;
    ''' with m_RectIcon at X 4 and width 16, it starts at X 22.
    ''' </summary>
    Private Sub UpdateTextLocation()

        If Me._readOnlyText AndAlso (Me._autoSizeEx OrElse Me._iconSize.IsEmpty) Then
            Me._textLocation = New Point(Me.Padding.Left, Me.Padding.Top)
        Else
            Me._textLocation = New Point(((Me.m_RectIcon.X + Me.m_RectIcon.Width) + 2), Me.Padding.Top)
        End If
    End Sub


#End Region


    '重载保护方法 OK

#Region " OnTextChanged "
    ''' <summary>
    ''' Text, font and padding changes all resize by the same rule: only while at least one of the
    ''' three auto-size flags is on.
    ''' </summary>
    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)
        If Me._autoSize OrElse Me._autoSizeEx OrElse Me._bblIconMore Then
            Me.AdjustSize()
        End If
    End Sub
#End Region

#Region " OnFontChanged "
    Protected Overrides Sub OnFontChanged(ByVal e As System.EventArgs)
        MyBase.OnFontChanged(e)
        If Me._autoSize OrElse Me._autoSizeEx OrElse Me._bblIconMore Then
            Me.AdjustSize()
        End If
    End Sub
#End Region

#Region " OnPaddingChanged "
    Protected Overrides Sub OnPaddingChanged(ByVal e As System.EventArgs)
        MyBase.OnPaddingChanged(e)
        If Me._autoSize OrElse Me._autoSizeEx OrElse Me._bblIconMore Then
            Me.AdjustSize()
        End If
    End Sub
#End Region

#Region " OnLocationChanged "

    Protected Overrides Sub OnLocationChanged(ByVal e As System.EventArgs)
        MyBase.OnLocationChanged(e)
    End Sub

#End Region

#Region " OnSizeChanged "
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
    End Sub

#End Region

#Region " OnMouseEnter OK"
    ''' <summary>
    ''' Opens the more state, repaints and raises MoreStateChanged; _blnIsClick stays True until the
    ''' mouse leaves.
    ''' </summary>
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        Me._blnIsClick = True
        Me._tbMoreImageState = MoreState.Open
        MyBase.Invalidate()
        Me.RaiseMoreStateChanged()
    End Sub
#End Region

#Region " OnMouseLeave OK"
    ''' <summary>
    ''' Closes the more state and repaints without raising MoreStateChanged.
    ''' </summary>
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        Me._blnIsClick = False
        Me._tbMoreImageState = MoreState.Close
        MyBase.Invalidate()
    End Sub
#End Region

    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        MyBase.OnClick(e)

    End Sub


#Region " OnMouseMove "

    ''' <summary>
    ''' Caches the owning form when none is set. FindForm returns Nothing for a control that is not
    ''' on a form, so the lookup repeats on each move until it finds one.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        If Me._containFrom Is Nothing Then
            Me._containFrom = Me.FindForm
        End If
    End Sub

#End Region

#Region " OnMouseDown "

    ''' <summary>
    ''' Chooses the image AdjustSize measures, in the order down, hover, leave, base icon, on any
    ''' mouse button; only the left button also recomputes _textLocation. The size itself is not
    ''' recomputed here.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        If Me.tbIconMouseDown Is Nothing Then
            If Me.tbIconMouseHover IsNot Nothing Then
                Me._currentImage = Me._tbIconImageMouseHover
            ElseIf Me.tbIconMouseLeave IsNot Nothing Then
                Me._currentImage = Me._tbIconImageMouseLeave
            Else
                Me._currentImage = Me._tbIconImage
            End If
        Else
            Me._currentImage = Me._tbIconImageMouseDown
        End If
        If e.Button = MouseButtons.Left Then
            Me.UpdateTextLocation()
        End If
    End Sub

#End Region

#Region " OnMouseUp "

    ''' <summary>
    ''' Toggles only while _containFrom is Nothing. OnMouseMove fills it from FindForm, so a button
    ''' on a form stops toggling once a mouse move has cached the form. Because mouse enter sets
    ''' Open, a first press and release on a button with no form turns the state to Close.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
        If Me._containFrom Is Nothing Then
            Me.tbMoreImageState = If(Me.tbMoreImageState = MoreState.Open, MoreState.Close, MoreState.Open)
            MyBase.Invalidate()
        End If
    End Sub

#End Region

#Region "OnMouseFocus"
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)
    End Sub
#End Region

#Region "OnMouseNoFocus"
    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        MyBase.OnLostFocus(e)
    End Sub
#End Region


#Region " OnKeyDown "

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyDown(e)
    End Sub

#End Region

#Region " OnPaint "
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Exit Sub
    End Sub

#End Region

#End Region

End Class
