using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 自绘面板：底色（可渐变）、背景图、边框（颜色随鼠标状态）和圆角。
    /// </summary>
    public class tbPanel : Panel, ISupportInitialize
    {
        /// <summary>圆角方式</summary>
        public enum RoundType
        {
            None,
            All
        }

        /// <summary>大小方式</summary>
        public enum tbSizeMode
        {
            Custom,
            AutoSize,
            MaxRadiusMode
        }

        /// <summary>各边是否画边框</summary>
        [TypeConverter(typeof(ExpandableObjectConverter))]
        public class BorderInfo
        {
            internal BorderInfo()
            {
                All = true;
            }

            public bool All { get; set; }
        }

        /// <summary>
        /// 面板背景的设置入口。
        /// </summary>
        public class BackgroundStyleInfo
        {
            private readonly tbPanel mOwner;

            internal BackgroundStyleInfo(tbPanel owner)
            {
                mOwner = owner;
            }

            /// <summary>用资源图片作面板的背景图</summary>
            public void SetResourceImage(Image image)
            {
                mOwner.BackgroundImage = image;
            }
        }

        private MouseStates mMouseState = MouseStates.Normal;
        private BackgroundStyleInfo mBackgroundStyle;
        private readonly BorderInfo mBorder;
        private float mBorderWidth = 1;
        private int mBorderSize;
        private DashStyle mBorderStyle = DashStyle.Solid;

        public tbPanel()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.UserPaint |
                ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            mBorder = new BorderInfo();
        }

        #region 属性

        public Color BackgroundColor { get; set; }
        public Color DrawBackColor { get; set; }
        public Color ColorTop { get; set; }
        public Color BorderColor { get; set; }
        public Color SBorderColor { get; set; }
        public Color ColorBorderNormal { get; set; }
        public Color ColorBorderMouseOver { get; set; }
        public Color ColorBorderMouseDown { get; set; }

        /// <summary>边框宽度</summary>
        public float BorderWidth
        {
            get { return mBorderWidth; }
            set { mBorderWidth = value; Invalidate(); }
        }

        /// <summary>边框宽度（整数）；大于 0 时画边框</summary>
        public int BorderSize
        {
            get { return mBorderSize; }
            set { mBorderSize = value; Invalidate(); }
        }

        /// <summary>边框线型</summary>
        public new DashStyle BorderStyle
        {
            get { return mBorderStyle; }
            set { mBorderStyle = value; Invalidate(); }
        }

        public BorderInfo Border { get { return mBorder; } }

        public BackgroundStyleInfo BackgroundStyle
        {
            get { return mBackgroundStyle ?? (mBackgroundStyle = new BackgroundStyleInfo(this)); }
        }

        /// <summary>面板承载的（第一个）子控件；没有时为 null</summary>
        public Control Child
        {
            get { return this.Controls.Count > 0 ? this.Controls[0] : null; }
        }
        public bool EnableBorder { get; set; }
        public bool SDrawBorder { get; set; }
        public bool SDrawRound { get; set; }
        public bool RoundCorner { get; set; }
        public RoundType RoundMode { get; set; }
        public int MaxRadius { get; set; }
        public tbSizeMode SizeMode { get; set; }
        public bool SolidColor { get; set; }
        public FlatStyle FlatStyle { get; set; }
        public bool ShowHint { get; set; }
        public bool DrawFocusRectangle { get; set; }
        public bool ControlBoxNeedStypeKestrel { get; set; }
        public int CropBottomHeight { get; set; }

        public bool SGradientFill { get; set; }
        public float SGradientAngle { get; set; }
        public Color SGradientStartColor { get; set; }
        public Color SGradientEndColor { get; set; }
        public Color SGradientColor3 { get; set; }
        public float SGradientStartPosition { get; set; }
        public float SGradientEndPosition { get; set; }
        public bool SGradientUsingFactor { get; set; }

        #endregion

        #region 鼠标状态

        private void SetMouseState(MouseStates state)
        {
            if (mMouseState != state)
            {
                mMouseState = state;
                if (!ColorBorderMouseOver.IsEmpty || !ColorBorderMouseDown.IsEmpty)
                    Invalidate();
            }
        }

        protected override void OnMouseEnter(EventArgs e)
        {
            SetMouseState(MouseStates.Hover);
            base.OnMouseEnter(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            SetMouseState(MouseStates.Normal);
            base.OnMouseLeave(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
                SetMouseState(MouseStates.Down);
            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            SetMouseState(ClientRectangle.Contains(e.Location) ? MouseStates.Hover : MouseStates.Normal);
            base.OnMouseUp(e);
        }

        #endregion

        #region 绘制

        private int Radius
        {
            get
            {
                if (RoundMode == RoundType.None && !RoundCorner && !SDrawRound && SizeMode != tbSizeMode.MaxRadiusMode)
                    return 0;
                if (SizeMode == tbSizeMode.MaxRadiusMode)
                    return Math.Min(Width, Height) / 2;
                return MaxRadius > 0 ? MaxRadius : 4;
            }
        }

        private GraphicsPath CreatePath(Rectangle rect)
        {
            int r = Radius;
            if (r <= 0)
                return null;
            return GuiHelper.RoundRect(rect, r, r, r, r);
        }

        private Color GetBorderColor()
        {
            Color c = Color.Empty;
            if (mMouseState == MouseStates.Down)
                c = ColorBorderMouseDown;
            else if (mMouseState == MouseStates.Hover)
                c = ColorBorderMouseOver;
            if (c.IsEmpty)
                c = ColorBorderNormal;
            if (c.IsEmpty)
                c = SBorderColor;
            if (c.IsEmpty)
                c = BorderColor;
            return c;
        }

        private bool HasBorder
        {
            get
            {
                return mBorder.All && (mBorderSize > 0 || EnableBorder || SDrawBorder
                    || !BorderColor.IsEmpty || !SBorderColor.IsEmpty || !ColorBorderNormal.IsEmpty);
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            Rectangle rect = new Rectangle(0, 0, Width - 1, Height - 1);
            GraphicsPath path = CreatePath(rect);

            // 底色：渐变、DrawBackColor / BackgroundColor、顶部色带
            Brush brush = null;
            if (SGradientFill && Width > 0 && Height > 0)
            {
                LinearGradientBrush lgb = new LinearGradientBrush(ClientRectangle, SGradientStartColor, SGradientEndColor, SGradientAngle);
                if (!SGradientColor3.IsEmpty)
                {
                    ColorBlend blend = new ColorBlend(3);
                    blend.Colors = new Color[] { SGradientStartColor, SGradientColor3, SGradientEndColor };
                    blend.Positions = new float[] { 0f, 0.5f, 1f };
                    lgb.InterpolationColors = blend;
                }
                brush = lgb;
            }
            else
            {
                Color back = !DrawBackColor.IsEmpty ? DrawBackColor : BackgroundColor;
                if (!back.IsEmpty && back.A > 0)
                    brush = new SolidBrush(back);
            }
            if (brush != null)
            {
                if (path != null)
                    g.FillPath(brush, path);
                else
                    g.FillRectangle(brush, ClientRectangle);
                brush.Dispose();
            }
            if (!ColorTop.IsEmpty && ColorTop.A > 0)
            {
                using (SolidBrush top = new SolidBrush(ColorTop))
                    g.FillRectangle(top, 0, 0, Width, Math.Max(1, (int)mBorderWidth));
            }

            base.OnPaint(e);

            if (HasBorder)
            {
                Color border = GetBorderColor();
                if (!border.IsEmpty && border.A > 0)
                {
                    float width = mBorderSize > 0 ? mBorderSize : Math.Max(1f, mBorderWidth);
                    using (Pen pen = new Pen(border, width))
                    {
                        pen.DashStyle = mBorderStyle;
                        if (path != null)
                            g.DrawPath(pen, path);
                        else
                            g.DrawRectangle(pen, rect);
                    }
                }
            }
            if (path != null)
                path.Dispose();
        }

        #endregion

        /// <summary>The designers bracket the panel's settings with these; nothing waits for them.</summary>
        public void BeginInit() { }
        public void EndInit() { }
    }
}
