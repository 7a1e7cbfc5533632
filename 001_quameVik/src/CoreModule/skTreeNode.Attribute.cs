/*
 * Holds the settable appearance state of a tree-node row and the helpers that derive its size from
 * images. Nearly every property setter stores its value and sets NeedsDisplay to request a
 * repaint, and setters that can change layout also call AdjustSize first. The timer section
 * repaints the row periodically from a background timer and marshals each repaint onto the grid's
 * UI thread while counting down a tick budget. AdjustSizeByBackgroudImage and GetIconSize pick the
 * first available image from fixed priority chains and divide image strips by their state count to
 * get one frame's size.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.Timers;

namespace quameVik.CoreModule
{
    /// <summary>
    /// 树节点
    /// </summary>
    public partial class pdTreeNode : skTableRow
    {
        /// <summary>
        /// 是否允许文本显示箭头,显示后会会替换更多图标的内容
        /// </summary>
        public int skMorePlaceText { get { return mMorePlaceText; } set { mMorePlaceText = value; AdjustSize(); NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置小图标角标
        /// </summary>
        public Image skIconCorner { get { return mIconCorner; } set { mIconCorner = value; NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置小图标角标偏移量
        /// </summary>
        public Point skIconCornerOffset { get { return mIconCornerOffset; } set { mIconCornerOffset = value; NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置小图标角标大小
        /// </summary>
        public Size skIconCornerSize { get { return mIconCornerSize; } set { mIconCornerSize = value; NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置小图标角标位置
        /// </summary>
        public skImageAlignment skIconCornerAlign { get { return mIconCornerAlign; } set { mIconCornerAlign = value; NeedsDisplay = true; } }

        /// <summary>
        /// 是否显示显示更多标志
        /// </summary>
        public bool skShowIconMore { get { return mShowIconMore; } set { mShowIconMore = value; AdjustSize(); NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置展开键更多图片
        /// </summary>
        public Image skIconMore { get { return mIconMore; } set { mIconMore = value; AdjustSize(); NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置展开图标
        /// </summary>
        public Image skIconMoreExpand { get { return mIconMoreExpand; } set { mIconMoreExpand = value; AdjustSize(); NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置更多图标大小
        /// </summary>
        public Size skIconMoreSize { get { return mIconMoreSize; } set { mIconMoreSize = value; AdjustSize(); NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置展开键图片的状态
        /// </summary>
        public skImageState skIconMoreState { get { return mIconMoreState; } set { mIconMoreState = value; AdjustSize(); NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置更多图标位置
        /// </summary>
        public skImageAlignment skIconMoreAlign { get { return mIconMoreAlign; } set { mIconMoreAlign = value; AdjustSize(); NeedsDisplay = true; } }
        /// <summary>
        /// 指示更多图标是否紧靠文本后显示
        /// </summary>
        public bool skIconMoreAfterText { get { return mIconMoreAfterText; } set { mIconMoreAfterText = value; AdjustSize(); NeedsDisplay = true; } }
        /// <summary>
        /// 展开键线条样式
        /// </summary>
        public skLineStyle skIconMoreLineStyle { get { return mIconMoreLineStyle; } set { mIconMoreLineStyle = value; AdjustSize(); NeedsDisplay = true; } }

        /// <summary>
        /// 展开键线型
        /// </summary>
        public float[] skIconMoreDashLine { get { return mIconMoreDashLine; } set { mIconMoreDashLine = value; NeedsDisplay = true; } }
        /// <summary>
        /// 展开键线宽
        /// </summary>
        public int skIconMoreLineWidth { get { return mIconMoreLineWidth; } set { mIconMoreLineWidth = value; NeedsDisplay = true; } }
        /// <summary>
        /// 展开键线条颜色
        /// </summary>
        public Color skIconMoreLineColor { get { return mIconMoreLineColor; } set { mIconMoreLineColor = value; NeedsDisplay = true; } }
        /// <summary>
        /// 鼠标经过时展开键线条颜色
        /// </summary>
        public Color skIconMoreLineColorHover { get { return mIconMoreLineColorHover; } set { mIconMoreLineColorHover = value; NeedsDisplay = true; } }

        /// <summary>
        /// 是否显示关闭按钮
        /// </summary>
        public bool skShowIconClose { get { return mShowIconClose; } set { mShowIconClose = value; AdjustSize(); NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置关闭图标
        /// </summary>
        public Image skIconClose { get { return mIconClose; } set { mIconClose = value; AdjustSize(); NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置关闭键大小
        /// </summary>
        public Size skIconCloseSize { get { return mIconCloseSize; } set { mIconCloseSize = value; AdjustSize(); NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置关闭图片的状态
        /// </summary>
        public skImageState skIconCloseState { get { return mIconCloseState; } set { mIconCloseState = value; AdjustSize(); NeedsDisplay = true; } }

        /// <summary>
        /// 获取或设置问号图标
        /// </summary>
        public Image skIconToolTip { get { return mIconToolTip; } set { mIconToolTip = value; AdjustSize(); NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置问号图标大小
        /// </summary>
        public Size skIconToolTipSize { get { return mIconToolTipSize; } set { mIconToolTipSize = value; AdjustSize(); NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置问号图标的占位符
        /// </summary>
        public int skIconToolTipPlaceText { get { return mIconToolTipPlaceText; } set { mIconToolTipPlaceText = value; AdjustSize(); NeedsDisplay = true; } }

        /// <summary>
        /// 获取或设置显示的气泡
        /// </summary>
        public virtual string skToolTip
        {
            get
            {
                // Returns the stored text as is; the setter guarantees it is never null.
                return mToolTip;
            }
            set
            {
                // Null becomes an empty string, so readers of mToolTip never need a null check.
                if (value == null)
                    value = string.Empty;
                // Setting a new tooltip first resets the two related text fields to empty, so text
                // derived from an older tooltip does not stay on screen next to the new one.
                mToolTipOnButton = string.Empty;
                mTextTip = string.Empty;
                mToolTip = value;
                // AdjustSize runs only after mToolTip is stored, so any layout pass it does
                // measures the new text and not the old one.
                AdjustSize();
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 是否直接替换提示文本为气泡内容
        /// </summary>
        public virtual bool skReplaceToolTip { get { return mReplaceToolTip; } set { mReplaceToolTip = value; NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置气泡右边显示的勾选的文本
        /// </summary>
        public string skToolTipCheck
        {
            get
            {
                return mToolTipCheck;
            }
            set
            {
                // Null is normalized to an empty string in the same way as skToolTip, but the
                // other tooltip texts are left unchanged here.
                if (value == null)
                    value = string.Empty;
                mToolTipCheck = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 获取气泡文本的颜色
        /// </summary>
        public Color skToolTipColor
        {
            get
            {
                return mToolTipColor;
            }
            set
            {
                // A colour change still calls AdjustSize, following the same store, relayout,
                // repaint order as the other tooltip setters.
                mToolTipColor = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>
        /// 获取气泡的背景色
        /// </summary>
        public Color skToolTipBackgroundColor
        {
            get
            {
                return mToolTipBackgroundColor;
            }
            set
            {
                // Stored before AdjustSize and NeedsDisplay, like the other tooltip style setters.
                mToolTipBackgroundColor = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 获取气泡的字体
        /// </summary>
        public Font skToolTipFont
        {
            get
            {
                return mToolTipFont;
            }
            set
            {
                // Null is not rejected here; the font reference is stored as given and a relayout
                // is requested.
                mToolTipFont = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 获取气泡文本对齐方式
        /// </summary>
        public ContentAlignment skToolTipAlign
        {
            get
            {
                return mToolTipAlign;
            }
            set
            {
                // Changing the alignment triggers a relayout because the alignment can move the
                // tooltip inside the row.
                mToolTipAlign = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>
        /// 是否只显示提示框而不显示前景内容
        /// </summary>
        public bool skShowToolTipOnly { get { return mShowToolTipOnly; } set { mShowToolTipOnly = value; AdjustSize(); NeedsDisplay = true; } }
        /// <summary>
        /// 是否紧跟按钮显示提示框
        /// </summary>
        public bool skShowToolTipOnButton { get { return mShowToolTipOnButton; } set { mShowToolTipOnButton = value; AdjustSize(); NeedsDisplay = true; } }

        /// <summary>
        /// 指示鼠标经过时是否浮动图标
        /// </summary>
        public bool skAdriftIconWhenHover { get { return mAdriftIconWhenHover; } set { mAdriftIconWhenHover = value; NeedsDisplay = true; } }

        /// <summary>
        /// 是否需要显示New图标,这个图标会位于内容的右上角
        /// </summary>
        public bool skShowNew { get { return mShowNew; } set { mShowNew = value; AdjustSize(); NeedsDisplay = true; } }

        /// <summary>
        /// 是否显示红点在图标右上角
        /// </summary>
        public bool skShowRedDot { get { return mShowRedDot; } set { mShowRedDot = value; AdjustSize(); NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置徽标数字
        /// </summary>
        public int skBadgeNumber { get { return mBadgeNumber; } set { mBadgeNumber = value; NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置徽标显示的字符串
        /// </summary>
        public string skBadgeNumberString
        {
            get
            {
                // An explicit string takes priority over the number. For example, with
                // mBadgeNumberString "new" and mBadgeNumber 5, the getter returns "new".
                if (!string.IsNullOrEmpty(mBadgeNumberString))
                    return mBadgeNumberString;
                // With no explicit string, only a positive number is shown. With 5 it returns "5",
                // and with 0 or a negative number it falls through to empty.
                if (mBadgeNumber > 0)
                    return mBadgeNumber.ToString();
                // An empty result means there is no badge text. It is never null, even when both
                // fields are unset.
                return string.Empty;
            }
            set
            {
                // Assigning the same value returns early and skips the repaint request. This
                // setter never calls AdjustSize, so badge text never changes the row's layout.
                if (mBadgeNumberString == value)
                    return;
                // The stored string can be null or empty, and in either case the getter falls back
                // to mBadgeNumber.
                mBadgeNumberString = value;
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 获取或设置偏移量
        /// </summary>
        public Point skBadgeNumberOffset { get { return mBadgeNumberOffset; } set { mBadgeNumberOffset = value; NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置徽标颜色
        /// </summary>
        public Color skBadgeColor { get { return mBadgeColor; } set { mBadgeColor = value; NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置选中时的徽标颜色
        /// </summary>
        public Color skBadgeColorSelect { get { return mBadgeColorSelect; } set { mBadgeColorSelect = value; NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置徽标背景
        /// </summary>
        public Color skBadgeBackgroundColor { get { return mBadgeBackgroundColor; } set { mBadgeBackgroundColor = value; NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置选中时的徽标背景
        /// </summary>
        public Color skBadgeBackgroundColorSelect { get { return mBadgeBackgroundColorSelect; } set { mBadgeBackgroundColorSelect = value; NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置徽标背景样式
        /// </summary>
        public skBorderRadius skBadgeBackgroundRaduis { get { return mBadgeBackgroundRaduis; } set { mBadgeBackgroundRaduis = value; NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置徽标背景边缘增量
        /// </summary>
        public int skBadgeBackgroundDiff { get { return mBadgeBackgroundDiff; } set { mBadgeBackgroundDiff = value; NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置徽标显示的字体
        /// </summary>
        public Font skBadgeFont { get { return mBadgeFont; } set { mBadgeFont = value; NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置任意的图片,该图片显示在序号的后方
        /// </summary>
        public Image skBadgeImage { get { return mBadgeImage; } set { mBadgeImage = value; NeedsDisplay = true; } }
        /// <summary>
        /// 获取或设置徽标显示位置
        /// </summary>
        public skSplit skBadgeSplit { get { return mBadgeSplit; } set { mBadgeSplit = value; NeedsDisplay = true; } }

        /// <summary>
        /// 是否只读文本,这会修改内容背景图片
        /// </summary>
        public bool skReadOnly
        {
            get
            {
                // Returns the flag only; the image swap happens in the setter.
                return mReadOnly;
            }
            set
            {
                // The read-only flag selects which embedded resource image goes into mImageNew.
                // Both branches load with no rotation or flip.
                if (value)
                    mImageNew = MyResource.GetImage("CoreModule:CoreResources.skColumn_Readonly.png", RotateFlipType.RotateNoneFlipNone, false);
                else
                    mImageNew = MyResource.GetImage("CoreModule:CoreResources.skColumn.png", RotateFlipType.RotateNoneFlipNone, false);
                // The flag is stored after the image swap. No AdjustSize is called, so toggling
                // read-only repaints the row but does not resize it.
                mReadOnly = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>
        /// 指示垂直居中时是否从上而下
        /// </summary>
        public bool skUpToDownWhenCenter { get { return mUpToDownWhenCenter; } set { mUpToDownWhenCenter = value; NeedsDisplay = true; } }

        /// <summary>
        /// 指示布局状态下图标是否位于文字的前面
        /// </summary>
        public bool skIconBeforeText { get { return mIconBeforeText; } set { mIconBeforeText = value; NeedsDisplay = true; } }
        /// <summary>
        /// 指示是否在选中状态下仍然显示水平线
        /// </summary>
        public bool skShowLineWhenCheck { get { return mShowLineWhenCheck; } set { mShowLineWhenCheck = value; NeedsDisplay = true; } }

        #region ----计时器以及方法----

        /// <summary>
        /// 开启一个计时器,这个计时器的结果会引发行重绘
        /// </summary>
        public void TimerStart()
        {
            // The timer and its Elapsed handler are created only once, on the first call. Later
            // calls reuse that timer, so the handler is never attached twice.
            if (mTimer == null)
            {
                mTimer = new System.Timers.Timer();
                mTimer.Elapsed += new System.Timers.ElapsedEventHandler(mTimerElapsed);
            }
            // The interval is copied from mTimerInterval on every start, so a changed interval
            // takes effect the next time TimerStart is called.
            mTimer.Interval = mTimerInterval;
            mTimer.Start();
        }

        /// <summary>
        /// 在计时器计时到达后的事件(重绘,修改倒计时的数量)
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void mTimerElapsed(object sender, ElapsedEventArgs e)
        {
            // Each elapsed tick uses up one unit of mTimerCountdownNumber. With a count of 2, the
            // ticks go 2→1, then 1→0, then a third tick finds 0 and stops the timer: three
            // repaints in all.
            if (mTimerCountdownNumber <= 0)
            {
                mTimer.Stop();
            }
            else
                mTimerCountdownNumber--;
            // A repaint is requested on every tick, including the tick that stops the timer.
            // Elapsed does not run on the UI thread here, so TimerTick does the thread hop.
            TimerTick(this, EventArgs.Empty);
        }

        /// <summary>
        /// 在主线程重绘当前行
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void TimerTick(object sender, EventArgs e)
        {
            // Invalidate must run on the thread that owns the grid. A call from any other thread
            // is re-posted with its own arguments and then returns, and the posted call finds
            // InvokeRequired false and reaches Invalidate.
            if (DataGridView.InvokeRequired)
            {
                EventHandler method = TimerTick;
                // BeginInvoke queues the call without blocking, so the timer thread never waits
                // for the UI thread to paint.
                DataGridView.BeginInvoke(method, sender, e);
                return;
            }
            // Reached only on the grid's thread; it marks the row for redraw.
            Invalidate();
        }

        #endregion

        #region ----非事件方法----
        /// <summary>
        /// 设置内容的选中状态,但不触发行为有关的事件
        /// </summary>
        /// <param name="blnChecked">指定的选中状态</param>
        public void SetCheckStatusNoEvent(bool blnChecked)
        {
            // The field is assigned directly instead of through a property, so only the stored
            // state and the repaint change.
            mChecked = blnChecked;

            // Invalidate is called directly instead of setting NeedsDisplay.
            Invalidate();
        }
        /// <summary>
        /// 用背景图像的尺寸调整行的大小
        /// </summary>
        protected virtual void AdjustSizeByBackgroudImage()
        {
            // Both flags must be true; otherwise the row keeps its current frame size.
            if (!mCanAction)
                return;
            if (!mAutoSizeByBackgroudImage)
                return;
            #region ----背景----
            // Only the first non-null image in this chain sets the size: main, leave, down, then
            // hover. The main image is a strip of frames, so its width is divided by the frame
            // count from mBackgroundImageState. For example, a 300-pixel-wide image whose state
            // converts to 3 gives a frame width of 100.
            if (mBackgroundImage != null)
            {
                this.SetFrameSize(new Size(mBackgroundImage.Width / Convert.ToInt32(mBackgroundImageState), mBackgroundImage.Size.Height));
            }
            else if (mBackgroundImageLeave != null)
            {
                // The leave, down and hover images are single frames, so their full size is used.
                this.SetFrameSize(mBackgroundImageLeave.Size);
            }
            else if (mBackgroundImageDown != null)
            {
                this.SetFrameSize(mBackgroundImageDown.Size);
            }
            else if (mBackgroundImageHover != null)
            {
                this.SetFrameSize(mBackgroundImageHover.Size);
            }
            else if (mButtonStyle == skButtonStyle.Radio || mButtonStyle == skButtonStyle.Check)
            {
                if (mBackgroundImageCheck != null)
                {
                    this.SetFrameSize(mBackgroundImageCheck.Size);
                }
                else if (mBackgroundImageCheckLeave != null)
                {
                    this.SetFrameSize(mBackgroundImageCheckLeave.Size);
                }
                else if (mBackgroundImageCheckDown != null)
                {
                    this.SetFrameSize(mBackgroundImageCheckDown.Size);
                }
                else if (mBackgroundImageCheckHover != null)
                {
                    // If no image in either chain is set, no SetFrameSize call is made and the
                    // size stays as it was.
                    this.SetFrameSize(mBackgroundImageCheckHover.Size);
                }
            }
            #endregion
        }
        #endregion
        /// <summary>
        /// 获取当前图标的范围,当没有图标时返回空的范围
        /// </summary>
        /// <returns></returns>
        protected virtual Size GetIconSize()
        {
            // There is no icon area when icons are hidden or the row has no grid yet. The grid
            // check also keeps the clamping below from reading a null DataGridView.
            if (!mShowIcon || DataGridView == null)
                return Size.Empty;
            #region ----指定过的大小----
            // An explicit mIconSize overrides all image-based sizing, clamped to the grid width
            // and the row height. For example, 40×40 in a 30-wide grid with a 24-high row gives
            // 30×24.
            if (!mIconSize.IsEmpty)
            {
                int intWidth = mIconSize.Width;
                int intHeigth = mIconSize.Height;
                if (intWidth > DataGridView.Width)
                    intWidth = DataGridView.Width;
                if (intHeigth > this.Height)
                    intHeigth = this.Height;
                return new Size(intWidth, intHeigth);
            }
            #endregion
            // Stays empty if no image in the chosen chain is set, so callers get Size.Empty both
            // for a hidden icon and for a missing one.
            Size size = Size.Empty;
            switch (mButtonStyle)
            {
                #region ----radio----
                // Radio style sizes from the checked or unchecked image set according to mChecked.
                // In each set, the main icon is a strip divided by the frame count from
                // mIconState, and hover, down and leave are single frames. The built-in radio
                // images are the last fallback.
                case skButtonStyle.Radio:
                    if (mChecked)
                    {
                        #region ----Check----
                        //图标级
                        if (mIconCheck != null)
                            size = new Size(mIconCheck.Size.Width / Convert.ToInt32(mIconState), mIconCheck.Size.Height);
                        else if (mIconCheckHover != null)
                            size = mIconCheckHover.Size;
                        else if (mIconCheckDown != null)
                            size = mIconCheckDown.Size;
                        else if (mIconCheckLeave != null)
                            size = mIconCheckLeave.Size;
                        //系统图片
                        else if (mRadioCheck != null)
                            size = mRadioCheck.Size;
                        #endregion
                    }
                    else
                    {
                        #region ----UnCheck----
                        //图标级
                        if (mIcon != null)
                            size = new Size(mIcon.Size.Width / Convert.ToInt32(mIconState), mIcon.Size.Height);
                        else if (mIconHover != null)
                            size = mIconHover.Size;
                        else if (mIconDown != null)
                            size = mIconDown.Size;
                        else if (mIconLeave != null)
                            size = mIconLeave.Size;
                        //系统图片
                        else if (mRadioUncheck != null)
                            size = mRadioUncheck.Size;
                        else if (mRadioUncheckHover != null)
                            size = mRadioUncheckHover.Size;
                        #endregion
                    }
                    break;
                #endregion
                #region ----Check----
                // Check style ignores mChecked. Every candidate, including both built-in check
                // images, is treated as a strip and divided by the frame count from mIconState.
                // For example, a 64-wide image with a state converting to 4 gives a 16-wide icon.
                case skButtonStyle.Check:
                    //图标级(图标可以合并)
                    if (mIcon != null)
                        size = new Size(mIcon.Size.Width / Convert.ToInt32(mIconState), mIcon.Size.Height);
                    //系统图片(系统图标可以合并)
                    else if (mSystemCheck != null)
                        size = new Size(mSystemCheck.Size.Width / Convert.ToInt32(mIconState), mSystemCheck.Size.Height);
                    else if (mSystemUncheck != null)
                        size = new Size(mSystemUncheck.Size.Width / Convert.ToInt32(mIconState), mSystemUncheck.Size.Height);
                    break;
                #endregion
                #region ----Normal----
                // All other styles try the main strip first, then the single-frame hover, down and
                // leave images, and finally the two read-only images, in that order.
                default:
                    if (mIcon != null)
                        size = new Size(mIcon.Size.Width / Convert.ToInt32(mIconState), mIcon.Size.Height);
                    else if (mIconHover != null)
                        size = mIconHover.Size;
                    else if (mIconDown != null)
                        size = mIconDown.Size;
                    else if (mIconLeave != null)
                        size = mIconLeave.Size;
                    else if (mIconReadOnly != null)
                        size = mIconReadOnly.Size;
                    else if (mIconReadOnlyShadow != null)
                        size = mIconReadOnlyShadow.Size;
                    break;
                #endregion

            }
            // The height is never divided; only strip widths are split by frame count.
            return size;
        }
    }
}
