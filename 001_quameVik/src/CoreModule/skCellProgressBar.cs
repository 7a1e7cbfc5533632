/*
 * Draws a horizontal or vertical progress bar, optionally used as a slider, inside the padding of
 * an skCellBorder cell. Each paint first runs InitRect to work out mBarRect. Then, unless waiting
 * mode is on, it runs DrawBar, DrawHighLight, DrawOuterStroke, DrawStateText and DrawSlider in
 * that order. Later steps reuse rectangles stored by earlier ones: mBarRectValue from DrawBar and
 * mIconSliderRect from DrawSlider. The mouse handlers read those rectangles to map presses and
 * drags back to a value. In waiting mode a timer steps through numbered frame images and repaints,
 * and the bar is replaced by the current frame.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using QingXi;
using System.Timers;

namespace quameVik.CoreModule
{
    public class skCellProgressBar : skCellBorder
    {

        #region member property

        /// <summary>
        /// Created the first time skIsWaiting is set to true and reused after that; it is only
        /// stopped, never disposed, when waiting ends.
        /// </summary>
        protected System.Timers.Timer mTimerWaiting;
        /// <summary>
        /// Animation frame number. It is 0 for the first image loaded when waiting starts, and each
        /// timer tick keeps it in 1..8. It is not reset when waiting stops, so a restart resumes
        /// from the last frame.
        /// </summary>
        protected int mWaitingImageIndex;

        /// <summary>
        /// Subtracted from the bar's X in InitRect for both directions, shifting the whole bar left
        /// by this many pixels.
        /// </summary>
        protected int mOffsetX;

        /// <summary>
        /// Current value. The skValue setter keeps it within mMinValue..mMaxValue, but
        /// UpdateValleFromMouse writes it directly and clamps it itself.
        /// </summary>
        protected double mValue;
        protected double mMaxValue;
        protected double mMinValue;

        protected bool mShowStateText;
        protected string mStateText;
        protected Font mStateTextFont;
        protected Color mStateTextColor;
        protected ContentAlignment mStateTextAlign;
        protected bool mStateTextFollowProgress;

        protected Color mBarBackgrouodColor;
        protected Color mBarBorderColor;
        protected Color mBarProgressColor;

        /// <summary>
        /// Defaults to Horizontal, the enum's first member, because the constructor does not set
        /// it.
        /// </summary>
        protected skBarDirection mDirectory;
        protected bool mShowHighLight;

        protected Image mProgressWaitingImage;
        protected bool mIsWaiting;

        public enum skBarDirection
        {
            Horizontal,
            Vertical,
        }

        protected skBorderRadius mRaduis;
        protected int mBarHeight;

        /// <summary>
        /// Whole bar track, rebuilt by InitRect on every paint. Every draw method and the
        /// mouse-down hit test read it.
        /// </summary>
        protected Rectangle mBarRect;
        public event EventHandler ValueChanged;

        /// <summary>
        /// Filled part of the track, computed in DrawBar. DrawSlider uses its leading edge to place
        /// the slider icon, so it must be updated before DrawSlider runs.
        /// </summary>
        protected Rectangle mBarRectValue;

        public event EventHandler MinChanged;

        public event EventHandler MaxChanged;

        protected bool mShowIconSlider;
        protected Image mIconSlider;
        protected skImageState mIconSliderState;
        protected Size mIconSliderSize;
        /// <summary>
        /// Set only by DrawSlider. OnMouseMove uses it for the hover hit test, so it keeps its last
        /// position while the slider is hidden or waiting mode is on.
        /// </summary>
        protected Rectangle mIconSliderRect;

        /// <summary>
        /// True from a press inside the bar until release. While it is set, mouse moves drag the
        /// value.
        /// </summary>
        protected bool mHasTouchDown;
        /// <summary>
        /// Mouse state passed to DrawImage for the slider icon, so a multi-state image can show its
        /// leave, hover or pressed look.
        /// </summary>
        protected skMouseState mSlideState;
        protected bool mCanSlider;
        #endregion

        #region Constructors
        /// <summary>
        /// mMinValue keeps its default of 0, so the initial range is 0..100 with value 30, which
        /// draws a 30% fill.
        /// </summary>
        public skCellProgressBar()
        {
            mValue = 30;
            mMaxValue = 100;

            mShowStateText = true;
            mStateText = string.Empty;
            mStateTextFont = MyFont.DefaultFontToolTip;
            mStateTextColor = Color.Black;
            mStateTextAlign = ContentAlignment.MiddleCenter;

            mBarBackgrouodColor = Color.FromArgb(201, 201, 201);
            mBarBorderColor = Color.FromArgb(178, 178, 178); 
            mBarProgressColor = Color.FromArgb(60, 119, 255);
            mShowHighLight = true;

            mRaduis = new skBorderRadius(5);
            mBarHeight = 10;
            mBarRect = Rectangle.Empty;
            mBarRectValue = Rectangle.Empty;

            mShowIconSlider = true;
            mIconSliderState = skImageState.OneState;
            mIconSliderSize = new Size(20, 20);
            mIconSliderRect = Rectangle.Empty;

            mCanSlider = true;

            // With 10 px padding on every side, a 100x30 cell leaves an 80x20 inner area before
            // border padding. The default 10 px bar is centred vertically in it.
            this.Size = new Size(100, 30);
            this.Padding = new Padding(10);
        }
        #endregion

        #region Events
        public skBarDirection skDirection
        {
            get
            {
                return mDirectory;
            }
            set
            {
                if (mDirectory == value)
                {
                    return;
                }
                mDirectory = value;
                this.Invalidate();
            }
        }

        /// <summary>
        /// 进度条厚度 0自动
        /// </summary>
        public int skBarHeight
        {
            get
            {
                return mBarHeight;
            }
            set
            {
                mBarHeight = value;
                this.Invalidate();
            }
        }

        public skBorderRadius skRaduis
        {
            get
            {
                return mRaduis;
            }
            set
            {
                mRaduis = value;
                this.Invalidate();
            }
        }

        /// <summary>
        /// Out-of-range and unchanged values are ignored without notice. ValueChanged fires only
        /// when the value actually changes, after Invalidate has been requested.
        /// </summary>
        public virtual double skValue
        {
            get
            {
                return mValue;
            }
            set
            {
                // Changing skMinValue or skMaxValue does not re-clamp the stored value, so after a
                // bound moves the value can lie outside the range. This check still rejects new
                // values beyond the current bounds.
                if (value > mMaxValue || value < mMinValue || mValue == value)
                {
                    return;
                }
                mValue = value;                
                this.Invalidate();
                if (ValueChanged != null)
                {
                    ValueChanged(this, EventArgs.Empty);
                }
            }
        }

        private bool m_showdecimal = false;

        /// <summary>
        /// Indicates whether the percentage is displayed with decimals or not 
        /// </summary>
        public bool skShowDecimal {
            get { 
                return m_showdecimal;
            }
            set {
                m_showdecimal = value;
            }
        }
        

        /// <summary>
        /// The bounds are not checked against each other. If max ends up at or below min, the draw
        /// methods treat the span as zero: no fill, and "0%" as the default text.
        /// </summary>
        public double skMaxValue
        {
            get
            {
                return mMaxValue;
            }
            set
            {
                mMaxValue = value;
                if (MaxChanged != null)
                {
                    MaxChanged(this, EventArgs.Empty);
                }
                this.Invalidate();
            }
        }

        public double skMinValue
        {
            get
            {
                return mMinValue;
            }
            set
            {
                mMinValue = value;
                if (MinChanged != null)
                {
                    MinChanged(this, EventArgs.Empty);
                }
                this.Invalidate();
            }
        }

        /// <summary>
        /// Null is stored as an empty string. Empty text makes DrawStateText show the computed
        /// percentage instead.
        /// </summary>
        public string skStateText
        {
            get
            {
                return mStateText;
            }
            set
            {
                if (string.IsNullOrEmpty(value))
                {
                    value = string.Empty;
                }
                mStateText = value;
                this.Invalidate();
            }
        }

        public ContentAlignment skStateTextAlign
        {
            get
            {
                return mStateTextAlign;
            }
            set
            {
                mStateTextAlign = value;
                this.Invalidate();
            }
        }

        public Font skStateTextFont
        {
            get
            {
                return mStateTextFont;
            }
            set
            {
                mStateTextFont = value;
                this.Invalidate();
            }
        }

        public Color skStateTextColor
        {
            get
            {
                return mStateTextColor;
            }
            set
            {
                mStateTextColor = value;
                this.Invalidate();
            }
        }

        public bool skShowStateText
        {
            get
            {
                return mShowStateText;
            }
            set
            {
                mShowStateText = value;
                this.Invalidate();
            }
        }

        /// <summary>
        /// When true, DrawStateText narrows the text rectangle to the filled length, so an
        /// alignment such as MiddleRight places the text near the end of the fill.
        /// </summary>
        public bool skStateTextFollowProgress
        {
            get
            {
                return mStateTextFollowProgress;
            }
            set
            {
                mStateTextFollowProgress = value;
                this.Invalidate();
            }
        }

		public Color skBarProgressColor
        {
            get
            {
                return mBarProgressColor;
            }
            set
            {
                mBarProgressColor = value;
                this.Invalidate();
            }
        }

        public Color skBarBackgroundColor
        {
            get
            {
                return mBarBackgrouodColor;
            }
            set
            {
                mBarBackgrouodColor = value;
                this.Invalidate();
            }
        }

        public Color skBarBorderColor
        {
            get
            {
                return mBarBorderColor;
            }
            set
            {
                mBarBorderColor = value;
                this.Invalidate();
            }
        }

        public bool skShowHighLight
        {
            get
            {
                return mShowHighLight;
            }
            set
            {
                mShowHighLight = value;
                this.Invalidate();
            }
        }

        /// <summary>
        /// 是否处于等待状态
        /// </summary>
        public bool skIsWaiting
        {
            get
            {
                return mIsWaiting;
            }
            // Turning waiting on loads the frame for the current index, so the first frame appears
            // before the first tick. Turning it off stops the timer, and OnPaint goes back to
            // drawing the normal bar.
            set
            {
                mIsWaiting = value;
                if (mIsWaiting)
                {
                    // The timer and its Elapsed handler are set up only once, so toggling waiting
                    // repeatedly does not attach the handler more than once.
                    if (mTimerWaiting == null)
                    {
                        mTimerWaiting = new System.Timers.Timer();
                        // At 100 ms per tick and 8 frames, one full animation cycle takes about
                        // 800 ms.
                        mTimerWaiting.Interval = 100;
                        mTimerWaiting.Elapsed += new ElapsedEventHandler(mTimerWaiting_Elapsed);
                    }
                    mProgressWaitingImage = getProgressWaitingImage();
                    //必须使用定时器的方式，旋转gif不生效
                    mTimerWaiting.Start();
                }
                else
                {
                    if (mTimerWaiting != null)
                    {
                        mTimerWaiting.Stop();
                    }
                    mProgressWaitingImage = MyResource.GetImage("Progress", RotateFlipType.RotateNoneFlipNone, false);
                }
                this.Invalidate();
            }
        }

        public bool skShowIconSlider
        {
            get
            {
                return mShowIconSlider;
            }
            set
            {
                mShowIconSlider = value;
                this.Invalidate();
            }
        }

        public Image skIconSlider
        {
            get
            {
                return mIconSlider;
            }
            set
            {
                mIconSlider = value;
                this.Invalidate();
            }
        }

        public skImageState skIconSliderState
        {
            get
            {
                return mIconSliderState;
            }
            set
            {
                mIconSliderState = value;
                this.Invalidate();
            }
        }

        public Size skIconSliderSize
        {
            get
            {
                return mIconSliderSize;
            }
            set
            {
                mIconSliderSize = value;
                this.Invalidate();
            }
        }

        public bool skCanSlider
        {
            get
            {
                return mCanSlider;
            }
            set
            {
                mCanSlider = value;
                this.Invalidate();
            }
        }
        #endregion

        #region member function
        private Image getProgressWaitingImage()
        {
            // The frame number is padded to three digits, for example 5 becomes "Waiting_005". If
            // no image is found under that name, the "Wait_Default" image is used.
            Image img = MyResource.GetImage("Waiting_" + mWaitingImageIndex.ToString().PadLeft(3, '0'), RotateFlipType.RotateNoneFlipNone, false);
            if (img == null)
            {
                img = MyResource.GetImage("Wait_Default", RotateFlipType.RotateNoneFlipNone, false);
            }
            return img;
        }
        /// <summary>
        /// Runs on each timer tick: it advances the frame, loads its image and requests a repaint.
        /// </summary>
        private void mTimerWaiting_Elapsed(object sender, ElapsedEventArgs e)
        {
            try
            {
                mWaitingImageIndex += 1;
                // The index wraps back to 1 after frame 8, so the animation keeps cycling.
                if (mWaitingImageIndex > 8)
                {
                    mWaitingImageIndex = 1;
                }
                mProgressWaitingImage = getProgressWaitingImage();
                this.Invalidate();
            }
            catch (Exception ex)
            {
                // Any exception in the tick is written to the console and swallowed, so the timer
                // keeps running and later ticks still try to advance.
                Console.WriteLine(ex.ToString());
            }
        }

        /// <summary>
        /// 初始化绘图矩形
        /// </summary>
        protected void InitRect()
        {
            // A thickness of 0 makes the bar fill the whole inner cross-size. For example, a
            // horizontal bar in a 30 px high cell with 10 px padding each side and no border
            // padding gets a thickness of 30 - 20 = 10.
            int barHeight = mBarHeight;
            if (barHeight == 0)
            {
                //自动
                if (mDirectory == skBarDirection.Horizontal)
                {
                    barHeight = this.Height - Padding.Vertical - mBorderPadding.Vertical;
                }
                else
                {
                    barHeight = this.Width - Padding.Horizontal - mBorderPadding.Horizontal;
                }
            }

            if (mDirectory == skBarDirection.Horizontal)
            {
                // The bar spans the full inner width and is centred across the height. For
                // example, with height 30, padding 10, no border padding and thickness 10, the
                // centring offset is (30 - 20 - 10) / 2 = 0, so the bar's Y is Top + 10.
                mBarRect = new Rectangle(this.Left + Padding.Left + mBorderPadding.Left - mOffsetX, this.Top + Padding.Top + mBorderPadding.Top + (this.Height - Padding.Vertical - mBorderPadding.Vertical - barHeight) / 2, this.Width - Padding.Horizontal - mBorderPadding.Horizontal, barHeight);
            }
            else
            {
                mBarRect = new Rectangle(this.Left + Padding.Left + mBorderPadding.Left + (this.Width - Padding.Horizontal - mBorderPadding.Horizontal - barHeight) / 2 - mOffsetX, this.Top + Padding.Top + mBorderPadding.Top, barHeight, this.Height - Padding.Horizontal - mBorderPadding.Horizontal);
            }

            //如果厚度小于5，圆角不宜过大
            if (barHeight < 5)
            {
                // This writes the smaller corners into mRaduis itself, so they stay at 1 even
                // after the thickness grows again, until skRaduis is set anew.
                if (mRaduis.TopLeft > 1)
                {
                    mRaduis.TopLeft = 1;
                }
                if (mRaduis.TopRight > 1)
                {
                    mRaduis.TopRight = 1;
                }
                if (mRaduis.BottomRight > 1)
                {
                    mRaduis.BottomRight = 1;
                }
                if (mRaduis.BottomLeft > 1)
                {
                    mRaduis.BottomLeft = 1;
                }
            }
        }
        /// <summary>
        /// 绘制进度条
        /// </summary>
        protected void DrawBar(Graphics g)
        {
            // The track is outlined and then filled in the background colour, so the outline is
            // the same colour as the fill.
            GraphicsPath path = skGuiHelper.CreateRoundPath(mBarRect, mRaduis,skTrianglePosition.None, 0, 0, 0, 1);
            skGuiHelper.DrawPath(g, path, mBarBackgrouodColor, 1, null, DashStyle.Dash);
            skGuiHelper.FillPath(g, path, mBarBackgrouodColor);
            path.Dispose();

            // The fill starts as a copy of the track, and then only its length along the bar's
            // direction is shortened.
            mBarRectValue = mBarRect;
            // The filled length is (value - min) * length / (max - min). Example: value 30, range 0..100,
            // width 80 gives 24 px. A span of zero or less draws no fill, which avoids dividing by
            // zero.
            Double dif = mMaxValue - mMinValue;
            skBorderRadius raduis = skBorderRadius.Empty;
            if (mDirectory == skBarDirection.Horizontal)
            {
                if (dif > 0)
                {
                    mBarRectValue.Width = (int)((mValue - mMinValue) * mBarRect.Width / dif);
                }
                else
                {
                    mBarRectValue.Width = 0;
                }
                // A horizontal fill grows from the left, so only the left corners stay rounded and
                // its right end is square.
                raduis = new skBorderRadius(mRaduis.TopLeft, 0, 0, mRaduis.BottomLeft);
            }
            else
            {
                if (dif > 0)
                {
                    mBarRectValue.Height = (int)((mValue - mMinValue) * mBarRect.Height / dif);
                }
                else
                {
                    mBarRectValue.Height = 0;
                }
                // A vertical fill grows upward from the bottom. Its top edge moves to Bottom minus
                // the filled height, and only the bottom corners stay rounded.
                mBarRectValue.Y = mBarRect.Bottom - mBarRectValue.Height;
                raduis = new skBorderRadius(0, 0, mRaduis.BottomRight, mRaduis.BottomLeft);
            }
            // A zero length, from a value at min or a zero span, skips the fill entirely, so no
            // empty path is built.
            if (mBarRectValue.Width > 0 && mBarRectValue.Height > 0)
            {
                GraphicsPath pathValue = skGuiHelper.CreateRoundPath(mBarRectValue, raduis, skTrianglePosition.None, 0, 0, 0, 1);
                skGuiHelper.FillPath(g, pathValue, mBarProgressColor);
                // This tests the configured mBarHeight, not the computed thickness, so the
                // automatic setting of 0 also gets this extra outline.
                if (mBarHeight < 5)
                {
                    skGuiHelper.DrawPath(g, pathValue, mBarProgressColor, 1, null, DashStyle.Dash);
                }
                pathValue.Dispose();
            }
        }

        protected void DrawHighLight(Graphics g)
        {
            if (!mShowHighLight)
            {
                return;
            }
            // Each half of the bar gets a linear gradient from the first to the second colour of
            // its pair, drawn over the bar and fill to give a sheen.
            Color[] colors = new Color[2] { Color.FromArgb(1, 1, 1, 0), Color.FromArgb(1, 1, 1, 80) };
            Color[] colorss = new Color[2] { Color.FromArgb(1, 1, 1, 30), Color.FromArgb(1, 1, 1, 80) };
            Rectangle rect1 = Rectangle.Empty;
            Rectangle rect2 = Rectangle.Empty;
            skBorderRadius raduis1 = skBorderRadius.Empty;
            skBorderRadius raduis2 = skBorderRadius.Empty;
            Point startPoint1 = Point.Empty;
            Point endPoint1 = Point.Empty;
            Point startPoint2 = Point.Empty;
            Point endPoint2 = Point.Empty;
            if (mDirectory == skBarDirection.Horizontal)
            {
                // A horizontal bar is split into top and bottom halves by integer division. The
                // top half keeps the upper corners and the bottom half keeps the lower ones.
                rect1 = new Rectangle(mBarRect.Left, mBarRect.Top, mBarRect.Width, mBarRect.Height / 2);
                raduis1 = new skBorderRadius(mRaduis.TopLeft, mRaduis.TopRight, 0, 0);

                rect2 = new Rectangle(mBarRect.Left, mBarRect.Top + mBarRect.Height / 2, mBarRect.Width, mBarRect.Height / 2);
                raduis2 = new skBorderRadius(0, 0, mRaduis.BottomRight, mRaduis.BottomLeft);

                startPoint1 = rect1.Location;
                endPoint1 = new Point(rect1.Right, rect1.Bottom);
                startPoint2 = endPoint1;
                endPoint2 = new Point(rect2.Left, rect2.Bottom);
            }
            else
            {
                // A vertical bar is split into left and right halves in the same way. The
                // gradients run from the top-left of the left half toward the top-right of the
                // right half.
                rect1 = new Rectangle(mBarRect.Left, mBarRect.Top, mBarRect.Width / 2, mBarRect.Height);
                raduis1 = new skBorderRadius(mRaduis.TopLeft, 0, 0, mRaduis.BottomLeft);

                rect2 = new Rectangle(mBarRect.Left + mBarRect.Width / 2, mBarRect.Top, mBarRect.Width / 2, mBarRect.Height);
                raduis2 = new skBorderRadius(0, mRaduis.TopRight, mRaduis.BottomRight, 0);

                startPoint1 = rect1.Location;
                endPoint1 = new Point(rect1.Right, rect1.Bottom);
                startPoint2 = endPoint1;
                endPoint2 = new Point(rect2.Right, rect2.Top);
            }

            GraphicsPath path1 = skGuiHelper.CreateRoundPath(rect1, raduis1, skTrianglePosition.None, 0, 0, 0, 1);
            skGuiHelper.DrawLinearGradient(g, path1, colors[0], colors[1], startPoint1, endPoint1);
            path1.Dispose();

            GraphicsPath path2 = skGuiHelper.CreateRoundPath(rect2, raduis2, skTrianglePosition.None, 0, 0, 0, 1);
            skGuiHelper.DrawLinearGradient(g, path2, colorss[0], colorss[1], startPoint2, endPoint2);
            path2.Dispose();
        }

        protected void DrawOuterStroke(Graphics g)
        {
            GraphicsPath path = skGuiHelper.CreateRoundPath(mBarRect, mRaduis, skTrianglePosition.None, 10, 15, 30, 1);
            skGuiHelper.DrawPath(g, path, mBarBorderColor, 1, null, DashStyle.Dash);
            path.Dispose();
        }

        /// <summary>
        /// 绘制说明文字
        /// </summary>
        protected void DrawStateText(Graphics g)
        {
            // Text is drawn after the bar, highlight and stroke, so it sits on top of them.
            if (!mShowStateText) { return; }

            Rectangle rect = mBarRect;
            int x = rect.X;
            int y = rect.Y;
            int width = rect.Width;
            int height = rect.Height;
            // With no custom text, the percentage of the range is shown. For example, value 30 in
            // 0..100 gives "30%". Convert.ToInt64 rounds half to even, so 12.5 becomes "12%".
            string text = mStateText;
            Double dif = mMaxValue - mMinValue;
            if(String.IsNullOrEmpty(text)) {
                if (dif > 0){
                    if (m_showdecimal) {
                        // The "F" format uses the culture's default of two decimals, so value 30
                        // in 0..100 shows as "30.00%".
                        text = ((Double)((mValue - mMinValue) * 100 / dif)).ToString("F") + "%";
                    }
                    else {
                        text = Convert.ToInt64((mValue - mMinValue) * 100 / dif) + "%";
                    }
                }
                else {
                    text = "0%";
                }
            }
            // This follows the fill only by narrowing the width, in either direction. The
            // rectangle always starts at the bar's left edge and keeps the full bar height.
            if (mStateTextFollowProgress)
            {
                if (dif > 0)
                {
                    width = Convert.ToInt32(width * (mValue - mMinValue) / dif);
                }
                else
                {
                    width = 0;
                }

                Size textBounds = skGuiHelper.MeasureString(g, text, mStateTextFont);
                // The width never drops below the text width plus 5 px. For example, a bar 80 wide
                // at 30% gives 24; if "30%" measures 20 px, the width is raised to 25 so the text
                // is not cut.
                int minWidth = textBounds.Width + 5;
                if (width < minWidth)
                {
                    width = minWidth;
                }

            }

            
            Rectangle textRect = new Rectangle(x, y, width, height);
            skGuiHelper.DrawString(g, text, mStateTextColor, mStateTextFont, textRect, mStateTextAlign);
        }

        protected void DrawSlider(Graphics g)
        {
            // An empty icon size hides the slider just as skShowIconSlider = false does.
            if (mIconSliderSize.IsEmpty || !mShowIconSlider)
            {
                return;
            }

            if (mDirectory == skBarDirection.Horizontal)
            {
                // The icon is centred on the fill's right edge, then pushed back inside the track.
                // At value min its left edge sits on the bar's left edge instead of hanging half
                // outside.
                mIconSliderRect = new Rectangle(mBarRectValue.Right - mIconSliderSize.Width / 2, mBarRectValue.Y + (mBarRectValue.Height - mIconSliderSize.Height) / 2, mIconSliderSize.Width, mIconSliderSize.Height);
                if (mIconSliderRect.X < mBarRect.X)
                {
                    mIconSliderRect.X = mBarRect.X;
                }
                if (mIconSliderRect.Right > mBarRect.Right)
                {
                    mIconSliderRect.X = mBarRect.Right - mIconSliderSize.Width;
                }
            }
            else
            {
                // In vertical mode the icon is centred on the fill's top edge, which is where the
                // value ends for a bar that grows upward, and it is clamped to the track's top and
                // bottom.
                mIconSliderRect = new Rectangle(mBarRectValue.X + (mBarRectValue.Width - mIconSliderSize.Width) / 2, mBarRectValue.Y - mIconSliderSize.Height / 2, mIconSliderSize.Width, mIconSliderSize.Height);

                if (mIconSliderRect.Y < mBarRect.Y)
                {
                    mIconSliderRect.Y = mBarRect.Y;
                }
                if (mIconSliderRect.Bottom > mBarRect.Bottom)
                {
                    mIconSliderRect.Y = mBarRect.Bottom - mIconSliderSize.Height;
                }
            }

            Image img = mIconSlider;
            skImageState state = mIconSliderState;

            // With no custom icon, the built-in slider image is used and treated as a three-state
            // strip, so hover and press use different parts of it.
            if (img == null)
            {
                img = MyResource.GetImage("Progress_Slider", RotateFlipType.RotateNoneFlipNone, false);
                state = skImageState.ThreeState;
            }

            // The icon is drawn greyed out when the control is disabled, and mSlideState picks the
            // hover or pressed look.
            skGuiHelper.DrawImage(g, mIconSliderRect, skSplit.Empty, img, this.Enabled, mSlideState, state, skImageLayout.Horizontal, false);

        }

        #endregion

        #region System Events

        /// <summary>
        /// 绘制前的显示问题
        /// </summary>
        public override void OnPaint(Graphics g)
        {
            base.OnPaint(g);

            // InitRect must run first, because every drawing step below, and the mouse hit tests,
            // use the mBarRect it computes.
            InitRect();
            // In waiting mode the current frame image fills the bar area and nothing else is
            // drawn, so mBarRectValue and mIconSliderRect keep their last values.
            if (skIsWaiting)
            {
                skGuiHelper.DrawImage(g, this.mBarRect, this.mSplit, mProgressWaitingImage, true, skMouseState.MouseLeave, skImageState.OneState, skImageLayout.Horizontal, false);
                return;
            }
            DrawBar(g);
            DrawHighLight(g);
            DrawOuterStroke(g);
            DrawStateText(g);

            // The slider is drawn last so it sits on top of the text. It needs the mBarRectValue
            // that DrawBar has just computed.
            DrawSlider(g);
        }


        public override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);

            if (!mCanSlider)
            {
                return;
            }

            // Only presses inside the bar track start a drag; presses elsewhere in the cell are
            // ignored.
            if (!mBarRect.Contains(e.Location))
            {
                return;
            }
            // The value jumps to the pressed point at once, before any move, so a simple click
            // also sets the value.
            UpdateValleFromMouse(e.Location);
            mHasTouchDown = true;
        }

        public override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);

            if (mHasTouchDown)
            {
                // The final position is applied on release. ValueChanged is then raised once even
                // if the value did not change, because UpdateValleFromMouse writes mValue without
                // raising it.
                mHasTouchDown = false;
                UpdateValleFromMouse(e.Location);

                if (ValueChanged != null)
                {
                    ValueChanged(this, EventArgs.Empty);
                }
            }
        }

        public override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);

            if (mHasTouchDown)
            {
                //MouseDown----可连续滑动
                mSlideState = skMouseState.MouseDown;
                // During a drag the icon shows its pressed look and the value follows the pointer.
                // No ValueChanged is raised until release.
                UpdateValleFromMouse(e.Location);
            }
            else
            {
                // Without a drag, the icon switches to its hover look while the pointer is over
                // it. Repaints happen only when the look actually changes.
                if(mIconSliderRect.Contains(e.Location)){
                    if (mSlideState != skMouseState.MouseHover)
                    {
                        mSlideState = skMouseState.MouseHover;
                        this.Invalidate();
                    }
                }
                else
                {
                    if (mSlideState != skMouseState.MouseLeave)
                    {
                        mSlideState = skMouseState.MouseLeave;
                        this.Invalidate();
                    }
                }
            }
        }

        public override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            // Leaving the control resets the hover look but does not end a drag; mHasTouchDown is
            // cleared only by mouse-up.
            if (mSlideState != skMouseState.MouseLeave)
            {
                mSlideState = skMouseState.MouseLeave;
                this.Invalidate();
            }
        }

        private void UpdateValleFromMouse(Point mp)
        {
            if (mDirectory == skBarDirection.Horizontal)
            {
                // Maps the X position linearly across the inner width. For example, if Frame.Width
                // is 100 with 10 px padding each side, the track is 80 wide, so X = 50 gives 0 +
                // 100 * 40 / 80 = 50 in a 0..100 range.
                mValue = skMinValue + ((skMaxValue - skMinValue) * (mp.X - this.Padding.Left) / (Frame.Width - this.Padding.Horizontal));
            }
            else
            {
                // The vertical position is measured up from the bottom padding, so lower points
                // give smaller values. With height 100 and 10 px padding, Y = 90 maps to min and Y
                // = 10 maps to max.
                mValue = skMinValue + ((skMaxValue - skMinValue) * (Height - Padding.Bottom - mp.Y) / (Height - Padding.Vertical));
            }
            // Points beyond the track ends are clamped to the bounds, so dragging past either end
            // holds the value at min or max.
            if (mValue < skMinValue)
            {
                mValue = skMinValue;
            }
            if (mValue > skMaxValue)
            {
                mValue = skMaxValue;
            }
            this.Invalidate();
        }
        #endregion
    }
}
