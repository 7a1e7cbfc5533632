using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 自绘按钮。
    /// 按鼠标状态（正常、悬停、按下、禁用）绘制背景色、背景图、图标和文字；
    /// 每个属性保存所设的值，绘制时按状态选取。
    /// </summary>
    public class tbButton : Button, ISupportInitialize
    {
        /// <summary>背景图的拉伸方式</summary>
        public enum ButtonStyle
        {
            Normal,
            Stretch,
            TopBottomStretch,
            LeftRightStretch
        }

        /// <summary>按钮功能类型</summary>
        public enum FuncTypes
        {
            Normal,
            型International
        }

        /// <summary>SetDisplay 的显示方式</summary>
        public enum DisplayType
        {
            Normal,
            Hide
        }

        /// <summary>
        /// 某一状态下的外观：背景图、边框色、文字色。
        /// </summary>
        [TypeConverter(typeof(ExpandableObjectConverter))]
        public class StateStyle
        {
            public Image BackgroundImage { get; set; }
            public Color BorderColor { get; set; }
            public Color ForeColor { get; set; }
        }

        public delegate void MouseLeftMouseDownEventHandler(object sender, MouseEventArgs e);

        private MouseStates mMouseState = MouseStates.Normal;
        private Image mImage;
        private string mToolTip = "";
        private ToolTip mToolTipCtl;
        private readonly StateStyle mNormalState = new StateStyle();
        private readonly StateStyle mDownState = new StateStyle();
        private readonly StateStyle mCheckedState = new StateStyle();
        private readonly StateStyle mDisableState = new StateStyle();

        /// <summary>鼠标左键按下</summary>
        public event MouseLeftMouseDownEventHandler MouseLeftMouseDown;
        /// <summary>单击（双击时不重复触发）</summary>
        public event EventHandler SingleClick;

        public tbButton()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.UserPaint |
                ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            this.FlatStyle = FlatStyle.Flat;
            this.FlatAppearance.BorderSize = 0;
            this.ImageState = ImageState.OneState;
            this.AllowMouseEffects = true;
            this.AllowMouseOver = true;
            this.AllowMouseDown = true;
            this.AllowMouseUp = true;
            this.AllowMouseOut = true;
        }

        #region 图片

        /// <summary>按钮图标；NormalImage 未设置时作为正常状态的图</summary>
        public new Image Image
        {
            get { return mImage; }
            set { mImage = value; Invalidate(); }
        }

        public Image NormalImage { get; set; }

        /// <summary>正常、悬停、按下时的图标（即 NormalImage、HoverImage、DownImage）</summary>
        public Image Image_Normal
        {
            get { return NormalImage; }
            set { NormalImage = value; Invalidate(); }
        }

        public Image Image_Over
        {
            get { return HoverImage; }
            set { HoverImage = value; Invalidate(); }
        }

        public Image Image_Down
        {
            get { return DownImage; }
            set { DownImage = value; Invalidate(); }
        }

        public Image HoverImage { get; set; }
        public Image DownImage { get; set; }
        public Image MaxImage { get; set; }
        public Image ImageNormal { get; set; }
        public Image ImageHover { get; set; }
        public Image ImageDown { get; set; }
        public Image ImagePress { get; set; }
        public Image ImageMouseOver { get; set; }
        public Image ImageMouseDown { get; set; }
        public Image ImageDisable { get; set; }
        public Image ImageActive { get; set; }
        public Image ActiveImage { get; set; }
        public Image IdleImage { get; set; }
        public Image EnterImage { get; set; }
        public Image LeaveImage { get; set; }
        public Image ThinkImage { get; set; }
        public Image InitialImage { get; set; }
        public Image CustomImage { get; set; }
        public Image ButtonInnerImage { get; set; }
        public Image Pic { get; set; }
        public Image NormlBack { get; set; }
        public Image MouseBack { get; set; }
        public Image DownBack { get; set; }
        public Image MaximumBack { get; set; }
        public Image MinimumBack { get; set; }
        public Image AllBackgroundImage { get; set; }
        public Image NormalBackgroundImage { get; set; }
        public Image DefaultBackgroundImage { get; set; }

        /// <summary>背景图包含的状态数（横向等宽排列）</summary>
        public ImageState ImageState { get; set; }
        public ButtonStyle ImageButtonStyle { get; set; }
        public PictureBoxSizeMode SizeMode { get; set; }
        public Rectangle SourceRectangle { get; set; }
        public Point ImageOffset { get; set; }
        public Padding BackgroundImagePadding { get; set; }
        public Padding PaddingFore { get; set; }
        public Padding TextMargin { get; set; }
        public ContentAlignment TextImageLayout { get; set; }
        public ContentAlignment TextAllign
        {
            get { return this.TextAlign; }
            set { this.TextAlign = value; }
        }
        public bool UseImage { get; set; }
        public bool ImageBorderVisible { get; set; }
        public ColorMatrix ColorFilter { get; set; }
        public bool ColorFilterActive { get; set; }
        public List<Color> ColorMapping { get; set; }

        #endregion

        #region 状态外观

        public StateStyle NormalState { get { return mNormalState; } }
        public StateStyle DownState { get { return mDownState; } }
        public StateStyle CheckedState { get { return mCheckedState; } }
        public StateStyle DisableState { get { return mDisableState; } }

        public Color ColorNormal { get; set; }
        public Color ColorMouseOver { get; set; }
        public Color ColorMouseDown { get; set; }
        public Color ColorStrokeMouseOver { get; set; }
        public Color TextColor { get; set; }
        public Color HoverForeColor { get; set; }
        public Color NormalTextColor { get; set; }
        public Color SelectedTextColor { get; set; }
        public Color SelectedHoverTextColor { get; set; }
        public Color BorderColor { get; set; }
        public Color DrawBackColor { get; set; }
        public Color DrawBorderColor { get; set; }
        public Color DrawTextColor { get; set; }
        public Font DrawFont { get; set; }
        public string DrawText { get; set; }
        public Color NormalColor { get; set; }
        public Color HotColor { get; set; }
        public Color DownColor { get; set; }
        public Color ActiveColor { get; set; }
        public Color InActiveBackColor { get; set; }
        public Color IdleColor { get; set; }
        public Color FaceColor { get; set; }
        public Color FillColor { get; set; }
        public Color FillColorOver { get; set; }
        public Color FillColorDown { get; set; }
        public Color BtnFore { get; set; }
        public Color BtnForeOver { get; set; }
        public Color BtnForeDown { get; set; }
        public Color TBackColor { get; set; }
        public Color TBorderColor { get; set; }
        public Color TForeColor { get; set; }
        public Color TForeColorOver { get; set; }
        public Color TForeColorDown { get; set; }
        public Color BackColorF { get; set; }
        public Color BackColorL { get; set; }
        public Color NormalStartColor { get; set; }
        public Color NormalEndColor { get; set; }
        public Color PressStartColor { get; set; }
        public Color PressEndColor { get; set; }
        public Color EndColor { get; set; }
        public Color normal_State { get; set; }
        public Color hover_State { get; set; }
        public Color down_State { get; set; }
        public Color normal_Border { get; set; }
        public Color hover_Border { get; set; }
        public Color down_Border { get; set; }
        public Color normal_gradientBig { get; set; }
        public Color hover_gradientBig { get; set; }
        public Color down_gradientBig { get; set; }
        public Color AllForeColor { get; set; }
        public Color ButtonColor { get; set; }
        public Color DarkMaskColor { get; set; }
        public Color MaskColor { get; set; }
        public Color EraseColor { get; set; }
        public Color FadeColor { get; set; }
        public Color FluorescenceColor { get; set; }
        public Color Highlight { get; set; }
        public Color InteractiveColor { get; set; }
        public Color LineColor { get; set; }
        public Color ShadowColor { get; set; }
        public new Color DefaultBackColor { get; set; }
        public BorderStyle BorderStyle { get; set; }
        public bool BorderStyleColorIsCustom { get; set; }
        public tbButtonColor ControlWidget { get; set; }
        public tbButtonType DrawType { get; set; }
        public eBtnShape BtnShape { get; set; }
        public uStyle Style { get; set; }
        public FuncTypes FuncType { get; set; }

        #endregion

        #region 形状、字体、位置

        /// <summary>圆角（四角可不同）；整数表示四角相同</summary>
        public dRadius Radius { get; set; }
        public bool DRadius { get; set; }
        public int CornerRadius { get; set; }
        public int ConerRadius { get; set; }
        public int Round { get; set; }
        public bool sDrawRounded { get; set; }
        public int sDWidth { get; set; }
        public bool ShowRect { get; set; }
        /// <summary>字体大小：数值（磅）或 Size</summary>
        public object FontSize { get; set; }
        public int EFontSize { get; set; }
        public float SizeOfCross { get; set; }
        public int AreaExpand { get; set; }
        public bool AutoSetPos { get; set; }
        public int LocX { get; set; }
        public int LocY { get; set; }
        public int Alpha { get; set; }

        #endregion

        #region 行为

        public bool AllowAnimation { get; set; }
        public bool AllowMouseEffects { get; set; }
        public bool AllowMouseOver { get; set; }
        public bool AllowMouseDown { get; set; }
        public bool AllowMouseUp { get; set; }
        public bool AllowMouseOut { get; set; }
        public bool AllowTabKey { get; set; }
        public bool DisplayFocus { get; set; }
        public bool FocusCuesEnabled { get; set; }
        public bool IsTabStopInGroup { get; set; }
        public bool CauseValidation { get; set; }
        public bool AnimateImage { get; set; }
        public bool EnableAnimate { get; set; }
        public int AnimateTime { get; set; }
        public int GrowingSpeed { get; set; }
        public int EnterDelayTime { get; set; }
        public int LeaveDelayTime { get; set; }
        public bool TrackCursor { get; set; }
        public bool IsFluorescence { get; set; }
        public bool UseVisualEffect { get; set; }
        public bool IsPngForm { get; set; }
        public bool IsPngFormBtn { get; set; }
        public bool IsCloseButton { get; set; }
        public bool IsButton { get; set; }
        public bool IsActive { get; set; }
        public bool IsHover { get; set; }
        public bool IsMouseDown { get; set; }
        public bool EnabledCanDrag { get; set; }
        public bool UseEClose { get; set; }
        public bool UseEDrag { get; set; }
        public bool UseEMinMax { get; set; }
        public bool UseEOutSide { get; set; }
        public bool UseMouseWheel { get; set; }
        public bool ESelected { get; set; }
        public bool Checked { get; set; }
        public bool Selected { get; set; }
        public new bool Select { get; set; }
        public bool HasCanceled { get; set; }
        public new bool ResizeRedraw
        {
            get { return base.ResizeRedraw; }
            set { base.ResizeRedraw = value; }
        }
        public string Identifier { get; set; }
        public string NormalText { get; set; }
        public string ThinkText { get; set; }
        public string TooltipText { get; set; }
        public string ThemeName { get; set; }
        public string ThemeStyleKey { get; set; }
        public int UnreadCount { get; set; }
        public ContextMenuStrip MainMenu { get; set; }

        /// <summary>鼠标悬停时显示的提示</summary>
        public string ToolTip
        {
            get { return mToolTip; }
            set
            {
                mToolTip = value;
                if (mToolTipCtl == null)
                    mToolTipCtl = new ToolTip();
                mToolTipCtl.SetToolTip(this, value);
            }
        }

        /// <summary>按钮文字（与 Text 相同）</summary>
        public string tbText
        {
            get { return this.Text; }
            set { this.Text = value; }
        }

        #endregion

        #region 方法

        public void SetDisplay(DisplayType type)
        {
            this.Visible = (type != DisplayType.Hide);
        }

        public void SetSize(int width, int height)
        {
            this.Size = new Size(width, height);
        }

        /// <summary>
        /// 设为所在窗体的取消按钮（按 Esc 时触发）。
        /// </summary>
        public void AddDefaultBtn()
        {
            Form frm = this.FindForm();
            if (frm != null)
                frm.CancelButton = this;
        }

        #endregion

        #region 鼠标状态

        private void SetMouseState(MouseStates state)
        {
            if (mMouseState != state)
            {
                mMouseState = state;
                Invalidate();
            }
        }

        protected override void OnMouseEnter(EventArgs e)
        {
            if (AllowMouseEffects && AllowMouseOver)
                SetMouseState(MouseStates.Hover);
            base.OnMouseEnter(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            if (AllowMouseOut)
                SetMouseState(MouseStates.Normal);
            base.OnMouseLeave(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
            {
                if (AllowMouseEffects && AllowMouseDown)
                    SetMouseState(MouseStates.Down);
                if (MouseLeftMouseDown != null)
                    MouseLeftMouseDown(this, e);
            }
            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            if (AllowMouseUp)
                SetMouseState(ClientRectangle.Contains(e.Location) && AllowMouseOver ? MouseStates.Hover : MouseStates.Normal);
            base.OnMouseUp(e);
        }

        protected override void OnEnabledChanged(EventArgs e)
        {
            Invalidate();
            base.OnEnabledChanged(e);
        }

        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            if (SingleClick != null)
                SingleClick(this, e);
        }

        #endregion

        #region 绘制

        /// <summary>
        /// 当前绘制用的状态：禁用、按下、悬停或正常。
        /// </summary>
        private MouseStates PaintState
        {
            get { return this.Enabled ? mMouseState : MouseStates.Disabled; }
        }

        private static Color FirstColor(params Color[] colors)
        {
            foreach (Color c in colors)
            {
                if (!c.IsEmpty)
                    return c;
            }
            return Color.Empty;
        }

        private static Image FirstImage(params Image[] images)
        {
            foreach (Image img in images)
            {
                if (img != null)
                    return img;
            }
            return null;
        }

        /// <summary>当前状态的底色；未设置时为空色（只显示 BackColor）</summary>
        private Color GetStateBackColor()
        {
            switch (PaintState)
            {
                case MouseStates.Down:
                    return FirstColor(ColorMouseDown, FillColorDown, DownColor, FlatAppearance.MouseDownBackColor);
                case MouseStates.Hover:
                    return FirstColor(ColorMouseOver, FillColorOver, HotColor, FlatAppearance.MouseOverBackColor);
                case MouseStates.Disabled:
                    return FirstColor(ColorNormal, FillColor, NormalColor);
                default:
                    return FirstColor(ColorNormal, FillColor, NormalColor);
            }
        }

        private Color GetStateBorderColor()
        {
            switch (PaintState)
            {
                case MouseStates.Down:
                    return FirstColor(mDownState.BorderColor, BorderColor);
                case MouseStates.Hover:
                    return FirstColor(ColorStrokeMouseOver, BorderColor);
                case MouseStates.Disabled:
                    return FirstColor(mDisableState.BorderColor, BorderColor);
                default:
                    return FirstColor(Checked ? mCheckedState.BorderColor : Color.Empty, mNormalState.BorderColor, BorderColor);
            }
        }

        private Color GetStateForeColor()
        {
            switch (PaintState)
            {
                case MouseStates.Down:
                    return FirstColor(mDownState.ForeColor, TForeColorDown, BtnForeDown, TextColor, ForeColor);
                case MouseStates.Hover:
                    return FirstColor(HoverForeColor, TForeColorOver, BtnForeOver, TextColor, ForeColor);
                case MouseStates.Disabled:
                    return FirstColor(mDisableState.ForeColor, SystemColors.GrayText);
                default:
                    return FirstColor(Checked ? mCheckedState.ForeColor : Color.Empty, mNormalState.ForeColor, TextColor, ForeColor);
            }
        }

        /// <summary>
        /// 当前状态的背景图：状态专用图优先；否则从多状态背景图中取对应的一格。
        /// </summary>
        private Image GetStateBackgroundImage()
        {
            Image img;
            switch (PaintState)
            {
                case MouseStates.Down:
                    img = FirstImage(mDownState.BackgroundImage, DownBack);
                    break;
                case MouseStates.Hover:
                    img = MouseBack;
                    break;
                case MouseStates.Disabled:
                    img = mDisableState.BackgroundImage;
                    break;
                default:
                    img = FirstImage(Checked ? mCheckedState.BackgroundImage : null, mNormalState.BackgroundImage, NormlBack);
                    break;
            }
            if (img != null)
                return img;
            return GetStripImage(FirstImage(this.BackgroundImage, NormalBackgroundImage, AllBackgroundImage, DefaultBackgroundImage));
        }

        /// <summary>
        /// 当前状态的图标：各状态专用图优先，否则用多状态图标中的对应一格。
        /// </summary>
        private Image GetStateImage()
        {
            Image img;
            switch (PaintState)
            {
                case MouseStates.Down:
                    img = FirstImage(ImageMouseDown, DownImage, ImageDown, ImagePress, ImageMouseOver, HoverImage, ImageHover);
                    break;
                case MouseStates.Hover:
                    img = FirstImage(ImageMouseOver, HoverImage, ImageHover, EnterImage);
                    break;
                case MouseStates.Disabled:
                    img = ImageDisable;
                    if (img == null && (int)this.ImageState < 4)
                    {
                        // Without a disabled frame of its own, the normal image is shown greyed.
                        Image normal = FirstImage(NormalImage, ImageNormal, GetStripImage(mImage));
                        return normal == null ? null : GuiHelper.GetCachemageDisabled(normal);
                    }
                    break;
                default:
                    img = FirstImage(IsActive ? FirstImage(ActiveImage, ImageActive) : null, NormalImage, ImageNormal, IdleImage);
                    break;
            }
            return img ?? GetStripImage(mImage);
        }

        /// <summary>
        /// 多状态图（横向 ImageState 格：正常、悬停、按下、禁用）中取当前状态的一格；
        /// 单状态图原样返回。
        /// </summary>
        private Image GetStripImage(Image img)
        {
            int count = (int)this.ImageState;
            if (img == null || count <= 1)
                return img;
            int index;
            switch (PaintState)
            {
                case MouseStates.Hover: index = 1; break;
                case MouseStates.Down: index = 2; break;
                case MouseStates.Disabled: index = 3; break;
                default: index = 0; break;
            }
            if (index >= count)
                index = count - 1;
            return GuiHelper.GetMouseStateImage(img, index, count);
        }

        private GraphicsPath CreateRoundPath(Rectangle rect)
        {
            dRadius r = this.Radius;
            if (r.IsEmpty && this.CornerRadius > 0)
                r = this.CornerRadius;
            if (r.IsEmpty && this.Round > 0)
                r = this.Round;
            if (r.IsEmpty)
                return null;
            return GuiHelper.RoundRect(rect, r.TopLeft, r.TopRight, r.BottomLeft, r.BottomRight);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            g.InterpolationMode = InterpolationMode.HighQualityBicubic;
            Rectangle rect = this.ClientRectangle;
            GraphicsPath path = CreateRoundPath(new Rectangle(0, 0, rect.Width - 1, rect.Height - 1));

            // 1. 底色
            Color back = GetStateBackColor();
            if (!back.IsEmpty && back.A > 0)
            {
                using (SolidBrush brush = new SolidBrush(back))
                {
                    if (path != null)
                        g.FillPath(brush, path);
                    else
                        g.FillRectangle(brush, rect);
                }
            }

            // 2. 背景图
            Image bg = GetStateBackgroundImage();
            if (bg != null)
                DrawBackgroundImage(g, bg, rect);

            // 3. 图标
            Image img = GetStateImage();
            Rectangle textRect = new Rectangle(rect.X + Padding.Left + TextMargin.Left, rect.Y + Padding.Top + TextMargin.Top,
                rect.Width - Padding.Horizontal - TextMargin.Horizontal, rect.Height - Padding.Vertical - TextMargin.Vertical);
            if (img != null)
                DrawIconImage(g, img, rect);

            // 4. 文字
            string text = string.IsNullOrEmpty(this.Text) ? this.DrawText : this.Text;
            if (!string.IsNullOrEmpty(text))
            {
                Font font = this.DrawFont ?? this.Font;
                TextFormatFlags flags = GuiHelper.CreateTextFormatFlags(this.TextAlign, true, !this.UseMnemonic);
                TextRenderer.DrawText(g, text, font, textRect, GetStateForeColor(), flags);
            }

            // 5. 边框
            Color border = GetStateBorderColor();
            if (!border.IsEmpty && border.A > 0 && (this.ShowRect || this.BorderStyle != BorderStyle.None || this.BorderStyleColorIsCustom || !this.BorderColor.IsEmpty || !mNormalState.BorderColor.IsEmpty))
            {
                using (Pen pen = new Pen(border))
                {
                    if (path != null)
                        g.DrawPath(pen, path);
                    else
                        g.DrawRectangle(pen, 0, 0, rect.Width - 1, rect.Height - 1);
                }
            }
            else if (this.FlatStyle == FlatStyle.Flat && this.FlatAppearance.BorderSize > 0 && !this.FlatAppearance.BorderColor.IsEmpty)
            {
                using (Pen pen = new Pen(this.FlatAppearance.BorderColor, this.FlatAppearance.BorderSize))
                    g.DrawRectangle(pen, 0, 0, rect.Width - 1, rect.Height - 1);
            }
            if (this.DisplayFocus && this.Focused)
                ControlPaint.DrawFocusRectangle(g, Rectangle.Inflate(rect, -2, -2));
            if (path != null)
                path.Dispose();
        }

        private void DrawBackgroundImage(Graphics g, Image bg, Rectangle rect)
        {
            Rectangle dest = new Rectangle(rect.X + BackgroundImagePadding.Left, rect.Y + BackgroundImagePadding.Top,
                rect.Width - BackgroundImagePadding.Horizontal, rect.Height - BackgroundImagePadding.Vertical);
            switch (this.BackgroundImageLayout)
            {
                case System.Windows.Forms.ImageLayout.None:
                    g.DrawImage(bg, new Rectangle(dest.Location, bg.Size));
                    break;
                case System.Windows.Forms.ImageLayout.Center:
                    g.DrawImage(bg, new Rectangle(dest.X + (dest.Width - bg.Width) / 2, dest.Y + (dest.Height - bg.Height) / 2, bg.Width, bg.Height));
                    break;
                case System.Windows.Forms.ImageLayout.Tile:
                    using (TextureBrush brush = new TextureBrush(bg))
                        g.FillRectangle(brush, dest);
                    break;
                default:
                    g.DrawImage(bg, dest);
                    break;
            }
        }

        private void DrawIconImage(Graphics g, Image img, Rectangle rect)
        {
            Rectangle src = (this.SourceRectangle.Width > 0 && this.SourceRectangle.Height > 0)
                ? this.SourceRectangle : new Rectangle(Point.Empty, img.Size);
            Rectangle dest;
            if (this.SizeMode == PictureBoxSizeMode.StretchImage)
            {
                dest = rect;
            }
            else
            {
                dest = new Rectangle(Point.Round(this.ImageAlign.Location(rect, src.Size, this.PaddingFore, 0)), src.Size);
            }
            dest.Offset(this.ImageOffset);
            if (this.ColorFilterActive && this.ColorFilter != null)
            {
                using (ImageAttributes attr = new ImageAttributes())
                {
                    attr.SetColorMatrix(this.ColorFilter);
                    g.DrawImage(img, dest, src.X, src.Y, src.Width, src.Height, GraphicsUnit.Pixel, attr);
                }
            }
            else
            {
                g.DrawImage(img, dest, src, GraphicsUnit.Pixel);
            }
        }

        #endregion

        public void BeginInit() { }
        public void EndInit() { }
    }
}
