/*
 * Draws a rounded progress bar that can also be dragged like a slider, and can be swapped for an
 * animated waiting image. Every paint first rebuilds the track, fill and thumb rectangles from the
 * current value, range, padding and direction in InitRect. The draw helpers then read those
 * rectangles in a fixed back-to-front order. Mouse presses inside the track start a drag, and each
 * move turns the pointer position back into a value through UpdateValue. In waiting mode a
 * thread-pool timer steps through numbered frame images and posts repaints to the UI thread.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    /// <summary>
    /// Owns the value, its range and all appearance settings as fields. Nearly every property
    /// setter only stores its value and calls Invalidate, so changes appear at the next paint
    /// rather than at once.
    /// </summary>
    public class skProgressBar : skControlBorder
    {
        #region --- 预定义 ---------

        /// <summary>
        /// Horizontal fills left to right and Vertical fills bottom to top. The direction also
        /// decides whether skBarHeight is measured across the control's height or across its width.
        /// </summary>
        public enum skBarDirection
        {
            Horizontal, Vertical
        }

        #endregion

        #region --- 变量 ---------

        /// <summary>
        /// Created the first time waiting is switched on and then reused, so its Elapsed handler is
        /// attached only once.
        /// </summary>
        protected System.Timers.Timer mTimerWaiting;
        /// <summary>
        /// Starts at 0, then cycles 1 to 8 as the timer ticks. Turning waiting off does not reset
        /// it, so the animation resumes from the last frame.
        /// </summary>
        protected int mWaitingImageIndex;
        /// <summary>
        /// Subtracted from the track's X in both directions, which shifts the whole bar and its
        /// thumb to the left.
        /// </summary>
        protected int mOffsetX;

        /// <summary>
        /// The default 30 lies inside the default 0 to 100 range, so a new control paints 30%
        /// filled.
        /// </summary>
        protected double mValue = 30;
        protected double mValueSource = 30;
        protected double mMaxValue = 100;
        protected double mMinValue = 0;
        protected bool mShowStateText = true;
        protected string mStateText = string.Empty;
        protected Font mStateTextFont = MyFont.DefaultFontToolTip;
        protected Color mStateTextColor = Color.Black;
        protected ContentAlignment mStateTextAlign = ContentAlignment.MiddleCenter;
        protected bool mStateTextFollowProgress;
        protected Color mBarBackgrouodColor = Color.FromArgb(201, 201, 201);
        protected Color mBarBorderColor = Color.FromArgb(178, 178, 178);
        protected Color mBarProgressColor = Color.FromArgb(60, 119, 255);
        protected skBarDirection mDirectory;
        protected bool mShowHighLight = true;

        protected Image mProgressWaitingImage;
        protected bool mIsWaiting;

        /// <summary>
        /// InitRect can lower these corners to 1 in place when the bar is thinner than 5 pixels.
        /// The clamp stays in effect after the bar is made thicker again.
        /// </summary>
        protected skBorderRadius mRaduis = new skBorderRadius(5);//BarRaduis
        /// <summary>
        /// Thickness of the track across its direction. A value of 0 makes the track fill all the
        /// space left inside the padding.
        /// </summary>
        protected int mBarHeight = 10;

        /// <summary>
        /// Recomputed by InitRect on every paint. The mouse handlers test against whatever the last
        /// paint produced.
        /// </summary>
        protected Rectangle mBarRect = Rectangle.Empty;
        protected Rectangle mBarRectValue = Rectangle.Empty;

        protected bool mShowIconSlider = true;
        protected Image mIconSlider;
        protected Image mIconSliderHover;
        protected Image mIconSliderDown;
        protected skImageState mIconSliderState = skImageState.OneState;
        protected skSplit mIconSliderSplit = skSplit.Empty;
        protected Size mIconSliderSize = new Size(20, 20);
        /// <summary>
        /// OnMouseMove uses it for hover hit-testing, so it reflects the value at the most recent
        /// paint.
        /// </summary>
        protected Rectangle mIconSliderRect = Rectangle.Empty;
        protected Rectangle mIconSliderRectSource = Rectangle.Empty;

        /// <summary>
        /// True only between a press that lands inside the track while sliding is allowed and the
        /// following release. While it is true, moves drag the value.
        /// </summary>
        protected bool mHasTouchDown;
        /// <summary>
        /// Chooses which thumb image DrawSlider uses and is also passed on to the image drawer.
        /// </summary>
        protected skMouseState mSliderState;
        protected bool mCanSlider = true;

        #endregion

        #region --- 构造函数 ---------

        public skProgressBar()
        {
            // With 10 pixels of padding, a 100x30 control leaves an 80x10 content area, which
            // matches the default bar height of 10.
            Size = new Size(100, 30);
            Padding = new Padding(10);
        }

        #endregion

        #region --- 属性 ---------
        public event EventHandler ValueChanged;
        public event EventHandler MinChanged;
        public event EventHandler MaxChanged;

        /// <summary>
        /// 进度条方向
        /// </summary>
        public virtual skBarDirection skDirection
        {
            get { return mDirectory; }
            set
            {
                // Returning early on an unchanged direction avoids a needless repaint.
                if (mDirectory == value)
                    return;
                mDirectory = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 进度条高度
        /// </summary>
        public int skBarHeight
        {
            get { return mBarHeight; }
            set
            {
                // There is no range check here. Zero and values under 5 have special handling in
                // InitRect and DrawBar.
                mBarHeight = value;
                Invalidate();
            }
        }

        /// <summary>
        /// Bar圆角半径
        /// </summary>
        public skBorderRadius skRaduis
        {
            get { return mRaduis; }
            set
            {
                mRaduis = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 当前值
        /// </summary>
        public virtual double skValue
        {
            get { return mValue; }
            set
            {
                // Values outside the current min to max range are ignored, not clamped. For
                // example, with max 100, setting 150 leaves the value unchanged. Setting the same
                // value again raises no event.
                if (value > mMaxValue || value < mMinValue || mValue == value)
                    return;
                mValue = value;
                Invalidate();
                OnValueChanged();
            }
        }

        /// <summary>
        /// 旧值
        /// </summary>
        [Browsable(false)]
        public double skValueOld
        {
            // Written only by UpdateValue just before it recalculates. It therefore holds the
            // value from before the latest mouse step, not from before a set through skValue.
            get; protected set;
        }

        public bool skShowDecimal { get; set; }

        /// <summary>
        /// 最大值
        /// </summary>
        public double skMaxValue
        {
            get { return mMaxValue; }
            set
            {
                // There is no equality check, so MaxChanged fires on every set. The current value
                // is not adjusted even if it now falls outside the range.
                mMaxValue = value;
                if (MaxChanged != null)
                    MaxChanged(this, EventArgs.Empty);
                Invalidate();
            }
        }

        /// <summary>
        /// 最小值
        /// </summary>
        public double skMinValue
        {
            get { return mMinValue; }
            set
            {
                // Like the max setter, this fires MinChanged on every set and leaves the current
                // value as it is.
                mMinValue = value;
                if (MinChanged != null)
                    MinChanged(this, EventArgs.Empty);
                Invalidate();
            }
        }

        /// <summary>
        /// 状态文字
        /// </summary>
        public string skStateText
        {
            get { return mStateText; }
            set
            {
                // Null is stored as empty. An empty text makes DrawStateText show the computed
                // percentage instead.
                if (string.IsNullOrEmpty(value))
                    value = string.Empty;
                mStateText = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 状态文字对齐方式
        /// </summary>
        public ContentAlignment skStateTextAlign
        {
            get { return mStateTextAlign; }
            set
            {
                mStateTextAlign = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 状态文字字体
        /// </summary>
        public Font skStateTextFont
        {
            get { return mStateTextFont; }
            set
            {
                mStateTextFont = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 状态文字颜色
        /// </summary>
        public Color skStateTextColor
        {
            get { return mStateTextColor; }
            set
            {
                mStateTextColor = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 是否显示状态文字
        /// </summary>
        public bool skShowStateText
        {
            get { return mShowStateText; }
            set
            {
                mShowStateText = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 状态文字是否跟随进度条移动
        /// </summary>
        public bool skStateTextFollowProgress
        {
            get { return mStateTextFollowProgress; }
            set
            {
                mStateTextFollowProgress = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 进度条进度颜色
        /// </summary>
        public Color skBarProgressColor
        {
            get { return mBarProgressColor; }
            set
            {
                mBarProgressColor = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 进度条背景色
        /// </summary>
        public Color skBarBackgroundColor
        {
            get { return mBarBackgrouodColor; }
            set
            {
                mBarBackgrouodColor = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 进度条边框色
        /// </summary>
        public Color skBarBorderColor
        {
            get { return mBarBorderColor; }
            set
            {
                mBarBorderColor = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 是否显示高亮
        /// </summary>
        public bool skShowHighLight
        {
            get { return mShowHighLight; }
            set
            {
                mShowHighLight = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 是否显示等待动画
        /// </summary>
        public bool skIsWaiting
        {
            get { return mIsWaiting; }
            set
            {
                mIsWaiting = value;
                if (mIsWaiting)
                {
                    if (mTimerWaiting == null)
                    {
                        // Elapsed runs on a thread-pool thread every 100 ms, so the animation
                        // advances at about ten frames a second.
                        mTimerWaiting = new System.Timers.Timer();
                        mTimerWaiting.Interval = 100;
                        mTimerWaiting.Elapsed += new System.Timers.ElapsedEventHandler(mTimerWaiting_Elapsed);
                    }
                    // Loads the frame for the current index before the first tick, so the first
                    // paint already has an image.
                    mProgressWaitingImage = getWaitingImage();
                    mTimerWaiting.Start();
                }
                else
                {
                    if (mTimerWaiting != null)
                        mTimerWaiting.Stop();
                    // Resets the image to frame 001 but leaves the frame index where it stopped.
                    mProgressWaitingImage = MyResource.GetImage("ProgressBar.Waiting.001.png");
                }
                Invalidate();
            }
        }

        /// <summary>
        /// 是否显示滑块
        /// </summary>
        public bool skShowIconSlider
        {
            get { return mShowIconSlider; }
            set
            {
                mShowIconSlider = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 滑块背景图
        /// </summary>
        public virtual Image skIconSlider
        {
            get { return mIconSlider; }
            set
            {
                mIconSlider = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 滑块背景图Hover
        /// </summary>
        public virtual Image skIconSliderHover
        {
            get { return mIconSliderHover; }
            set
            {
                mIconSliderHover = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 滑块背景图Down
        /// </summary>
        public virtual Image skIconSliderDown
        {
            get { return mIconSliderDown; }
            set
            {
                mIconSliderDown = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 滑块背景图状态
        /// </summary>
        public skImageState skIconSliderState
        {
            get { return mIconSliderState; }
            set
            {
                mIconSliderState = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 滑块比例
        /// </summary>
        public skSplit skIconSliderSplit
        {
            get { return mIconSliderSplit; }
            set
            {
                mIconSliderSplit = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 滑块大小
        /// </summary>
        public Size skIconSliderSize
        {
            get { return mIconSliderSize; }
            set
            {
                mIconSliderSize = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 是否支持滑块滑动
        /// </summary>
        public bool skCanSlider
        {
            get { return mCanSlider; }
            set
            {
                mCanSlider = value;
                Invalidate();
            }
        }

        #endregion

        #region --- 方法事件 ---------
        Image getWaitingImage()
        {
            // The index is zero-padded to three digits, so index 3 asks for
            // "ProgressBar.Waiting.003.png". If no resource is found under that name, frame 001 is
            // used, as with index 0 on first start.
            Image img = MyResource.GetImage(string.Format("ProgressBar.Waiting.{0}.png", mWaitingImageIndex.ToString().PadLeft(3, '0')));
            if (img == null)
                img = MyResource.GetImage("ProgressBar.Waiting.001.png");
            return img;
        }

        /// <summary>
        /// Runs on a thread-pool thread of System.Timers.Timer, not the UI thread; the repaint is
        /// handed to the UI thread.
        /// </summary>
        void mTimerWaiting_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            try
            {
                mWaitingImageIndex++;
                // The index wraps back to 1 after frame 8, so the animation keeps cycling.
                if (mWaitingImageIndex > 8)
                {
                    mWaitingImageIndex = 1;
                }
                mProgressWaitingImage = getWaitingImage();
                // BeginInvoke needs a window handle. Before the handle exists only the image is
                // swapped, and the next normal paint shows it.
                if (IsHandleCreated)
                {
                    // Invalidate is posted to the UI thread instead of being called from the timer
                    // thread.
                    BeginInvoke(new MethodInvoker(Invalidate));
                }
            }
            catch (Exception ex)
            {
                // An exception in a tick is written to the console, and the timer keeps running.
                Console.WriteLine(ex.ToString());
            }
        }

        protected virtual void OnValueChanged()
        {
            // Subscribers are raised only through here for skValue and UpdateValue changes, so a
            // derived class can override this to react to those changes.
            if (ValueChanged == null)
                return;
            ValueChanged(this, EventArgs.Empty);
        }

        /// <summary>
        /// Must run before any Draw method, because they all read mBarRect, mBarRectValue and
        /// mIconSliderRect from this method's last run.
        /// </summary>
        protected virtual void InitRect()
        {
            int h = mBarHeight;
            // A bar height of 0 becomes the full content thickness, measured across the height for
            // horizontal bars and across the width for vertical bars.
            if (h == 0)
            {
                if (mDirectory == skBarDirection.Horizontal)
                    h = Height - Padding.Vertical - mBorderPadding.Vertical;
                else
                    h = Width - Padding.Horizontal - mBorderPadding.Horizontal;
            }

            // The track takes the full content length and is centred across it. For a 100x30
            // control with padding 10, no border padding and height 10, the track is (10, 10, 80,
            // 10).
            if (mDirectory == skBarDirection.Horizontal)
                mBarRect = new Rectangle(Padding.Left + mBorderPadding.Left - mOffsetX, Padding.Top + mBorderPadding.Top + (Height - Padding.Vertical - mBorderPadding.Vertical - h) / 2, Width - Padding.Horizontal - mBorderPadding.Horizontal, h);
            else
                mBarRect = new Rectangle(Padding.Left + mBorderPadding.Left + (Width - Padding.Horizontal - mBorderPadding.Horizontal - h) / 2 - mOffsetX, Padding.Top + mBorderPadding.Top, h, Height - Padding.Vertical - mBorderPadding.Vertical);

            // Corners wider than 1 pixel would not fit a track under 5 pixels thick, so each
            // corner is capped at 1.
            if (h < 5)
            {
                if (mRaduis.TopLeft > 1)
                    mRaduis.TopLeft = 1;
                if (mRaduis.TopRight > 1)
                    mRaduis.TopRight = 1;
                if (mRaduis.BottomRight > 1)
                    mRaduis.BottomRight = 1;
                if (mRaduis.BottomLeft > 1)
                    mRaduis.BottomLeft = 1;
            }

            mBarRectValue = mBarRect;
            // The fill length is the value's share of the range. With a range of 0 to 100 and a
            // value of 30 on an 80-pixel track, the fill is (int)(30*80/100) = 24 pixels. A zero
            // or negative range gives no fill, which avoids a division by zero.
            double size = mMaxValue - mMinValue;
            if (mDirectory == skBarDirection.Horizontal)
            {
                if (size > 0)
                {
                    mBarRectValue.Width = (int)((mValue - mMinValue) * mBarRect.Width / size);
                }
                else
                {
                    mBarRectValue.Width = 0;
                }
                mBarRectValue.X = mBarRect.X;

                // The thumb is centred on the fill's end and then kept inside the track. In the
                // example above its X is 34-10 = 24 and its Y is 10+(10-20)/2 = 5, so a 20x20
                // thumb sticks out above and below a 10-pixel track.
                mIconSliderRect = new Rectangle(mBarRectValue.Right - mIconSliderSize.Width / 2, mBarRectValue.Y + (mBarRectValue.Height - mIconSliderSize.Height) / 2, mIconSliderSize.Width, mIconSliderSize.Height);
                if (mIconSliderRect.X < mBarRect.X)
                    mIconSliderRect.X = mBarRect.X;
                if (mIconSliderRect.Right > mBarRect.Right)
                    mIconSliderRect.X = mBarRect.Right - mIconSliderSize.Width;
            }
            else
            {

                if (size > 0)
                {
                    // Vertical fill uses the same share of the range, applied to the track's
                    // height.
                    mBarRectValue.Height = (int)((mValue - mMinValue) * mBarRect.Height / size);
                }
                else
                {
                    mBarRectValue.Height = 0;
                }
                // Anchoring the fill to the track's bottom makes a vertical bar grow upward, which
                // matches UpdateValue's vertical mapping.
                mBarRectValue.Y = mBarRect.Bottom - mBarRectValue.Height;

                // The thumb is centred on the fill's top edge and then clamped between the track's
                // top and bottom.
                mIconSliderRect = new Rectangle(mBarRectValue.X + (mBarRectValue.Width - mIconSliderSize.Width) / 2, mBarRectValue.Y - mIconSliderSize.Height / 2, mIconSliderSize.Width, mIconSliderSize.Height);
                if (mIconSliderRect.Y < mBarRect.Y)
                    mIconSliderRect.Y = mBarRect.Y;
                if (mIconSliderRect.Bottom > mBarRect.Bottom)
                    mIconSliderRect.Y = mBarRect.Bottom - mIconSliderSize.Height;
            }
        }

        /// <summary>
        /// Paints the track and then the fill on top of it, using the rectangles from InitRect.
        /// </summary>
        protected void DrawBar(Graphics g)
        {
            GraphicsPath tempGraphicsPath;

            tempGraphicsPath = skGuiHelper.CreateRoundPath(mBarRect, mRaduis, skTrianglePosition.None);
            // Outlining and filling with the same colour makes the track's rounded edge fully
            // covered.
            skGuiHelper.DrawPath(g, tempGraphicsPath, mBarBackgrouodColor, 1, null, DashStyle.Dash);
            skGuiHelper.FillPath(g, tempGraphicsPath, mBarBackgrouodColor);
            tempGraphicsPath.Dispose();

            skBorderRadius tempRadius = skBorderRadius.Empty;
            // Below the maximum, the corners at the fill's leading edge are made square so the
            // fill meets the empty track flat. That is the right side for horizontal bars and the
            // top for vertical bars. At the maximum all four corners stay rounded to match the
            // track.
            if (mDirectory == skBarDirection.Horizontal)
            {
                if (mValue == mMaxValue)
                    tempRadius = new skBorderRadius(mRaduis.TopLeft, mRaduis.TopRight, mRaduis.BottomRight, mRaduis.BottomLeft);
                else
                    tempRadius = new skBorderRadius(mRaduis.TopLeft, 0, 0, mRaduis.BottomLeft);
            }
            else
            {
                if (mValue == mMaxValue)
                    tempRadius = new skBorderRadius(mRaduis.TopLeft, mRaduis.TopRight, mRaduis.BottomRight, mRaduis.BottomLeft);
                else
                    tempRadius = new skBorderRadius(0, 0, mRaduis.BottomRight, mRaduis.BottomLeft);
            }

            // An empty fill rectangle is skipped, so a value at the minimum draws no fill path.
            if (mBarRectValue.Width > 0 && mBarRectValue.Height > 0)
            {
                tempGraphicsPath = skGuiHelper.CreateRoundPath(mBarRectValue, tempRadius, skTrianglePosition.None);
                skGuiHelper.FillPath(g, tempGraphicsPath, mBarProgressColor);
                // A thin bar gets an outline in the progress colour as well, so its edge shows.
                // The check reads mBarHeight, not the height InitRect computed when mBarHeight is
                // 0.
                if (mBarHeight < 5)
                    skGuiHelper.DrawPath(g, tempGraphicsPath, mBarProgressColor, 1, null, DashStyle.Dash);
                tempGraphicsPath.Dispose();
            }
        }

        /// <summary>
        /// Splits the track into two halves across its thickness, top and bottom for horizontal or
        /// left and right for vertical. Each half is filled with a linear gradient over the bar's
        /// colours. Each half keeps only the outer rounded corners on its own side.
        /// </summary>
        protected void DrawHighLight(Graphics g)
        {
            if (!mShowHighLight)
                return;
            Color[] drawColors = new Color[] { Color.FromArgb(1, 1, 1, 0), Color.FromArgb(1, 1, 1, 80) };
            Color[] drawColors2 = new Color[] { Color.FromArgb(1, 1, 1, 30), Color.FromArgb(1, 1, 1, 80) };
            Rectangle tempRect = Rectangle.Empty;
            Rectangle tempRect2 = Rectangle.Empty;
            skBorderRadius t1 = skBorderRadius.Empty;
            skBorderRadius t2 = skBorderRadius.Empty;
            Point p1 = Point.Empty;
            Point p2 = Point.Empty;
            Point p3 = Point.Empty;
            Point p4 = Point.Empty;
            if (mDirectory == skBarDirection.Horizontal)
            {
                tempRect = new Rectangle(mBarRect.Left, mBarRect.Top, mBarRect.Width, mBarRect.Height / 2);
                t1 = new skBorderRadius(mRaduis.TopLeft, mRaduis.TopRight, 0, 0);
                tempRect2 = new Rectangle(mBarRect.Left, mBarRect.Top + mBarRect.Height / 2, mBarRect.Width, mBarRect.Height / 2);
                t2 = new skBorderRadius(0, 0, mRaduis.BottomRight, mRaduis.BottomLeft);
                // The first gradient runs from the first half's top-left to its far corner. The
                // second starts where the first ends and runs toward the second half's outer
                // corner.
                p1 = tempRect.Location;
                p2 = new Point(tempRect.Right, tempRect.Bottom);
                p3 = p2;
                p4 = new Point(tempRect2.Left, tempRect2.Bottom);
            }
            else
            {
                tempRect = new Rectangle(mBarRect.Left, mBarRect.Top, mBarRect.Width / 2, mBarRect.Height);
                t1 = new skBorderRadius(mRaduis.TopLeft, 0, 0, mRaduis.BottomLeft);
                tempRect2 = new Rectangle(mBarRect.Left + mBarRect.Width / 2, mBarRect.Top, mBarRect.Width / 2, mBarRect.Height);
                t2 = new skBorderRadius(0, mRaduis.TopRight, mRaduis.BottomRight, 0);
                p1 = tempRect.Location;
                p2 = new Point(tempRect.Right, tempRect.Bottom);
                p3 = p2;
                p4 = new Point(tempRect2.Right, tempRect2.Top);
            }
            GraphicsPath path;
            path = skGuiHelper.CreateRoundPath(tempRect, t1, skTrianglePosition.None);
            skGuiHelper.DrawLinearGradient(g, path, drawColors[0], drawColors[1], p1, p2);
            path.Dispose();
            path = skGuiHelper.CreateRoundPath(tempRect2, t2, skTrianglePosition.None);
            skGuiHelper.DrawLinearGradient(g, path, drawColors2[0], drawColors2[1], p3, p4);
            path.Dispose();
        }

        /// <summary>
        /// Called after the fill and highlight so the border line is drawn over both.
        /// </summary>
        protected void DrawOuterStroke(Graphics g)
        {
            GraphicsPath path = skGuiHelper.CreateRoundPath(mBarRect, mRaduis, skTrianglePosition.None);
            skGuiHelper.DrawPath(g, path, mBarBorderColor, 1, null, DashStyle.Dash);
            path.Dispose();
        }

        /// <summary>
        /// Automatic text divides the value above the min by the range, so it matches the fill.
        /// </summary>
        protected void DrawStateText(Graphics g)
        {
            if (!mShowStateText)
                return;
            int x = mBarRect.X;
            int y = mBarRect.Y;
            int width = mBarRect.Width;
            int height = mBarRect.Height;
            string text = mStateText;
            double size = mMaxValue - mMinValue;
            Rectangle r;

            // Automatic text is the value's share of the range. For a range of 0 to 200 and a
            // value of 50, it shows "25%", or "25.0%" when skShowDecimal is set.
            if (string.IsNullOrEmpty(text))
            {
                if (size > 0)
                {
                    if (skShowDecimal)
                    {
                        var percent = (mValue - mMinValue) * 100 / size;
                        text = percent.ToString("0.0") + "%";
                    }
                    else
                    {
                        // Convert.ToInt64 rounds to the nearest whole number, with halves going to
                        // the even neighbour, so 12.5 shows as "12%".
                        var percent = Convert.ToInt64((mValue - mMinValue) * 100 / size);
                        text = percent.ToString() + "%";
                    }
                   
                }
                else
                {
                    // A zero or negative range shows "0%" rather than dividing by it.
                    text = "0%";
                }
            }

            // When the text follows progress, its box is narrowed to a width scaled by mValue over
            // the range. Left or centre alignment then keeps the text near the fill's end.
            if (mStateTextFollowProgress)
            {
                if (size > 0)
                {
                    width = Convert.ToInt32(width * mValue / size);
                }
                else
                {
                    width = 0;
                }
                var s2 = skGuiHelper.MeasureString(g, text, mStateTextFont);
                var width3 = s2.Width + 5;
                // The box never becomes narrower than the measured text plus 5 pixels, so short
                // fills still show the whole label.
                if (width < width3)
                {
                    width = width3;
                }
            }

            r = new Rectangle(x, y, width, height);
            skGuiHelper.DrawString(g, text, mStateTextColor, mStateTextFont, r, mStateTextAlign);
        }

        /// <summary>
        /// Drawn last, so the thumb sits above the fill, highlight, border and text.
        /// </summary>
        protected virtual void DrawSlider(Graphics g)
        {
            if (!mShowIconSlider)
                return;
            Image tmpImage = mIconSlider;
            // The hover image is used only when no drag is in progress. The pressed state prefers
            // the down image and falls back to the hover image, then to the plain image.
            if (!mHasTouchDown && mSliderState == skMouseState.MouseHover && mIconSliderHover != null)
                tmpImage = mIconSliderHover;
            else if (mSliderState == skMouseState.MouseDown)
            {
                if (mIconSliderDown != null)
                    tmpImage = mIconSliderDown;
                else if (mIconSliderHover != null)
                    tmpImage = mIconSliderHover;
            }
            skImageState tmpState = mIconSliderState;

            // When no thumb image is set, a built-in resource is used and the state is switched to
            // ThreeState for it, whatever skIconSliderState says.
            if (tmpImage == null)
            {
                tmpImage = MyResource.GetImage("ProgressBar.Waiting.thumb.png");
                tmpState = skImageState.ThreeState;
            }

            skGuiHelper.DrawImage(g, mIconSliderRect, mIconSliderSplit, tmpImage, Enabled, mSliderState, tmpState, skImageLayout.Horizontal, false);
        }

        #endregion

        #region --- 事件重写 -----
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);

            Graphics g = e.Graphics;

            // Rebuilding the geometry on every paint keeps it in step with size, padding and value
            // changes that only called Invalidate.
            InitRect();

            // In waiting mode the current animation frame is stretched over the track, and the
            // normal layers are not drawn.
            if (skIsWaiting)
                skGuiHelper.DrawImage(g, mBarRect, mSplit, mProgressWaitingImage, true, skMouseState.MouseLeave, skImageState.OneState, skImageLayout.Horizontal, false);
            else
            {
                DrawBar(g);
                DrawHighLight(g);
                DrawOuterStroke(g);
                DrawStateText(g);
                DrawSlider(g);
            }
        }

        /// <summary>
        /// A press starts a drag only when sliding is enabled and the point lies inside the track.
        /// A press on the part of the thumb that sticks out beyond the track is ignored.
        /// </summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);

            if (!mCanSlider)
                return;

            if (!mBarRect.Contains(e.Location))
                return;

            // The value jumps to the pressed point at once, before any movement.
            UpdateValue(e.Location);
            mHasTouchDown = true;
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);

            // A release applies the final position through UpdateValue, which raises ValueChanged
            // through OnValueChanged. ValueChanged is then raised again directly, so subscribers
            // get two notifications for each release. mSliderState is not reset here, so it stays
            // MouseDown until the next move or leave.
            if (mHasTouchDown)
            {
                mHasTouchDown = false;
                UpdateValue(e.Location);
                mIconSliderRectSource = Rectangle.Empty;
                mValueSource = 0;
                if (ValueChanged != null)
                    ValueChanged(this, EventArgs.Empty);
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);

            // While dragging, the thumb keeps its pressed look even after the pointer leaves the
            // thumb rectangle.
            if (mHasTouchDown)
            {
                mSliderState = skMouseState.MouseDown;
                UpdateValue(e.Location);
            }
            else
            {
                // Outside a drag, state changes repaint only when the state actually changes,
                // which avoids a repaint on every move.
                if (mIconSliderRect.Contains(e.Location))
                {
                    if (mSliderState != skMouseState.MouseHover)
                    {
                        mSliderState = skMouseState.MouseHover;
                        Invalidate();
                    }
                }
                else
                {
                    if (mSliderState != skMouseState.MouseLeave)
                    {
                        mSliderState = skMouseState.MouseLeave;
                        Invalidate();
                    }
                }
            }
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            // Clears any hover or pressed thumb look when the pointer leaves the control.
            if (mSliderState != skMouseState.MouseLeave)
            {
                mSliderState = skMouseState.MouseLeave;
                Invalidate();
            }
        }

        /// <summary>
        /// Turns a pointer position into a value in proportion to the position within the padded
        /// area. It writes mValue directly, so unlike skValue it always repaints and raises
        /// ValueChanged, even when the value is unchanged.
        /// </summary>
        protected virtual void UpdateValue(Point pos)
        {
            skValueOld = skValue;
            // Clamping the point to the padded area keeps drags beyond the control's edges at the
            // min or max.
            if (pos.X < Padding.Left)
                pos.X = Padding.Left;
            if (pos.X > Width - Padding.Right)
                pos.X = Width - Padding.Right;
            if (pos.Y < Padding.Top)
                pos.Y = Padding.Top;
            if (pos.Y > Height - Padding.Bottom)
                pos.Y = Height - Padding.Bottom;
            if (mDirectory == skBarDirection.Horizontal)
            {
                mValue = (mMaxValue - mMinValue) * (pos.X - Padding.Left) / (Frame.Width - Padding.Horizontal) + mMinValue;
            }
            else
            {
                // The vertical value grows upward from Height - Padding.Bottom, as InitRect fills a
                // vertical bar upward from the bottom. Changing either direction means changing
                // both.
                mValue = (mMaxValue - mMinValue) * (Height - Padding.Bottom - pos.Y) / (Height - Padding.Vertical) + mMinValue;
            }
            // The final clamps hold the value inside the range even when the mapping steps outside
            // it.
            if (mValue < mMinValue)
                mValue = mMinValue;
            if (mValue > mMaxValue)
                mValue = mMaxValue;
            Invalidate();
            OnValueChanged();
        }
        #endregion
    }
}
