/*
 * Draws a label with a transparent background. Its own paint pass draws an optional icon (the
 * label's Image, or tbIconImage when that is null), an optional offset text shadow, and the text
 * in a colour chosen from the enabled and mouse state. The mouse handlers keep a hover state that
 * feeds that colour choice. When tbAdriftWhenHover is on, pressing and then moving over the label
 * drags its parent control instead. An AnimateImage instance reports frame changes by being
 * assigned back into Image. Most tb* setters only store a value and take effect at the next
 * repaint, while Effect and EffectColor also call Invalidate.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Drawing.Drawing2D;
using System.Threading;
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    /// <summary>
    /// 文本标签控件。
    /// 需要设置Text属性和ForeColor。
    /// </summary>
    public class tbLabel : System.Windows.Forms.Label, ISupportInitialize
    {
        public object tbTag;

        /// <summary>
        /// Set to Hover on enter and move, and to Normal on leave. Nothing here invalidates when it
        /// changes, so getForeColor only picks up the hover or down colour on the next repaint.
        /// </summary>
        private MouseStates MouseState = MouseStates.Normal;

        private Image _Image;
        /// <summary>
        /// Created once in the constructor. Its FrameChanged event assigns it to Image, and OnPaint
        /// then draws its CurrentImage or the object itself.
        /// </summary>
        private AnimateImage _AnimateImage;

        private ContentAlignment _iconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
        /// <summary>
        /// Passed with the padding to tbIconImageAlign.Location in OnPaint as the icon's spacing
        /// value.
        /// </summary>
        private int _iconPlaceText = 6;

        private Boolean _hideImage = false;
        private Boolean _autoSize = false;

        /// <summary>
        /// 阴影
        /// </summary>
        private bool _shadow = false;
        private Color _shadowColor = Color.FromArgb(50, Color.Black);
        private Point _shadowOffset = new Point(2, 2);

        /// <summary>
        /// 鼠标滑动的散布
        /// </summary>
        private Boolean _Adrift = false;
        /// <summary>
        /// 鼠标按下
        /// </summary>
        private Boolean _Adrift_MouseDown = false;
        /// <summary>
        /// Grab point in label coordinates. It holds (-1,-1) until the first drag press stores
        /// e.Location.
        /// </summary>
        private Point _Adrift_mouseDownPoint = new Point(-1, -1);
        /// <summary>
        /// 当前大小和轮廓的大小是否相符，用来追踪拖曳的过程
        /// </summary>
        private Boolean _Adrift_Tracking = false;
        /// <summary>
        /// Size the label is forced to on the first drag move, before the parent starts moving.
        /// </summary>
        private Size _Adrift_forceCopySize = new Size(259, 108);
        private ToolTip toolTip1 = new System.Windows.Forms.ToolTip();

        private Boolean _showScrolling = false;
        private System.Windows.Forms.Timer _timer;
        private string _scrollText;
        private int _scrollOffset;
        private string _lastText;

        /// <summary>
        /// 初始化标签
        /// </summary>
        public tbLabel()
            : base() //构造函数
        {
            // SupportsTransparentBackColor must be on before BackColor is set to Transparent
            // below. The control rejects a transparent back colour without it, so these styles
            // come first.
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            // Double buffering, with all painting in WM_PAINT, lets OnPaint draw icon, shadow and
            // text into one buffer before it is shown.
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer, true);
            SetStyle(ControlStyles.Opaque, false);
            _AnimateImage = new AnimateImage();
            // Each frame change reassigns the shared AnimateImage to Image, which routes the
            // animation through the normal Image path that OnPaint reads.
            _AnimateImage.FrameChanged += new EventHandler(AnimateImage_FrameChanged);

            this.BackColor = System.Drawing.Color.Transparent;
            this.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.ForeColor = Color.Black;
        }

        #region "按钮外观控制：  AutoSize属性、文本、图片、透明色、文本靠齐方式"

        public bool tbShowScrolling
        {
            get { return _showScrolling; }
            set { _showScrolling = value; }
        }

        public bool AutoEllipsis { get; set; } = true;
        public bool tbAutoEllipsis { get; set; }
        public bool AutoSize { get; set; }
        [Description("是否根据图片大小自动调整按钮大小"), Browsable(true)]
        public bool tbAutoSize
        {
            get { return _autoSize; }
            set { _autoSize = value; }
        }

        /// <summary>
        /// 小图标的Image对象
        /// </summary>
        [Description("按钮上小图标的图片")]
        public Image tbIconImage
        {
            get { return _Image; }
            set { _Image = value; }
        }

        /// <summary>
        /// 设置或返回小图标在按钮上的位置
        /// </summary>
        [Description("按钮上小图标的对齐方式")]
        public ContentAlignment tbIconImageAlign
        {
            get { return _iconImageAlign; }
            set { _iconImageAlign = value; }
        }

        public int tbIconPlaceText
        {
            get { return _iconPlaceText; }
            set { _iconPlaceText = value; }
        }

        /// <summary>
        /// 设置或返回是否隐藏图标
        /// </summary>
        [Description("是否隐藏小图标")]
        public bool tbHideImage
        {
            get { return _hideImage; }
            set { _hideImage = value; }
        }

        /// <summary>
        /// 获取或者设置标签是否显示阴影
        /// </summary>
        [Description("是否显示文字阴影"), Browsable(true)]
        public bool tbShadow
        {
            get { return _shadow; }
            set { _shadow = value; }
        }

        /// <summary>
        /// 获取或设置文字阴影的颜色
        /// </summary>
        [Browsable(true), Description("文字阴影的颜色")]
        public Color tbShadowColor
        {
            get { return _shadowColor; }
            set { _shadowColor = value; }
        }

        /// <summary>
        /// 获取或设置文字阴影的偏移量
        /// </summary>
        [Description("文字阴影和文字的偏移量"), Browsable(true)]
        public Point tbShadowOffset
        {
            get { return _shadowOffset; }
            set { _shadowOffset = value; }
        }

        public bool tbAdriftWhenHover
        {
            get { return _Adrift; }
            set { _Adrift = value; }
        }

        private void MustShadow()
        {
        }

        /// <summary>文字效果</summary>
        public enum EffectType
        {
            None,
            Shadow
        }

        /// <summary>
        /// 文字效果：Shadow 时画文字阴影（颜色为 EffectColor）。
        /// </summary>
        public EffectType Effect
        {
            // Shares _shadow with tbShadow, so both properties read and write the same switch.
            // Only this setter repaints.
            get { return _shadow ? EffectType.Shadow : EffectType.None; }
            set { _shadow = (value == EffectType.Shadow); Invalidate(); }
        }

        public Color EffectColor
        {
            get { return _shadowColor; }
            // Same field as tbShadowColor, but this setter also invalidates.
            set { _shadowColor = value; Invalidate(); }
        }

        /// <summary>鼠标悬停、按下时的文字颜色；空色表示用 ForeColor</summary>
        public Color ForeColor_MouseHover { get; set; }
        /// <summary>
        /// Used only while the state is Hover and the left button is held. An empty colour falls
        /// through to the hover colour, then ForeColor.
        /// </summary>
        public Color ForeColor_MouseDown { get; set; }

        /// <summary>文字颜色（与 ForeColor 相同）</summary>
        public Color TextColor
        {
            get { return this.ForeColor; }
            set { this.ForeColor = value; }
        }

        /// <summary>文字内容（与 Text 相同）</summary>
        public string TextContent
        {
            get { return this.Text; }
            set { this.Text = value; }
        }

        public Color Color { get; set; }
        public Size FontSize { get; set; }
        public int ImageMargin { get; set; }
        public bool IsTranslate { get; set; }
        public string GUID { get; set; }
        public string ThemeName { get; set; }
        public string ThemeStyleKey { get; set; }

        /// <summary>
        /// 当前状态的文字颜色：禁用为灰色，悬停、按下时用对应颜色（已设置时）。
        /// </summary>
        private Color getForeColor()
        {
            // The disabled check comes first, so a disabled label is always GrayText whatever the
            // hover colours are.
            if (!this.Enabled)
                return SystemColors.GrayText;
            if (MouseState == MouseStates.Hover)
            {
                // Control.MouseButtons reads the live button state at paint time, not a stored
                // press. For example, hovering with the left button held and ForeColor_MouseDown
                // set to Red paints red text.
                if (Control.MouseButtons == MouseButtons.Left && !ForeColor_MouseDown.IsEmpty)
                    return ForeColor_MouseDown;
                if (!ForeColor_MouseHover.IsEmpty)
                    return ForeColor_MouseHover;
            }
            return this.ForeColor;
        }

        /// <summary>
        /// 当按钮字体更改时调整字阴影的大小
        /// </summary>
        protected override void OnFontChanged(EventArgs e)
        {
            if (_shadow)
            {
                // Runs before the base handler, so the shadow hook sees the new font before the
                // FontChanged event is raised.
                MustShadow();
            }
            base.OnFontChanged(e);
        }

        /// <summary>
        /// 当按钮的文字变化时调整阴影大小
        /// </summary>
        protected override void OnTextChanged(EventArgs e)
        {
            if (_shadow)
            {
                MustShadow();
            }

            base.OnTextChanged(e);
        }

        protected override void OnPaddingChanged(EventArgs e)
        {
            // Padding reduces the text box and moves the icon, so a repaint is requested.
            this.Invalidate();
            base.OnPaddingChanged(e);
        }

        /// <summary>
        /// 当按钮销毁时，释放对象
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }
        #endregion

        #region "控件位置改变与大小控制，以及模拟按钮边框、背景颜色的绘制"

        /// <summary>
        /// 当控件的位置和大小变化时，刷新控件对象的阴影
        /// </summary>
        protected override void OnLocationChanged(EventArgs e)
        {
            this.Invalidate();
            base.OnLocationChanged(e);
        }

        //------------------------------------  控件尺寸和内容改变后要选择性地进行重绘
        /// <summary>
        /// 当按钮大小变化时，刷新尺寸和位置
        /// </summary>
        protected override void OnResize(EventArgs e)
        {
            if (_shadow)
            {
                MustShadow();
            }

            // The icon width is subtracted from the width at paint time, so any size change needs
            // a full repaint.
            this.Invalidate();

            base.OnResize(e);
        }

        //------------------------------------ 控件鼠标事件捕获，界面增强

        protected override void OnMouseEnter(EventArgs e)
        {
            MouseState = MouseStates.Hover;
            base.OnMouseEnter(e);
        }

        /// <summary>
        /// When tbAdriftWhenHover is off, presses go straight to the base handler. When it is on, the
        /// first press records the grab point and returns without raising MouseDown. Nothing shown resets
        /// _Adrift_MouseDown, so base.OnMouseDown runs only for later presses.
        /// </summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            // With dragging off, every press reaches the base handler unchanged.
            if (_Adrift == false)
            {
                base.OnMouseDown(e);
                return;
            }
            if (_Adrift_MouseDown == false)
            {
                _Adrift_MouseDown = true;
                _Adrift_mouseDownPoint = e.Location;
                return;
            }
            base.OnMouseDown(e);
        }

        //------------------------------------
        protected override void OnMouseMove(System.Windows.Forms.MouseEventArgs e)
        {
            // With dragging off, the hover state is updated here and MouseMove is passed on.
            if (_Adrift == false)
            {
                if (MouseState != MouseStates.Hover)
                    this.MouseState = MouseStates.Hover;
                base.OnMouseMove(e);
                return;
            }
            if (_Adrift_MouseDown)
            {
                if (_Adrift_Tracking == false)
                {
                    // Happens once per drag: _Adrift_Tracking stays true afterwards, so later
                    // moves only reposition the parent.
                    this.Size = _Adrift_forceCopySize;;
                    _Adrift_Tracking = true;
                }

                //计算移动的差值，重定位窗体
                this.Parent.Location = new Point(this.Parent.Location.X + (e.X - this._Adrift_mouseDownPoint.X), this.Parent.Location.Y + (e.Y - this._Adrift_mouseDownPoint.Y));
            }
            else
            {
                if (MouseState != MouseStates.Hover)
                    this.MouseState = MouseStates.Hover;
            }
            base.OnMouseMove(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            MouseState = MouseStates.Normal;

            base.OnMouseLeave(e);
        }

        protected override void OnPaint(System.Windows.Forms.PaintEventArgs e)
        {
            Graphics g = e.Graphics;

            // Label.Image takes priority. tbIconImage is only the fallback when no Image is set.
            Image image = this.Image;
            if (image == null)
                image = tbIconImage;

            Rectangle clientSize;
            SizeF imageSize, textBoxSize;
            PointF imageLocation;
            Rectangle textLocation, textShadowLocation;
            String buttonText = this.Text;
            Rectangle r = this.ClientRectangle;
            // Scrolling mode ignores the icon for layout. The text gets the whole client
            // rectangle, and any image is still drawn at (0,0).
            if (image == null || tbShowScrolling)//是否有文字滚动、限制整体布局一行
            {
                // This branch leaves tbShowScrolling as it was, so a later image gets its own
                // icon area.
                clientSize = this.ClientRectangle;
                textBoxSize = new SizeF(Size.Empty.Width, Size.Empty.Height);
                textLocation = new Rectangle(clientSize.X, clientSize.Y, clientSize.Width, clientSize.Height);
                imageLocation = new Point(0, 0);
            }
            else
            {
                imageSize = image.Size;
                // Only the width shrinks, and the text rectangle keeps the client's left edge, so
                // the icon's width is always taken off the right side. Example: a 100×30 client
                // with a 16-pixel-wide icon gives text the rectangle (0,0,84,30).
                clientSize = new Rectangle(this.ClientRectangle.X, this.ClientRectangle.Y, this.ClientRectangle.Width - Convert.ToInt32(imageSize.Width), this.ClientRectangle.Height);
                textBoxSize = new SizeF(clientSize.Width - Padding.Right - Padding.Left, clientSize.Height - Padding.Bottom - Padding.Top);
                // The icon is placed against the full client rectangle, not the narrowed text
                // area, using its alignment, the padding and tbIconPlaceText.
                imageLocation = tbIconImageAlign.Location(this.ClientRectangle, imageSize, this.Padding, this.tbIconPlaceText);
                textLocation = new Rectangle(clientSize.X, clientSize.Y, clientSize.Width, clientSize.Height);
            }
            tbSplitStructure split = (tbSplitStructure)r.SplitRectangleByTextAlign(this.TextAlign, buttonText, textLocation);

            if (image is AnimateImage)
            {
                // Once the animation is marked complete at either end, its current frame is drawn
                // as a still image. Otherwise the AnimateImage object itself is drawn.
                if (((AnimateImage)image).CompletedOnToStart == true || ((AnimateImage)image).CompletedOnToEnd == true)
                {
                    g.DrawImage(((AnimateImage)image).CurrentImage, imageLocation);
                }
                else
                {
                    g.DrawImage(image, imageLocation);
                }
            }
            else if (image != null)
            {
                g.DrawImage(image, imageLocation);
            }
            
            if (!string.IsNullOrEmpty(buttonText))
            {
                // The shadow rectangle is the text area shifted by tbShadowOffset. With the
                // default (2,2), a text area at (0,0) gives a shadow area at (2,2).
                textShadowLocation = new Rectangle(clientSize.X + ((tbShadowOffset != null) ? tbShadowOffset.X : 1), clientSize.Y + ((tbShadowOffset != null) ? tbShadowOffset.Y : 1), clientSize.Width, clientSize.Height);
                tbSplitStructure textShadowSplit = (tbSplitStructure)r.SplitRectangleByTextAlign(this.TextAlign, buttonText, textShadowLocation);

                //绘制文字阴影
                if (this.Enabled)
                {
                    // The shadow is drawn only when enabled and turned on. It is drawn before the
                    // main text, so the text lands on top of it.
                    if (tbShadow)
                    {
                        TextRenderer.DrawText(g, buttonText, this.Font, textShadowLocation, tbShadowColor, Color.Transparent, flags:TextFormatFlags.WordBreak);
                    }
                }

                //绘制现在的文字
                TextFormatFlags flags = tbBase.ContentAlignmentToTextFormatFlags(this.TextAlign, false);
                // The main text is laid out against the same narrowed text area as the shadow, with
                // flags taken from TextAlign. The shadow uses WordBreak instead.
                TextRenderer.DrawText(g, buttonText, this.Font, textLocation, this.getForeColor(), Color.Transparent, flags:flags);
            }
            base.OnPaint(e);
        }

        private void _timer_Tick(object sender, EventArgs e)
        {
            if (_Image == null)
            {
                return;
            }

            // Does nothing while no icon image is set. Otherwise it makes the animation the
            // displayed Image and repaints.
            this.Image = (Image)_AnimateImage;
            this.Invalidate();
        }

        private void AnimateImage_FrameChanged(object sender, EventArgs e)
        {
            // No Invalidate here: assigning Image is relied on to trigger the repaint that shows
            // the new frame.
            this.Image = (Image)_AnimateImage;
        }

        #endregion

        /// <summary>The designers bracket the label's settings with these; nothing waits for them.</summary>
        public void BeginInit() { }
        public void EndInit() { }
    }
}
