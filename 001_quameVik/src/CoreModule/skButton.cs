/*
 * Owner-drawn button control that acts as a push button, check box, radio button or label,
 * depending on skButtonStyle. Most property setters store into a protected m-field and set
 * NeedsDisplay; those that change the layout also call AdjustSize, which measures the text and
 * icon and resizes through SetFrameSize. OnPaint draws in a fixed order: background, the icon
 * picked by GetStateIcon, text in the colour from GetTextColor, the more and close icons, the
 * checked underline, the badge or red dot, the new marker and the border. It records the icon,
 * text, more and close rectangles, which OnMouseUp then hit-tests to raise CloseClick or MoreClick
 * or to toggle the checked state. Checked state always passes through SetCheckStatusNoEvent, which
 * also clears the other members of the group under the same parent. A System.Timers timer drives
 * an optional countdown that OnPaint shows after the text.
 */
namespace quameVik.CoreModule
{
    using quameVik.Components;
    using System;
    using System.Drawing;
    using System.Windows.Forms;

    /// <summary>
    /// Subclasses can change the content inset by overriding GetPadding and the icon measurement by
    /// overriding GetIconSize; skChecked and skCanCheckedCancel are virtual too. The drawing state
    /// lives in protected m-fields, so subclasses read and write it directly without going through
    /// the setters and their repaint calls.
    /// </summary>
    public class skButton : skControlBorder
    {
        /// <summary>
        /// Raised by the skChecked setter when the value really changes, and by CheckStatus after a
        /// mouse toggle. It is never raised by SetCheckStatusNoEvent itself, nor for group siblings
        /// that are unchecked as a side effect.
        /// </summary>
        public event EventHandler CheckedChanged;

        /// <summary>
        /// Raised from OnMouseUp on a left-button release inside mIconMoreRect while the more icon
        /// is shown. That click then does not toggle the checked state.
        /// </summary>
        public event EventHandler MoreClick;

        /// <summary>
        /// Raised from OnMouseUp on a left release inside mCloseRect. It is tested before the more
        /// icon, so it wins where the two rectangles overlap, and the click then toggles nothing.
        /// </summary>
        public event EventHandler CloseClick;

        /// <summary>
        /// Checked state. It is written by SetCheckStatusNoEvent, and that method also writes it
        /// directly on sibling buttons it unchecks.
        /// </summary>
        protected bool mChecked;
        /// <summary>
        /// Used only for Check style in OnMouseUp: a click on a checked check box unchecks it only
        /// while this is true. The constructor sets it to true.
        /// </summary>
        protected bool mCanCheckedCancel;
        protected int mClosePlaceText;
        protected System.Drawing.Size mCloseSize;
        /// <summary>
        /// Group key. Null and empty compare as the same name when SetCheckStatusNoEvent looks for
        /// siblings to clear.
        /// </summary>
        protected string mGroupName;

        /// <summary>
        /// Chooses the click behaviour in OnMouseUp, the enabled rule in CheckEnable, the icon
        /// fallbacks in GetStateIcon and whether checked images and colours apply.
        /// </summary>
        protected skButtonStyle mButtonStyle;
        /// <summary>
        /// Check-style fallback glyphs, each treated as a strip of four state frames: GetIconSize
        /// divides their width by 4, and GetStateIcon hands them out as FourState.
        /// </summary>
        protected System.Drawing.Image mSystemCheck;
        protected System.Drawing.Image mSystemUncheck;
        /// <summary>
        /// Radio-style fallback glyphs, drawn as a single frame. While the mouse hovers an
        /// unchecked radio, mRadioUncheckHover replaces mRadioUncheck if it is set.
        /// </summary>
        protected System.Drawing.Image mRadioCheck;
        protected System.Drawing.Image mRadioUncheck;
        protected System.Drawing.Image mRadioUncheckHover;
        /// <summary>
        /// When true, CheckEnable returns false, DrawBackground uses the leave look whatever the
        /// mouse does, and mIconReadOnly (when set) wins over every other icon.
        /// </summary>
        protected bool mReadOnly;
        protected bool mUpToDownWhenCenter;
        protected bool mIconBeforeText;
        protected bool mShowLineWhenCheck;
        /// <summary>
        /// Never null: both the skText setter and OnTextChanged turn null into an empty string. It
        /// is kept equal to base.Text.
        /// </summary>
        protected string mText;
        /// <summary>
        /// Text colours per state. GetTextColor uses a hover, down or disabled colour only when
        /// that colour is not Color.Empty; otherwise it keeps the plain colour of the same checked
        /// or unchecked family.
        /// </summary>
        protected System.Drawing.Color mTextColor;
        protected System.Drawing.Color mTextColorHover;
        protected System.Drawing.Color mTextColorDown;
        protected System.Drawing.Color mTextColorDisable;
        protected System.Drawing.Color mTextColorCheck;
        protected System.Drawing.Color mTextColorCheckHover;
        protected System.Drawing.Color mTextColorCheckDown;
        protected System.Drawing.Color mTextColorCheckDisable;
        protected System.Drawing.Font mTextFont;
        protected System.Drawing.ContentAlignment mTextAlign;
        /// <summary>
        /// Makes a Label-style button count as enabled in CheckEnable, and OnPaint underlines its
        /// text while hovered.
        /// </summary>
        protected bool mIsLinkLabel;
        /// <summary>
        /// Settings of the underline drawn under a checked button when mShowLineWhenCheck is on.
        /// The bar is mLineHeight pixels tall at the bottom edge and mLineWidth wide (0 means the
        /// text rectangle's width), centred horizontally, with corners from mLineRadius.
        /// </summary>
        protected System.Drawing.Color mLineColor;
        protected int mLineWidth;
        protected int mLineHeight;
        protected skBorderRadius mLineRadius;

        /// <summary>
        /// Background images per mouse state for an unchecked button; the Check variants serve
        /// checked Radio and Check buttons. When mBackgroundImage is set it overrides all of them
        /// in DrawBackground.
        /// </summary>
        protected Image mBackgroundImageLeave;
        protected Image mBackgroundImageHover;
        protected Image mBackgroundImageDown;
        protected Image mBackgroundImageCheckLeave;
        protected Image mBackgroundImageCheckHover;
        protected Image mBackgroundImageCheckDown;

        protected skBorderRadius mIconBorderRadius;
        protected Color mIconBorderStrokeColor;
        protected Color mIconBorderStrokeColorHover;
        protected Color mIconBorderStrokeColorDown;
        protected Color mIconBorderFillColor;
        protected Color mIconBorderFillColorHover;
        protected Color mIconBorderFillColorDown;
        protected bool mShowIcon;
        /// <summary>
        /// Frame count of the mIcon and mIconCheck strips. Its integer value is the divisor
        /// wherever an icon width is split into frames.
        /// </summary>
        protected skImageState mIconState;
        /// <summary>
        /// Empty means the size is taken from the picture. A set size is clamped to the control's
        /// own size in GetIconSize.
        /// </summary>
        protected Size mIconSize;
        protected Image mIcon;
        protected Image mIconLeave;
        protected Image mIconHover;
        protected Image mIconDown;
        protected Image mIconCheck;
        protected Image mIconCheckLeave;
        protected Image mIconCheckHover;
        protected Image mIconCheckDown;
        protected Image mIconReadOnly;
        protected Image mIconReadOnlyShadow;

        protected bool mShowIconShadow;
        protected skSplit mIconShadowSplit;
        protected Image mIconShadow;
        protected Point mIconShadowOffset;
        protected Size mIconShadowSize;

        protected skImageAlignment mIconAlign;
        protected Point mIconOffset;
        /// <summary>
        /// Layout results written by OnPaint and read back by OnMouseUp for hit testing. They hold
        /// the layout of the last paint and stay empty until the first paint, so clicks hit nothing
        /// before then.
        /// </summary>
        protected Rectangle mIconRect;
        protected Rectangle mTextRect;
        protected Rectangle mCloseRect;
        /// <summary>
        /// Gap in pixels between the icon and the text, used by both AdjustSize and the paint
        /// layout; 5 by default.
        /// </summary>
        protected int mIconPlaceText;
        /// <summary>
        /// Gap in pixels before the more icon. AdjustSize adds it to the width, and OnPaint takes
        /// it off the text rectangle.
        /// </summary>
        protected int mMorePlaceText;
        protected bool mShowIconMore;
        protected System.Drawing.Size mIconMoreSize;
        protected System.Drawing.Image mIconMore;
        protected skImageState mIconMoreState;
        protected System.Drawing.Rectangle mIconMoreRect;
        protected skImageAlignment mIconMoreAlign;

        protected skLineStyle mIconMoreLineStyle;
        protected float[] mIconMoreDashLine;
        protected System.Drawing.Color mIconMoreLineColor;
        protected System.Drawing.Color mIconMoreLineColorHover;
        protected int mIconMoreLineWidth;

        protected System.Drawing.Image mIconToolTip;
        protected System.Drawing.Size mIconToolTipSize;
        protected int mIconToolTipPlaceText;
        /// <summary>
        /// When true, a hovered and enabled button draws its icon one pixel right and one pixel
        /// down.
        /// </summary>
        protected bool mAdriftIconWhenHover;

        /// <summary>
        /// Rewritten on each paint: the full text when it is wider than its rectangle and so cut
        /// off, otherwise empty.
        /// </summary>
        protected string mTextTip;
        /// <summary>
        /// Tooltip text. GetToolTip returns mToolTipCheck in its place while the button is checked
        /// and mToolTipCheck is not empty.
        /// </summary>
        protected string mToolTip;
        protected string mToolTipCheck;
        protected System.Drawing.Color mToolTipColor;
        protected System.Drawing.Color mToolTipBackgroundColor;
        protected System.Drawing.Font mToolTipFont;
        protected System.Drawing.ContentAlignment mToolTipAlign;
        /// <summary>
        /// When true, GetTipText returns empty, so no tooltip is shown for this button.
        /// </summary>
        protected bool mShowToolTipOnButton;
        protected int mTextPlaceTip;
        /// <summary>
        /// Pixels the text rectangle moves up while the enabled button is held down.
        /// </summary>
        protected int mTextMouseDownPlace;
        protected bool mHasShowToolTip;
        protected System.Drawing.Color mShadowColor;
        protected System.Drawing.Point mShadowOffset;
        protected bool mShadow;
        protected bool mEndEllipsis;
        protected System.Drawing.Color mBadgeColor;
        protected System.Drawing.Color mBadgeBackgroundColor;
        protected System.Drawing.Font mBadgeFont;
        /// <summary>
        /// OnPaint shows values above 99 as "99+" and shows nothing for 0 or less, unless
        /// mBadgeNumberString is set.
        /// </summary>
        protected int mBadgeNumber;
        protected System.Drawing.Point mBadgeNumberOffset;
        protected System.Drawing.Image mBadgeImage;
        protected System.Drawing.Size mBadgeSize;
        protected skSplit mBadgeSplit;
        /// <summary>
        /// The red dot is drawn only when there is no badge text. The new marker is drawn
        /// regardless, at the very top-right corner.
        /// </summary>
        protected bool mShowRedDot;
        protected System.Drawing.Image mRedDot;
        protected bool mShowNew;
        protected System.Drawing.Image mImageNew;
        /// <summary>
        /// Countdown count. While it is above 0 and the timer runs, OnPaint shows it in brackets
        /// after the text; OnTimerElapsed lowers it by one each tick.
        /// </summary>
        protected int mTimerCountdownNumber;
        /// <summary>
        /// Tick length in milliseconds. TimerStart uses 1000 when this is 0 or negative.
        /// </summary>
        protected int mTimerInterval;
        /// <summary>
        /// Created on the first TimerStart and reused on later starts, so its Elapsed handler is
        /// attached once.
        /// </summary>
        protected System.Timers.Timer mTimer;
        private quameVik.Components.tbButton mInnerButton;
        /// <summary>
        /// Holds the text while a countdown runs so that OnTimerElapsed can put it back. It is
        /// reset to empty when the countdown ends.
        /// </summary>
        private string mTextTemp;

        private bool mUseLabel;

        /// <summary>
        /// True while the "more" icon shows its expanded picture (mIconMoreExpand).
        /// </summary>
        protected bool mIconMoreIsExpand = true;
        /// <summary>
        /// Drawn instead of mIconMore while mIconMoreIsExpand is true, which it is by default; when
        /// it is null, mIconMore is drawn.
        /// </summary>
        protected Image mIconMoreExpand;
        /// <summary>
        /// The close icon is drawn, and mCloseRect updated, only when mShowIconClose is on,
        /// mIconClose is set and mIconCloseSize is not empty. Its size is never taken from the
        /// image.
        /// </summary>
        protected bool mShowIconClose;
        protected Image mIconClose;
        protected Size mIconCloseSize;
        protected skImageState mIconCloseState = skImageState.OneState;
        /// <summary>
        /// Fill colour for a checked button of any style, painted in place of mBackgroundColor.
        /// </summary>
        protected Color mBackgroundColorCheck;
        /// <summary>
        /// Last fallback background of a checked Radio or Check button when
        /// mBackgroundImageCheckLeave is null.
        /// </summary>
        protected Image mBackgroundImageCheck;
        /// <summary>
        /// When not empty, it is shown in the badge exactly as written, in place of mBadgeNumber.
        /// </summary>
        protected string mBadgeNumberString;

        /// <summary>
        /// Defaults: a Normal push button with the icon left of the text and 5-pixel gaps, black
        /// text that turns gray when disabled, a white-on-red badge and one-second countdown ticks.
        /// Text fields start empty rather than null, so the length and equality checks elsewhere
        /// need no null test.
        /// </summary>
        public skButton()
        {
            mButtonStyle = skButtonStyle.Normal;
            mCanCheckedCancel = true;
            mIconBeforeText = true;
            mUpToDownWhenCenter = true;
            mText = string.Empty;
            mTextTemp = string.Empty;
            mTextTip = string.Empty;
            mToolTip = string.Empty;
            mToolTipCheck = string.Empty;
            mTextColor = Color.Black;
            mTextColorHover = Color.Black;
            mTextColorDown = Color.Black;
            mTextColorDisable = Color.Gray;
            mTextColorCheck = Color.Black;
            mTextColorCheckHover = Color.Black;
            mTextColorCheckDown = Color.Black;
            mTextColorCheckDisable = Color.Gray;
            mTextFont = MyFont.DefaultFont;
            mToolTipFont = MyFont.DefaultFont;
            mToolTipColor = Color.Gray;
            mBadgeFont = MyFont.DefaultFont;
            mBadgeColor = Color.White;
            mBadgeBackgroundColor = Color.Red;
            mTextAlign = ContentAlignment.MiddleCenter;
            mToolTipAlign = ContentAlignment.MiddleLeft;
            mIconAlign = skImageAlignment.Left;
            mIconState = skImageState.OneState;
            mIconMoreState = skImageState.OneState;
            mIconMoreAlign = skImageAlignment.Right;
            mIconPlaceText = 5;
            mMorePlaceText = 5;
            mTextPlaceTip = 2;
            mShowIcon = true;
            mTimerInterval = 1000;
            // An empty split together with a OneState background makes DrawBackground draw the
            // background image whole, using its alignment and stretch settings.
            mSplit = skSplit.Empty;
            mIconShadowSplit = skSplit.Empty;
            mBadgeSplit = skSplit.Empty;
        }

        protected override bool AutoRefresh
        {
            get
            {
                return true;
            }
        }

        /// <summary>从几秒开始倒计时</summary>
        public int skTimerCountdownNumber
        {
            get
            {
                return mTimerCountdownNumber;
            }
            // Only stores the count. TimerStart starts the ticking, and OnPaint shows the count
            // only while the timer is enabled.
            set
            {
                mTimerCountdownNumber = value;
            }
        }

        /// <summary>计时文本存储</summary>
        public string skTextTemp
        {
            get
            {
                return mTextTemp;
            }
            // TimerStart overwrites this only when it is empty, so a value set here is the text
            // that OnTimerElapsed restores when the countdown ends.
            set
            {
                mTextTemp = value;
            }
        }

        public skButtonType skButtonType
        {
            get
            {
                return mButtonType;
            }
            set
            {
                mButtonType = value;
                NeedsDisplay = true;
            }
        }

        private skButtonType mButtonType;
        protected bool mUseDefaultIcon;
        private bool mTheSameWidthOfTextAndIcon;
        /// <summary>是否使用默认图标，仅在按钮类型设置处于常用按钮时起作用</summary>
        public bool skUseDefaultIcon
        {
            get
            {
                return mUseDefaultIcon;
            }
            set
            {
                mUseDefaultIcon = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>文字和图标是否等宽，比如导航按钮，需要这三个按钮等宽，需要该属性都设为true</summary>
        public bool skTheSameWidthOfTextAndIcon
        {
            get
            {
                return mTheSameWidthOfTextAndIcon;
            }
            set
            {
                mTheSameWidthOfTextAndIcon = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>组名，选择状态下，只允许一个组下的按钮处于选择状态</summary>
        public string skGroupName
        {
            get
            {
                return mGroupName;
            }
            // Changing the name does not touch siblings that are already checked; only the next
            // check through SetCheckStatusNoEvent clears the other members of the new group.
            set
            {
                mGroupName = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>是否选中</summary>
        public virtual bool skChecked
        {
            get
            {
                return mChecked;
            }
            // An unchanged value returns early with no event. Otherwise the group is cleared and
            // repainted first, and only then is CheckedChanged raised for this button alone.
            set
            {
                if (mChecked == value)
                    return;
                SetCheckStatusNoEvent(value);
                if (CheckedChanged != null)
                    CheckedChanged(this, EventArgs.Empty);
            }
        }

        /// <summary>再次单击选中按钮，是否取消其选中状态。</summary>
        public virtual bool skCanCheckedCancel
        {
            get
            {
                return mCanCheckedCancel;
            }
            set
            {
                mCanCheckedCancel = value;
                NeedsDisplay = true;
            }
        }

        public skButtonStyle skButtonStyle
        {
            get
            {
                return mButtonStyle;
            }
            // AdjustSize runs again because the style can change which fallback glyph GetIconSize
            // measures.
            set
            {
                mButtonStyle = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>按钮的上的文字</summary>
        public string skText
        {
            get
            {
                return mText;
            }
            // base.Text is written only when it differs. That write raises OnTextChanged, which
            // then finds mText already equal and leaves it alone.
            set
            {
                mText = value ?? string.Empty;
                if (base.Text != mText)
                    base.Text = mText;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        public bool UseLabel
        {
            get
            {
                return mUseLabel;
            }
            set
            {
                mUseLabel = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>按钮正常状态下的字体颜色，</summary>
        public System.Drawing.Color skTextColor
        {
            get
            {
                return mTextColor;
            }
            set
            {
                mTextColor = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>按钮选中状态的文字颜色</summary>
        public System.Drawing.Color skTextColorCheck
        {
            get
            {
                return mTextColorCheck;
            }
            set
            {
                mTextColorCheck = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>鼠标掠过按钮时下文字颜色</summary>
        public System.Drawing.Color skTextColorHover
        {
            get
            {
                return mTextColorHover;
            }
            set
            {
                mTextColorHover = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>按钮按下时文字的颜色</summary>
        public System.Drawing.Color skTextColorDown
        {
            get
            {
                return mTextColorDown;
            }
            set
            {
                mTextColorDown = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>按钮不可用时文字的颜色</summary>
        public System.Drawing.Color skTextColorDisable
        {
            get
            {
                return mTextColorDisable;
            }
            set
            {
                mTextColorDisable = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>选择状态下，鼠标掠过按钮时下文字颜色</summary>
        public System.Drawing.Color skTextColorCheckHover
        {
            get
            {
                return mTextColorCheckHover;
            }
            set
            {
                mTextColorCheckHover = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>选择状态下，按钮按下时文字的颜色</summary>
        public System.Drawing.Color skTextColorCheckDown
        {
            get
            {
                return mTextColorCheckDown;
            }
            set
            {
                mTextColorCheckDown = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>选择状态下，按钮不可用时文字的颜色</summary>
        public System.Drawing.Color skTextColorCheckDisable
        {
            get
            {
                return mTextColorCheckDisable;
            }
            set
            {
                mTextColorCheckDisable = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>线框的颜色</summary>
        public System.Drawing.Color skLineColor
        {
            get
            {
                return mLineColor;
            }
            set
            {
                mLineColor = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>线框的宽度, 当右画线框的宽度大于0时绘制按钮的"线框"。</summary>
        public int skLineWidth
        {
            get
            {
                return mLineWidth;
            }
            // In OnPaint, 0 or less makes the checked underline as wide as the text rectangle; a
            // positive value gives a fixed width, centred on the button.
            set
            {
                mLineWidth = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>线框的线条粗细, 小于1绘制实线，大于1绘制虚线，虚线的刻度为线条的粗细。</summary>
        public int skLineHeight
        {
            get
            {
                return mLineHeight;
            }
            // OnPaint draws the checked underline only when this is above 0, as a filled rounded
            // bar this many pixels tall along the bottom edge.
            set
            {
                mLineHeight = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>线框形状</summary>
        public skBorderRadius skLineRaduis
        {
            get
            {
                return mLineRadius;
            }
            set
            {
                mLineRadius = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>文字位置</summary>
        public System.Drawing.ContentAlignment skTextAlign
        {
            get
            {
                return mTextAlign;
            }
            set
            {
                mTextAlign = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>字体</summary>
        public System.Drawing.Font skTextFont
        {
            get
            {
                return mTextFont;
            }
            // Setting Font also replaces this value, because OnFontChanged copies Font in. When it
            // is null, measuring and drawing fall back to the control's Font.
            set
            {
                mTextFont = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        public bool skIsLinkLabel
        {
            get
            {
                return mIsLinkLabel;
            }
            set
            {
                mIsLinkLabel = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>当鼠标左键按下时离文字可移动的位置</summary>
        public int skTextMouseDownPlace
        {
            get
            {
                return mTextMouseDownPlace;
            }
            // Applied only while the mouse is down and the control is enabled; the text
            // rectangle's Y is reduced by this amount.
            set
            {
                mTextMouseDownPlace = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>当鼠标悬停时可移动的文字的位置</summary>
        public int skTextPlaceTip
        {
            get
            {
                return mTextPlaceTip;
            }
            set
            {
                mTextPlaceTip = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>显示范围不够时结尾是否有省略号。</summary>
        public bool skEndEllipsis
        {
            get
            {
                return mEndEllipsis;
            }
            set
            {
                mEndEllipsis = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>是否显示文字阴影</summary>
        public bool skShadow
        {
            get
            {
                return mShadow;
            }
            // The shadow copy is drawn first, under the text, and only while CheckEnable is true.
            set
            {
                mShadow = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>文字阴影颜色</summary>
        public System.Drawing.Color skShadowColor
        {
            get
            {
                return mShadowColor;
            }
            set
            {
                mShadowColor = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>文字阴影偏绾</summary>
        public System.Drawing.Point skShadowOffset
        {
            get
            {
                return mShadowOffset;
            }
            // X moves the shadow right, but Y is subtracted from the text top, so a positive Y
            // puts the shadow above the text. For example, offset (1, 1) on a text rectangle at
            // (10, 20) draws the shadow at (11, 19).
            set
            {
                mShadowOffset = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>背景的显示方式</summary>
        public skImageState skBackgroundImageState
        {
            get
            {
                return mBackgroundImageState;
            }
            // Frame count of mBackgroundImage. Besides choosing the frame when painting,
            // AdjustSizeByBackgroudImage divides the image width by it.
            set
            {
                mBackgroundImageState = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>默认背景</summary>
        public System.Drawing.Image skBackgroundImageLeave
        {
            get
            {
                return mBackgroundImageLeave;
            }
            set
            {
                mBackgroundImageLeave = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>鼠标掠过按钮时的背景</summary>
        public System.Drawing.Image skBackgroundImageHover
        {
            get
            {
                return mBackgroundImageHover;
            }
            set
            {
                mBackgroundImageHover = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>鼠标按下时的按钮背景</summary>
        public System.Drawing.Image skBackgroundImageDown
        {
            get
            {
                return mBackgroundImageDown;
            }
            set
            {
                mBackgroundImageDown = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>按钮在选择状态下的背景图片</summary>
        public System.Drawing.Image skBackgroundImageCheckLeave
        {
            get
            {
                return mBackgroundImageCheckLeave;
            }
            set
            {
                mBackgroundImageCheckLeave = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>按钮在选择状态时，鼠标掠过时的背景图片</summary>
        public System.Drawing.Image skBackgroundImageCheckHover
        {
            get
            {
                return mBackgroundImageCheckHover;
            }
            set
            {
                mBackgroundImageCheckHover = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>按钮在选择状态时，鼠标按下时的背景图片</summary>
        public System.Drawing.Image skBackgroundImageCheckDown
        {
            get
            {
                return mBackgroundImageCheckDown;
            }
            set
            {
                mBackgroundImageCheckDown = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>使用颜色填充图标的边框颜色，如果为空或透明，则不绘制</summary>
        public System.Drawing.Color skIconBorderStrokeColor
        {
            get
            {
                return mIconBorderStrokeColor;
            }
            set
            {
                mIconBorderStrokeColor = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>鼠标掠过按钮时，使用颜色填充图标的边框颜色，如果为空或透明，则不绘制</summary>
        public System.Drawing.Color skIconBorderStrokeColorHover
        {
            get
            {
                return mIconBorderStrokeColorHover;
            }
            set
            {
                mIconBorderStrokeColorHover = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>鼠标按下按钮时，使用颜色填充图标的边框颜色，如果为空或透明，则不绘制</summary>
        public System.Drawing.Color skIconBorderStrokeColorDown
        {
            get
            {
                return mIconBorderStrokeColorDown;
            }
            set
            {
                mIconBorderStrokeColorDown = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>使用颜色填充的图标背景颜色，如果为空或透明，则不绘制</summary>
        public System.Drawing.Color skIconBorderFillColor
        {
            get
            {
                return mIconBorderFillColor;
            }
            set
            {
                mIconBorderFillColor = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>鼠标掠过按钮时，使用颜色填充的图标背景颜色，如果为空或透明，则不绘制</summary>
        public System.Drawing.Color skIconBorderFillColorHover
        {
            get
            {
                return mIconBorderFillColorHover;
            }
            set
            {
                mIconBorderFillColorHover = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>鼠标按下按钮时，使用颜色填充的图标背景颜色，如果为空或透明，则不绘制</summary>
        public System.Drawing.Color skIconBorderFillColorDown
        {
            get
            {
                return mIconBorderFillColorDown;
            }
            set
            {
                mIconBorderFillColorDown = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>图标边框形状</summary>
        public skBorderRadius skIconBorderRadius
        {
            get
            {
                return mIconBorderRadius;
            }
            set
            {
                mIconBorderRadius = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>是否展示图标，清空图标相关属性也可以不展示图标</summary>
        public bool skShowIcon
        {
            get
            {
                return mShowIcon;
            }
            // When false, GetIconSize returns empty, so both AdjustSize and OnPaint lay the text
            // out as if there were no icon.
            set
            {
                mShowIcon = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>默认图标</summary>
        public System.Drawing.Image skIcon
        {
            get
            {
                return mIcon;
            }
            // This is the strip that GetIconSize measures first and that GetStateIcon uses last,
            // with mIconState frames, when no leave, hover or down icon applies.
            set
            {
                mIcon = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>图标尺寸，为空则和图片同宽高</summary>
        public System.Drawing.Size skIconSize
        {
            get
            {
                return mIconSize;
            }
            // GetIconSize clamps it to the control: for example, 32x32 on a 100x24 button measures
            // as 32x24.
            set
            {
                mIconSize = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>待机时图标</summary>
        public System.Drawing.Image skIconLeave
        {
            get
            {
                return mIconLeave;
            }
            // A set leave icon wins over mIcon in GetStateIcon for an unchecked button and is
            // drawn as a single frame.
            set
            {
                mIconLeave = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>鼠标掠过按钮时的图标</summary>
        public System.Drawing.Image skIconHover
        {
            get
            {
                return mIconHover;
            }
            set
            {
                mIconHover = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>鼠标按下按钮时的图标</summary>
        public System.Drawing.Image skIconDown
        {
            get
            {
                return mIconDown;
            }
            set
            {
                mIconDown = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>按钮在选中状态下的默认图标</summary>
        public System.Drawing.Image skIconCheck
        {
            get
            {
                return mIconCheck;
            }
            // Used for a checked Radio or Check button only when no checked leave, hover or down
            // icon applies, and drawn with mIconState frames. GetIconSize also measures it when
            // neither mIcon nor mIconLeave is set.
            set
            {
                mIconCheck = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>按钮处于选中状态、待机时显示的图标</summary>
        public System.Drawing.Image skIconCheckLeave
        {
            get
            {
                return mIconCheckLeave;
            }
            set
            {
                mIconCheckLeave = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>按钮处于选中状态、鼠标滑过时显示的图标</summary>
        public System.Drawing.Image skIconCheckHover
        {
            get
            {
                return mIconCheckHover;
            }
            set
            {
                mIconCheckHover = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>按钮处于选中状态、鼠标按下时显示的图标</summary>
        public System.Drawing.Image skIconCheckDown
        {
            get
            {
                return mIconCheckDown;
            }
            set
            {
                mIconCheckDown = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>按钮不可用时显示的图片</summary>
        public System.Drawing.Image skIconReadOnly
        {
            get
            {
                return mIconReadOnly;
            }
            // Returned by GetStateIcon ahead of every other icon while skReadOnly is true, and
            // drawn as one frame.
            set
            {
                mIconReadOnly = value;
                NeedsDisplay = true;
            }
        }

        public System.Drawing.Image skIconReadOnlyShadow
        {
            get
            {
                return mIconReadOnlyShadow;
            }
            set
            {
                mIconReadOnlyShadow = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>图片的阴影</summary>
        public System.Drawing.Image skIconShadow
        {
            get
            {
                return mIconShadow;
            }
            set
            {
                mIconShadow = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>图片阴影分割线</summary>
        public string skIconShadowSplit
        {
            get
            {
                return mIconShadowSplit.GetString;
            }
            // The value passes through skSplit in both directions: the setter parses the string
            // and the getter returns skSplit.GetString.
            set
            {
                mIconShadowSplit = new skSplit(value);
                NeedsDisplay = true;
            }
        }

        /// <summary>图片的阴影偏移量</summary>
        public System.Drawing.Point skIconShadowOffset
        {
            get
            {
                return mIconShadowOffset;
            }
            set
            {
                mIconShadowOffset = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>图片阴影尺寸</summary>
        public System.Drawing.Size skIconShadowSize
        {
            get
            {
                return mIconShadowSize;
            }
            set
            {
                mIconShadowSize = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>是否展示图片阴影。</summary>
        public bool skShowIconShadow
        {
            get
            {
                return mShowIconShadow;
            }
            set
            {
                mShowIconShadow = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>图片显示模式，见枚举ImageState</summary>
        public skImageState skIconState
        {
            get
            {
                return mIconState;
            }
            // Only repaints. Unlike skStateCommon, it does not re-derive mIconSize from the icon.
            set
            {
                mIconState = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>图片的位置，</summary>
        public skImageAlignment skIconAlign
        {
            get
            {
                return mIconAlign;
            }
            set
            {
                mIconAlign = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>图片的偏移量</summary>
        public System.Drawing.Point skIconOffset
        {
            get
            {
                return mIconOffset;
            }
            // Added after layout to the icon position only, so it moves the icon without moving
            // the text or changing the size AdjustSize computes.
            set
            {
                mIconOffset = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>文字的偏移量</summary>
        public int skIconPlaceText
        {
            get
            {
                return mIconPlaceText;
            }
            set
            {
                mIconPlaceText = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>更多图标偏移量</summary>
        public int skMorePlaceText
        {
            get
            {
                return mMorePlaceText;
            }
            set
            {
                mMorePlaceText = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>展示更多图标</summary>
        public bool skShowIconMore
        {
            get
            {
                return mShowIconMore;
            }
            // When on, AdjustSize adds the gap and the more icon's width, and OnPaint shortens the
            // text rectangle by the same amount.
            set
            {
                mShowIconMore = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>更多的图标</summary>
        public System.Drawing.Image skIconMore
        {
            get
            {
                return mIconMore;
            }
            set
            {
                mIconMore = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>图标尺寸</summary>
        public System.Drawing.Size skIconMoreSize
        {
            get
            {
                return mIconMoreSize;
            }
            // AdjustSize adds this width as it is, so an empty size reserves only the gap.
            // OnPaint, however, then derives the drawn size from the image and mIconMoreState.
            set
            {
                mIconMoreSize = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>图片显示方式</summary>
        public skImageState skIconMoreState
        {
            get
            {
                return mIconMoreState;
            }
            // Frame count of the more icon. It gives the icon's width when skIconMoreSize is
            // empty, and it lets the drawn frame follow the mouse state.
            set
            {
                mIconMoreState = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>图片的位置</summary>
        public skImageAlignment skIconMoreAlign
        {
            get
            {
                return mIconMoreAlign;
            }
            // Left puts the more icon at the left padding; every other value puts it against the
            // right padding.
            set
            {
                mIconMoreAlign = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>线的类型</summary>
        public skLineStyle skIconMoreLineStyle
        {
            get
            {
                return mIconMoreLineStyle;
            }
            set
            {
                mIconMoreLineStyle = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>虚线样式，当BorderStyle为虚线时有效</summary>
        public float[] skIconMoreDashLine
        {
            get
            {
                return mIconMoreDashLine;
            }
            set
            {
                mIconMoreDashLine = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>线条宽度</summary>
        public int skIconMoreLineWidth
        {
            get
            {
                return mIconMoreLineWidth;
            }
            set
            {
                mIconMoreLineWidth = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>线条的颜色</summary>
        public System.Drawing.Color skIconMoreLineColor
        {
            get
            {
                return mIconMoreLineColor;
            }
            set
            {
                mIconMoreLineColor = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>鼠标掠过时线的颜色</summary>
        public System.Drawing.Color skIconMoreLineColorHover
        {
            get
            {
                return mIconMoreLineColorHover;
            }
            set
            {
                mIconMoreLineColorHover = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>提示文字的图标</summary>
        public System.Drawing.Image skIconToolTip
        {
            get
            {
                return mIconToolTip;
            }
            set
            {
                mIconToolTip = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>提示文字的图标尺寸</summary>
        public System.Drawing.Size skIconToolTipSize
        {
            get
            {
                return mIconToolTipSize;
            }
            set
            {
                mIconToolTipSize = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>提示文字和图标之间的偏移量</summary>
        public int skIconToolTipPlaceText
        {
            get
            {
                return mIconToolTipPlaceText;
            }
            set
            {
                mIconToolTipPlaceText = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>提示文字</summary>
        public override string skToolTip
        {
            get
            {
                return mToolTip;
            }
            // Overrides the base tooltip property. AdjustSize runs here, though the measured size
            // does not read the tooltip.
            set
            {
                mToolTip = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>选中状态下的提示文字</summary>
        public string skToolTipCheck
        {
            get
            {
                return mToolTipCheck;
            }
            set
            {
                mToolTipCheck = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>提示文字的颜色</summary>
        public System.Drawing.Color skToolTipColor
        {
            get
            {
                return mToolTipColor;
            }
            set
            {
                mToolTipColor = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>提示文字背景色</summary>
        public System.Drawing.Color skToolTipBackgroundColor
        {
            get
            {
                return mToolTipBackgroundColor;
            }
            set
            {
                mToolTipBackgroundColor = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>体提示文字的字体</summary>
        public System.Drawing.Font skToolTipFont
        {
            get
            {
                return mToolTipFont;
            }
            set
            {
                mToolTipFont = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>提示文字位置</summary>
        public System.Drawing.ContentAlignment skToolTipAlign
        {
            get
            {
                return mToolTipAlign;
            }
            set
            {
                mToolTipAlign = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>提示文字以浮层方式显示在按钮后</summary>
        public bool skShowToolTipOnButton
        {
            get
            {
                return mShowToolTipOnButton;
            }
            set
            {
                mShowToolTipOnButton = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>鼠标移动到按钮上，是否会延按钮的显示方向挪动</summary>
        public bool skAdriftIconWhenHover
        {
            get
            {
                return mAdriftIconWhenHover;
            }
            set
            {
                mAdriftIconWhenHover = value;
                NeedsDisplay = true;
            }
        }

        public bool skShowNew
        {
            get
            {
                return mShowNew;
            }
            set
            {
                mShowNew = value;
                NeedsDisplay = true;
            }
        }

        public bool skShowRedDot
        {
            get
            {
                return mShowRedDot;
            }
            set
            {
                mShowRedDot = value;
                NeedsDisplay = true;
            }
        }

        public int skBadgeNumber
        {
            get
            {
                return mBadgeNumber;
            }
            // The drawn badge caps this at "99+" (see OnPaint); the skBadgeNumberString getter
            // returns the full number.
            set
            {
                mBadgeNumber = value;
                NeedsDisplay = true;
            }
        }

        public System.Drawing.Point skBadgeNumberOffset
        {
            get
            {
                return mBadgeNumberOffset;
            }
            set
            {
                mBadgeNumberOffset = value;
                NeedsDisplay = true;
            }
        }

        public System.Drawing.Color skBadgeColor
        {
            get
            {
                return mBadgeColor;
            }
            set
            {
                mBadgeColor = value;
                NeedsDisplay = true;
            }
        }

        public System.Drawing.Color skBadgeBackgroundColor
        {
            get
            {
                return mBadgeBackgroundColor;
            }
            set
            {
                mBadgeBackgroundColor = value;
                NeedsDisplay = true;
            }
        }

        public System.Drawing.Font skBadgeFont
        {
            get
            {
                return mBadgeFont;
            }
            set
            {
                mBadgeFont = value;
                NeedsDisplay = true;
            }
        }

        public System.Drawing.Image skBadgeImage
        {
            get
            {
                return mBadgeImage;
            }
            // When set, it is drawn in the badge rectangle, cut by skBadgeSplit, in place of the
            // round filled background; the number is still drawn on top.
            set
            {
                mBadgeImage = value;
                NeedsDisplay = true;
            }
        }

        public skSplit skBadgeSplit
        {
            get
            {
                return mBadgeSplit;
            }
            set
            {
                mBadgeSplit = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>是否允许编辑（鼠标交互）</summary>
        public bool skReadOnly
        {
            get
            {
                return mReadOnly;
            }
            // Also switches GetStateIcon to skIconReadOnly and keeps the background in its leave
            // look.
            set
            {
                mReadOnly = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>panel的layout为center时按钮的排列方向，2种方式，在水平方向上从下向上,或者垂直方向上从左向右排列。</summary>
        public bool skUpToDownWhenCenter
        {
            get
            {
                return mUpToDownWhenCenter;
            }
            set
            {
                mUpToDownWhenCenter = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>按钮上显示图片时，图片和文字的位置</summary>
        public bool skIconBeforeText
        {
            get
            {
                return mIconBeforeText;
            }
            set
            {
                mIconBeforeText = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        /// <summary>选择状态下，是否需要显示选项的线框</summary>
        public bool skShowLineWhenCheck
        {
            get
            {
                return mShowLineWhenCheck;
            }
            // The underline also needs the button to be checked and skLineHeight above 0.
            set
            {
                mShowLineWhenCheck = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>
        /// Badge text: an explicit string wins; otherwise a positive skBadgeNumber.
        /// </summary>
        public string skBadgeNumberString
        {
            // Example: an explicit "new" returns "new"; otherwise 5 returns "5", 150 returns "150"
            // without the 99+ cap, and 0 returns empty.
            get
            {
                if (!string.IsNullOrEmpty(mBadgeNumberString))
                    return mBadgeNumberString;
                return mBadgeNumber > 0 ? mBadgeNumber.ToString() : string.Empty;
            }
            set
            {
                mBadgeNumberString = value;
                NeedsDisplay = true;
            }
        }

        public Image skIconMoreExpand
        {
            get
            {
                return mIconMoreExpand;
            }
            set
            {
                mIconMoreExpand = value;
                NeedsDisplay = true;
            }
        }

        public bool skShowIconClose
        {
            get
            {
                return mShowIconClose;
            }
            // AdjustSize does not reserve room for the close icon; it only appears in OnPaint and
            // in the hit test.
            set
            {
                mShowIconClose = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        public Image skIconClose
        {
            get
            {
                return mIconClose;
            }
            set
            {
                mIconClose = value;
                NeedsDisplay = true;
            }
        }

        public Size skIconCloseSize
        {
            get
            {
                return mIconCloseSize;
            }
            set
            {
                mIconCloseSize = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        public Color skBackgroundColorCheck
        {
            get
            {
                return mBackgroundColorCheck;
            }
            set
            {
                // Wins over the plain background colour whenever the button is checked and this
                // colour is not Color.Empty.
                mBackgroundColorCheck = value;
                NeedsDisplay = true;
            }
        }

        public Image skBackgroundImageCheck
        {
            get
            {
                return mBackgroundImageCheck;
            }
            set
            {
                mBackgroundImageCheck = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>
        /// The padding the content is laid out in; subclasses add indents.
        /// </summary>
        protected virtual Padding GetPadding()
        {
            return this.Padding;
        }

        /// <summary>
        /// A colour pair of one state of a button's frame; setting Color1 sets that state's
        /// frame colour.
        /// </summary>
        public class skColorPair
        {
            private readonly Action<Color> mApply;
            private Color mColor1;

            public skColorPair(Action<Color> apply)
            {
                mApply = apply;
            }

            public Color Color1
            {
                get { return mColor1; }
                set
                {
                    // The field is stored before the callback runs, so a callback that reads
                    // Color1 back already sees the new colour.
                    mColor1 = value;
                    if (mApply != null)
                        mApply(value);
                }
            }

            public Color Color2 { get; set; }
        }

        /// <summary>
        /// The colours of a button's frame in one state.
        /// </summary>
        public class skStateColors
        {
            public skStateColors(Action<Color> apply)
            {
                Overall = new skColorPair(apply);
            }

            public skColorPair Overall { get; private set; }
        }

        /// <summary>
        /// The frame colours of a button while hovered and while pressed.
        /// </summary>
        public class skStateBorderColors
        {
            /// <summary>
            /// Each callback writes the owner's hover or pressed stroke colour and invalidates it.
            /// For example, skStateBorder.Hover.Overall.Color1 = c has the same effect as setting
            /// that border colour directly.
            /// </summary>
            public skStateBorderColors(skButton owner)
            {
                Hover = new skStateColors(c => { owner.mBorderStrokeColorHover = c; owner.Invalidate(); });
                Press = new skStateColors(c => { owner.mBorderStrokeColorDown = c; owner.Invalidate(); });
            }

            public skStateColors Hover { get; private set; }

            public skStateColors Press { get; private set; }
        }

        private skStateBorderColors mStateBorder;
        private Image mIconSource;
        private string mIconName;

        [System.ComponentModel.Browsable(false)]
        public skStateBorderColors skStateBorder
        {
            get
            {
                // Created on first access and reused afterwards, so callers always get the same
                // object for this button.
                if (mStateBorder == null)
                    mStateBorder = new skStateBorderColors(this);
                return mStateBorder;
            }
        }

        /// <summary>
        /// The picture sheet the icon is taken from; the icon is the sheet unless a picture of the
        /// name skIconName is found.
        /// </summary>
        public Image skIconSource
        {
            get { return mIconSource; }
            set
            {
                mIconSource = value;
                // Re-resolves the icon at once, so the order in which skIconSource and skIconName
                // are set does not matter.
                ApplyIconName();
            }
        }

        /// <summary>
        /// Name of the icon: a picture of that name, or else the picture sheet.
        /// </summary>
        public string skIconName
        {
            get { return mIconName; }
            set
            {
                mIconName = value;
                ApplyIconName();
            }
        }

        /// <summary>
        /// Number of state frames of the icon; the same as skIconState.
        /// </summary>
        public skImageState skStateCommon
        {
            get { return mIconState; }
            set
            {
                // Unlike the skIconState setter, this also re-derives mIconSize from the current
                // picture through ApplyIconName.
                mIconState = value;
                ApplyIconName();
            }
        }

        /// <summary>
        /// Background colour; the same as skBackgroundColor.
        /// </summary>
        public Color skBackColor
        {
            get { return mBackgroundColor; }
            // Goes through the skBackgroundColor setter, so whatever that setter does also runs
            // here.
            set { skBackgroundColor = value; }
        }

        private void ApplyIconName()
        {
            Image icon = null;
            if (!string.IsNullOrEmpty(mIconName))
            {
                // A named picture counts only when it exists as a file. An embedded resource of
                // that name is not looked up here, so the sheet is used instead.
                string path = MyResource.GetImagePath(mIconName);
                if (path != null)
                    icon = MyResource.GetImage(mIconName);
            }
            if (icon == null)
                icon = mIconSource;
            // With neither a named file nor a sheet, the current icon and size are left as they
            // are.
            if (icon == null)
                return;
            mIcon = icon;
            // Example: a 96x24 sheet whose state converts to 4 yields a 24x24 icon. A state of 0
            // is raised to 1, which keeps the division safe.
            int frames = Math.Max(1, (int)mIconState);
            mIconSize = new Size(icon.Width / frames, icon.Height);
            // The size is written to the field directly, bypassing the skIconSize setter, so
            // AdjustSize does not run here.
            NeedsDisplay = true;
        }

        /// <summary>
        /// Paints the button onto another surface at its own bounds, as when drawing tiles.
        /// </summary>
        public void Draw(Graphics g)
        {
            // Nothing is drawn onto a missing surface or with a zero-size button.
            if (g == null || this.Width <= 0 || this.Height <= 0)
                return;
            System.Drawing.Drawing2D.GraphicsState state = g.Save();
            try
            {
                // Moving the origin to the button's own position lets OnPaint keep drawing in
                // client coordinates while landing in the right place on the other surface.
                g.TranslateTransform(this.Left, this.Top);
                g.SetClip(new Rectangle(0, 0, this.Width, this.Height));
                OnPaint(new PaintEventArgs(g, new Rectangle(0, 0, this.Width, this.Height)));
            }
            finally
            {
                // Restoring in finally undoes the translation and clip even if painting throws, so
                // the caller's Graphics is returned unchanged.
                g.Restore(state);
            }
        }

        private bool mAutoHeight;
        private Color mBadgeColorSelect;
        private Color mBadgeBackgroundColorSelect;
        /// <summary>
        /// Default room of 3 pixels on each side of the badge text; see the badge sizing in
        /// OnPaint.
        /// </summary>
        private int mBadgeBackgroundDiff = 3;
        private Image mIconCorner;
        private skImageAlignment mIconCornerAlign = skImageAlignment.BottomRight;
        private Point mIconCornerOffset;
        private Size mIconCornerSize;
        private bool mIconMoreAfterText;
        private bool mMultiLine;
        private bool mToolTipCustom;

        /// <summary>
        /// When true, sizing to the content changes only the height; the width stays.
        /// </summary>
        public bool skAutoHeight
        {
            get { return mAutoHeight; }
            // AdjustSize then keeps the current Width and sets only the measured height.
            set { mAutoHeight = value; AdjustSize(); }
        }

        /// <summary>
        /// Badge text colour while the button is checked; empty keeps skBadgeColor.
        /// </summary>
        public Color skBadgeColorSelect
        {
            get { return mBadgeColorSelect; }
            set { mBadgeColorSelect = value; NeedsDisplay = true; }
        }

        /// <summary>
        /// Badge background while the button is checked; empty keeps skBadgeBackgroundColor.
        /// </summary>
        public Color skBadgeBackgroundColorSelect
        {
            get { return mBadgeBackgroundColorSelect; }
            set { mBadgeBackgroundColorSelect = value; NeedsDisplay = true; }
        }

        /// <summary>
        /// Room between the badge text and the edge of its background, in pixels.
        /// </summary>
        public int skBadgeBackgroundDiff
        {
            get { return mBadgeBackgroundDiff; }
            set { mBadgeBackgroundDiff = value; NeedsDisplay = true; }
        }

        public skImageState skIconCloseState
        {
            get { return mIconCloseState; }
            set { mIconCloseState = value; NeedsDisplay = true; }
        }

        /// <summary>
        /// Small picture drawn on a corner of the icon.
        /// </summary>
        public Image skIconCorner
        {
            get { return mIconCorner; }
            set { mIconCorner = value; NeedsDisplay = true; }
        }

        public skImageAlignment skIconCornerAlign
        {
            get { return mIconCornerAlign; }
            set { mIconCornerAlign = value; NeedsDisplay = true; }
        }

        public Point skIconCornerOffset
        {
            get { return mIconCornerOffset; }
            set { mIconCornerOffset = value; NeedsDisplay = true; }
        }

        /// <summary>
        /// Size of the corner picture; empty uses the picture's own size.
        /// </summary>
        public Size skIconCornerSize
        {
            get { return mIconCornerSize; }
            set { mIconCornerSize = value; NeedsDisplay = true; }
        }

        /// <summary>
        /// When true, the "more" icon follows the text instead of sitting at the edge.
        /// </summary>
        public bool skIconMoreAfterText
        {
            get { return mIconMoreAfterText; }
            set { mIconMoreAfterText = value; NeedsDisplay = true; }
        }

        /// <summary>
        /// When true, the text wraps onto several lines.
        /// </summary>
        public bool skMultiLine
        {
            get { return mMultiLine; }
            set { mMultiLine = value; NeedsDisplay = true; }
        }

        /// <summary>
        /// When true, the owner shows the tooltip itself and the button shows none.
        /// </summary>
        public bool skToolTipCustom
        {
            get { return mToolTipCustom; }
            // Setting it does not repaint; it takes effect the next time GetTipText is called.
            set { mToolTipCustom = value; }
        }

        private ButtonStyle mDesignerButtonStyle;
        private bool mUseVisualStyleBackColor;
        private bool mGradientColor;
        private Point mTextOffset;

        /// <summary>
        /// The button's picture; the same as skIcon.
        /// </summary>
        public Image ButtonImage
        {
            get
            {
                return mIcon;
            }
            set
            {
                skIcon = value;
            }
        }

        /// <summary>
        /// Size the picture is drawn at; the same as skIconSize.
        /// </summary>
        public Size ImageSize
        {
            get
            {
                return mIconSize;
            }
            set
            {
                skIconSize = value;
            }
        }

        /// <summary>
        /// The look the designers chose; SystemCtrl draws a plain framed button.
        /// </summary>
        public ButtonStyle ButtonStyle
        {
            get
            {
                return mDesignerButtonStyle;
            }
            set
            {
                mDesignerButtonStyle = value;
                // SystemCtrl gives a borderless button a full border at least one pixel wide. An
                // existing border type and a wider width are kept.
                if (value == ButtonStyle.SystemCtrl && mBorderType == skBorderType.None)
                {
                    mBorderType = skBorderType.FullBorder;
                    mBorderWidth = Math.Max(mBorderWidth, 1);
                }
                NeedsDisplay = true;
            }
        }

        public bool UseVisualStyleBackColor
        {
            get
            {
                return mUseVisualStyleBackColor;
            }
            set
            {
                mUseVisualStyleBackColor = value;
            }
        }

        /// <summary>
        /// The button's text; the same as skText.
        /// </summary>
        public string Value
        {
            get
            {
                return mText;
            }
            set
            {
                skText = value;
            }
        }

        /// <summary>
        /// Fill colour while the mouse is away.
        /// </summary>
        public Color Highlight_Off
        {
            get
            {
                return mBorderFillColor;
            }
            set
            {
                mBorderFillColor = value;
                UseFillBorder();
            }
        }

        /// <summary>
        /// Fill colour while the mouse is over the button.
        /// </summary>
        public Color Highlight_On
        {
            get
            {
                return mBorderFillColorHover;
            }
            set
            {
                mBorderFillColorHover = value;
                UseFillBorder();
            }
        }

        /// <summary>
        /// Fill colour while the button is pressed.
        /// </summary>
        public Color Highlight_Down
        {
            get
            {
                return mBorderFillColorDown;
            }
            set
            {
                mBorderFillColorDown = value;
                UseFillBorder();
            }
        }

        /// <summary>
        /// The highlight colours fill the border's shape, so a button without a border gets one.
        /// </summary>
        private void UseFillBorder()
        {
            // DrawBackground fills only when mBorderType is above None, so without this a
            // highlight colour set on a borderless button would never show.
            if (mBorderType == skBorderType.None)
                mBorderType = skBorderType.FullBorder;
            NeedsDisplay = true;
        }

        /// <summary>
        /// When true, the fill runs from the fill colour to a lighter one.
        /// </summary>
        public bool GradientColor
        {
            get
            {
                return mGradientColor;
            }
            set
            {
                // DrawBackground then paints a vertical gradient from ControlPaint.Light of the
                // fill colour at the top to the fill colour at the bottom, clipped to the rounded
                // border path.
                mGradientColor = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>
        /// Font of the text; the same as skTextFont.
        /// </summary>
        public Font TextFont
        {
            get
            {
                return mTextFont;
            }
            set
            {
                skTextFont = value;
            }
        }

        /// <summary>
        /// Room around the text; the same as Padding.
        /// </summary>
        public Padding TextMargin
        {
            get
            {
                return this.Padding;
            }
            set
            {
                // This is the same Padding that GetPadding returns by default and that AdjustSize
                // adds.
                this.Padding = value;
            }
        }

        /// <summary>
        /// How far the text is moved from where its alignment puts it.
        /// </summary>
        public Point TextOffset
        {
            get
            {
                return mTextOffset;
            }
            set
            {
                // Applied after alignment and the press shift, so it also moves the text shadow,
                // the link underline and the point where the more icon follows the text.
                mTextOffset = value;
                NeedsDisplay = true;
            }
        }

        /// <summary>
        /// The same as Enabled.
        /// </summary>
        public bool Enable
        {
            get
            {
                return this.Enabled;
            }
            set
            {
                this.Enabled = value;
            }
        }

        /// <summary>
        /// Alignment of the text; the same as skTextAlign.
        /// </summary>
        public ContentAlignment TextAlign
        {
            get
            {
                return mTextAlign;
            }
            set
            {
                skTextAlign = value;
            }
        }

        /// <summary>
        /// A one-pixel frame in that colour; Color.Empty removes the frame.
        /// </summary>
        public void SetBorderColor(Color color)
        {
            mBorderStrokeColor = color;
            if (color == Color.Empty)
            {
                // Only the width is zeroed; the border type stays, so fill colours still use the
                // border's shape.
                mBorderWidth = 0;
            }
            else
            {
                // An existing wider border keeps its width; only a width of 0 becomes 1.
                mBorderWidth = Math.Max(mBorderWidth, 1);
                if (mBorderType == skBorderType.None)
                    mBorderType = skBorderType.FullBorder;
            }
            NeedsDisplay = true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void TimerStart()
        {
            if (mTimer == null)
            {
                mTimer = new System.Timers.Timer();
                // The handler is attached once, when the timer is first made.
                mTimer.Elapsed += new System.Timers.ElapsedEventHandler(OnTimerElapsed);
            }
            // The text is saved only when nothing is saved yet, so starting again during a
            // countdown keeps the original text.
            if (string.IsNullOrEmpty(mTextTemp))
                mTextTemp = mText;
            // The interval is set on every start, so a changed tick length takes effect at the
            // next TimerStart.
            mTimer.Interval = mTimerInterval > 0 ? mTimerInterval : 1000;
            mTimer.Start();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private void OnTimerElapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            // Stops the timer once the control is disposed, so later ticks do not try to marshal
            // to a destroyed window.
            if (this.IsDisposed)
            {
                mTimer.Stop();
                return;
            }
            if (this.InvokeRequired)
            {
                // The timer ticks on a pool thread; the count and the repaint run on the UI thread.
                this.BeginInvoke(new System.Timers.ElapsedEventHandler(OnTimerElapsed), sender, e);
                return;
            }
            // Trace with a count of 3: the ticks lower it to 2, 1 and 0 while the brackets show
            // [3], [2], [1]; the fourth tick finds 0, stops the timer and restores the text.
            if (mTimerCountdownNumber <= 0)
            {
                mTimer.Stop();
                // The countdown is over: the text it wrote over is put back.
                if (!string.IsNullOrEmpty(mTextTemp))
                    mText = mTextTemp;
                mTextTemp = string.Empty;
            }
            else
            {
                mTimerCountdownNumber--;
            }
            // Repaints on every tick so that the bracketed count drawn by OnPaint follows the
            // number.
            Invalidate();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private void OnInnerButtonClick(object sender, System.EventArgs e)
        {
            // The inner button's clicks are forwarded as this control's Click only while
            // CheckEnable is true.
            if (CheckEnable())
                this.OnClick(e);
        }

        /// <summary>设置选中状态，但不触发更改事件</summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void SetCheckStatusNoEvent(bool blnChecked)
        {
            // The own flag is set before the loop, and the loop reads the siblings' fields
            // directly, so no sibling setter runs and no sibling raises CheckedChanged.
            mChecked = blnChecked;
            // Within one parent only one button of a group stays checked: buttons with the same
            // group name, and radio buttons without one. The others are cleared without events.
            bool grouped = !string.IsNullOrEmpty(mGroupName) || mButtonStyle == skButtonStyle.Radio;
            // Unchecking never affects others, and a button that has no parent yet clears nobody.
            if (blnChecked && grouped && this.Parent != null)
            {
                foreach (Control ctl in this.Parent.Controls)
                {
                    skButton other = ctl as skButton;
                    // With a group name, any style of sibling with the same name is cleared.
                    // Without one, only other nameless Radio buttons are cleared, so a nameless
                    // Check button beside a radio stays checked.
                    if (other != null && other != this && other.mChecked
                        && string.Equals(other.mGroupName ?? string.Empty, mGroupName ?? string.Empty)
                        && (!string.IsNullOrEmpty(mGroupName) || other.mButtonStyle == skButtonStyle.Radio))
                    {
                        other.mChecked = false;
                        other.Invalidate();
                    }
                }
            }
            Invalidate();
        }

        /// <summary>当按钮状态发生改变时，比如移动到按钮上，按钮处于选中状态等，调整控件大小，同时调用AdjustPosition，刷新界面</summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override void AdjustSizeByBackgroudImage()
        {
            // Stops unless the base allows actions and sizing by background image is turned on.
            if (!mCanAction || !mAutoSizeByBackgroudImage)
                return;
            // Precedence: the single state strip, then the leave, down and hover images; the
            // checked images are used only for Radio and Check styles when none of those is set.
            Image image = mBackgroundImage ?? mBackgroundImageLeave ?? mBackgroundImageDown ?? mBackgroundImageHover;
            if (image == null && (mButtonStyle == skButtonStyle.Radio || mButtonStyle == skButtonStyle.Check))
                image = mBackgroundImageCheckLeave ?? mBackgroundImageCheckDown ?? mBackgroundImageCheckHover;
            if (image == null)
                return;
            // A single background image is a strip of state frames side by side.
            int frames = image == mBackgroundImage ? Math.Max(1, (int)mBackgroundImageState) : 1;
            SetFrameSize(new Size(image.Width / frames, image.Height));
        }

        /// <summary>取出显示图标的尺寸，如果没有设置过，默认是图标的尺寸</summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected virtual System.Drawing.Size GetIconSize()
        {
            // Hidden icons measure as empty, which makes callers lay out the text alone.
            if (!mShowIcon)
                return Size.Empty;
            if (!mIconSize.IsEmpty)
                return new Size(Math.Min(mIconSize.Width, Math.Max(this.Width, 0)), Math.Min(mIconSize.Height, Math.Max(this.Height, 0)));
            // Fallback order is mIcon, mIconLeave, mIconCheck and then the style's glyph; only the
            // first found is measured, even if the state icon drawn later has a different size.
            Image icon = mIcon ?? mIconLeave ?? mIconCheck;
            if (icon == null && mButtonStyle == skButtonStyle.Check)
                icon = mChecked ? mSystemCheck : mSystemUncheck;
            if (icon == null && mButtonStyle == skButtonStyle.Radio)
                icon = mChecked ? mRadioCheck : mRadioUncheck;
            if (icon == null)
                return Size.Empty;
            // Example: a 64x16 check glyph strip measures 16x16. A 48x16 mIcon with a state of 3
            // also measures 16x16.
            int frames = (icon == mSystemCheck || icon == mSystemUncheck) ? 4 : Math.Max(1, (int)mIconState);
            return new Size(icon.Width / frames, icon.Height);
        }

        /// <summary>
        /// Text, Font and ForeColor set the way of plain controls are the button's text, text font
        /// and text colour.
        /// </summary>
        protected override void OnTextChanged(EventArgs e)
        {
            // Keeps mText equal to base.Text when Text is set directly. When the skText setter
            // caused the change, the two already match and nothing is written.
            if (mText != base.Text)
                mText = base.Text ?? string.Empty;
            base.OnTextChanged(e);
        }

        protected override void OnFontChanged(EventArgs e)
        {
            // Setting Font overwrites skTextFont. No AdjustSize call is made here.
            mTextFont = this.Font;
            base.OnFontChanged(e);
        }

        protected override void OnForeColorChanged(EventArgs e)
        {
            // Setting ForeColor overwrites skTextColor, the unchecked normal text colour.
            mTextColor = this.ForeColor;
            base.OnForeColorChanged(e);
            NeedsDisplay = true;
        }

        /// <summary>
        /// A tip drawn on the button is not shown again as a tooltip.
        /// </summary>
        protected override string GetTipText()
        {
            return mShowToolTipOnButton || mToolTipCustom ? string.Empty : GetToolTip();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected string GetToolTip()
        {
            // The checked tip is used only while checked and non-empty; otherwise the plain tip is
            // returned, with null turned into an empty string.
            if (mChecked && !string.IsNullOrEmpty(mToolTipCheck))
                return mToolTipCheck;
            return mToolTip ?? string.Empty;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public override void AdjustSize()
        {
            // Without text there is no resize, so a button with only an icon keeps its size.
            if (!mCanAction || !mAutoSize || string.IsNullOrEmpty(mText))
                return;
            // A background image that drives the size wins, so text measuring is skipped.
            if (mBackgroundImage != null && mAutoSizeByBackgroudImage)
                return;
            // Measuring needs a Graphics created from the window handle, so before the handle
            // exists the size is left unchanged.
            if (!this.IsHandleCreated)
                return;
            Size sizeText;
            using (Graphics g = this.CreateGraphics())
            {
                sizeText = skGuiHelper.MeasureString(g, mText, mTextFont ?? this.Font);
            }
            Size iconSize = GetIconSize();
            // Example: padding 4 on each side, no border padding, text 40x14 and a 16x16 icon on
            // the left with gap 5 give a width of 8+16+5+40 = 69 and a height of 8+max(16,14) =
            // 24. An icon above or below gives max(16,40)+8 = 48 by 8+16+5+14 = 43.
            int width = this.Padding.Horizontal + mBorderPadding.Horizontal;
            int height = this.Padding.Vertical + mBorderPadding.Vertical;
            if (iconSize.IsEmpty)
            {
                width += sizeText.Width;
                height += sizeText.Height;
            }
            else if (mIconAlign == skImageAlignment.Top || mIconAlign == skImageAlignment.Bottom)
            {
                width += Math.Max(iconSize.Width, sizeText.Width);
                height += iconSize.Height + mIconPlaceText + sizeText.Height;
            }
            else
            {
                width += iconSize.Width + mIconPlaceText + sizeText.Width;
                height += Math.Max(iconSize.Height, sizeText.Height);
            }
            // A 12-pixel more icon with gap 5 turns the 69 above into 86. The countdown suffix is
            // not measured here.
            if (mShowIconMore)
                width += mMorePlaceText + mIconMoreSize.Width;
            // Minimum and maximum sizes apply only on axes where they are above 0. The maximum is
            // applied last, so it wins over the minimum.
            if (this.MinimumSize.Width > 0)
                width = Math.Max(width, this.MinimumSize.Width);
            if (this.MinimumSize.Height > 0)
                height = Math.Max(height, this.MinimumSize.Height);
            if (this.MaximumSize.Width > 0)
                width = Math.Min(width, this.MaximumSize.Width);
            if (this.MaximumSize.Height > 0)
                height = Math.Min(height, this.MaximumSize.Height);
            // Applied after the limits, so in auto-height mode the current width is kept even when
            // it is outside them.
            if (mAutoHeight)
                width = this.Width;
            // SetFrameSize is called only when the size actually changes.
            if (this.Size != new Size(width, height))
                SetFrameSize(new Size(width, height));
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override void OnMouseEnter(System.EventArgs e)
        {
            base.OnMouseEnter(e);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override void OnMouseLeave(System.EventArgs e)
        {
            base.OnMouseLeave(e);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override void OnMouseUp(System.Windows.Forms.MouseEventArgs e)
        {
            // Read before base.OnMouseUp runs, so the press state is judged as it was when the
            // button was released. Releases that did not start on this button do nothing here.
            bool wasDown = mIsMouseDown;
            base.OnMouseUp(e);
            if (!wasDown || !CheckEnable() || e.Button != MouseButtons.Left)
                return;
            // Each icon hit needs a subscriber; without one, a click on the icon falls through to
            // the normal toggle.
            if (CloseClick != null && mCloseRect.Contains(e.Location))
            {
                CloseClick(this, EventArgs.Empty);
                return;
            }
            if (mShowIconMore && MoreClick != null && mIconMoreRect.Contains(e.Location))
            {
                MoreClick(this, EventArgs.Empty);
                return;
            }
            // A release that ends outside the control cancels the toggle.
            if (!this.ClientRectangle.Contains(e.Location))
                return;
            // Normal and Label styles change no state here.
            switch (mButtonStyle)
            {
                case skButtonStyle.Radio:
                    // A radio button only turns itself on.
                    if (!mChecked)
                    {
                        SetCheckStatusNoEvent(true);
                        CheckStatus();
                    }
                    break;
                case skButtonStyle.Check:
                    // A checked check box unchecks only when skCanCheckedCancel is true; an
                    // unchecked one always checks.
                    if (!mChecked || mCanCheckedCancel)
                    {
                        SetCheckStatusNoEvent(!mChecked);
                        CheckStatus();
                    }
                    break;
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected void CheckStatus(bool raiseClickEvent = false)
        {
            // A subscriber to CheckedChanged receives the change; without one, Click is raised
            // only when asked. The calls from OnMouseUp do not ask, so with no subscriber nothing
            // is raised.
            if (CheckedChanged != null)
            {
                CheckedChanged(this, EventArgs.Empty);
            }
            else if (raiseClickEvent)
            {
                this.OnClick(EventArgs.Empty);
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override void DrawBackground(System.Drawing.Graphics g, System.Drawing.Rectangle rectSrc)
        {
            // Everything is painted inside the border padding.
            Rectangle rectBg = new Rectangle(rectSrc.X + mBorderPadding.Left, rectSrc.Y + mBorderPadding.Top, rectSrc.Width - mBorderPadding.Horizontal, rectSrc.Height - mBorderPadding.Vertical);
            // Read-only buttons always use the leave state, so hover and press images never show.
            skMouseState state = mReadOnly ? skMouseState.MouseLeave : mMouseState;
            Image bgImage = null;
            skImageState imgState = skImageState.OneState;
            // A single strip image wins over all per-state images, and its frames follow the mouse
            // state when drawn.
            if (mBackgroundImage != null)
            {
                bgImage = mBackgroundImage;
                imgState = mBackgroundImageState;
            }
            else if (mChecked && (mButtonStyle == skButtonStyle.Radio || mButtonStyle == skButtonStyle.Check))
            {
                if (state == skMouseState.MouseHover && mBackgroundImageCheckHover != null)
                    bgImage = mBackgroundImageCheckHover;
                else if (state == skMouseState.MouseDown && mBackgroundImageCheckDown != null)
                    bgImage = mBackgroundImageCheckDown;
                else
                    bgImage = mBackgroundImageCheckLeave ?? mBackgroundImageCheck;
            }
            // The unchecked images are used only by unchecked buttons. A checked button, including
            // a checked Normal one, never falls back to them and shows no state image when its
            // checked images are missing.
            if (bgImage == null && !mChecked)
            {
                if (state == skMouseState.MouseHover && mBackgroundImageHover != null)
                    bgImage = mBackgroundImageHover;
                else if (state == skMouseState.MouseDown && mBackgroundImageDown != null)
                    bgImage = mBackgroundImageDown;
                else
                    bgImage = mBackgroundImageLeave;
            }
            Color fill = GetBorderFillColor();
            // The checked colour wins while checked; otherwise mBackgroundColor fills the
            // background unless it is Color.Empty.
            if (mChecked && mBackgroundColorCheck != Color.Empty)
            {
                skGuiHelper.FillRect(g, rectBg, mBackgroundColorCheck);
            }
            else if (mBackgroundColor != Color.Empty)
            {
                skGuiHelper.FillRect(g, rectBg, mBackgroundColor);
            }
            // Layer order is colour fill, then border fill, then image, then shadow colour, so the
            // shadow tints everything painted before it.
            if (mBorderType > skBorderType.None && fill != Color.Empty)
            {
                // The border's fill gives the button its shape; the image goes over it.
                Rectangle rectFill = GetBorderRect();
                if (mGradientColor && rectFill.Height > 0)
                {
                    using (System.Drawing.Drawing2D.GraphicsPath path = skGuiHelper.CreateRoundPath(rectFill, mBorderRadius))
                    {
                        skGuiHelper.DrawLinearGradient(g, path, ControlPaint.Light(fill), fill, new Point(rectFill.X, rectFill.Top), new Point(rectFill.X, rectFill.Bottom));
                    }
                }
                else
                {
                    skGuiHelper.FillRoundRect(g, rectFill, mBorderType, mBorderRadius, 0, Color.Empty, fill, mBorderDashLine, mBorderDashStyle, mTrianglePosition, mTriangleWidth, mTriangleHeight, mTrianglePlacecCorner);
                }
            }
            if (bgImage != null)
            {
                // A whole image uses its alignment and stretch; a split image or a state strip
                // goes through DrawImage, which cuts the frame horizontally by mouse state and
                // enabled state.
                if (mSplit.IsEmpty && imgState == skImageState.OneState)
                    skGuiHelper.DrawBackgroudImage(g, rectBg, bgImage, mBackgroundImageAlign, mBackgroundImageStretch);
                else
                    skGuiHelper.DrawImage(g, rectBg, mSplit, bgImage, this.Enabled, state, imgState, skImageLayout.Horizontal);
            }
            if (mBackgroundColorShadow != Color.Empty)
                skGuiHelper.FillRect(g, rectBg, mBackgroundColorShadow);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override bool CheckEnable()
        {
            // A label counts as enabled only when it is a link.
            return this.Enabled && !mReadOnly && (mButtonStyle != skButtonStyle.Label || mIsLinkLabel);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override void OnCopyValue()
        {
            base.OnCopyValue();
            if (!string.IsNullOrEmpty(mText))
                Clipboard.SetText(mText);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected System.Drawing.Color GetTextColor()
        {
            Color color;
            // Only checked Radio and Check buttons use the check colours; a checked Normal button
            // uses the plain ones.
            if (mChecked && (mButtonStyle == skButtonStyle.Radio || mButtonStyle == skButtonStyle.Check))
            {
                color = mTextColorCheck;
                if (mMouseState == skMouseState.MouseHover && mTextColorCheckHover != Color.Empty)
                    color = mTextColorCheckHover;
                else if (mMouseState == skMouseState.MouseDown && mTextColorCheckDown != Color.Empty)
                    color = mTextColorCheckDown;
                if (!CheckEnable() && mTextColorCheckDisable != Color.Empty)
                    color = mTextColorCheckDisable;
            }
            else
            {
                color = mTextColor;
                if (mMouseState == skMouseState.MouseHover && mTextColorHover != Color.Empty)
                    color = mTextColorHover;
                else if (mMouseState == skMouseState.MouseDown && mTextColorDown != Color.Empty)
                    color = mTextColorDown;
                // A plain label keeps its colour; CheckEnable is always false for it.
                if (!CheckEnable() && mButtonStyle != skButtonStyle.Label && mTextColorDisable != Color.Empty)
                    color = mTextColorDisable;
            }
            // Example: a checked check box, hovered, with an empty hover-check colour keeps
            // mTextColorCheck, which is black by default. If the chosen colour is Color.Empty,
            // ForeColor is used.
            return color == Color.Empty ? this.ForeColor : color;
        }

        /// <summary>
        /// The icon for the style, checked state and mouse state; check and radio buttons fall
        /// back to their system glyphs.
        /// </summary>
        protected Image GetStateIcon(ref skImageState imgState)
        {
            Image icon = null;
            imgState = skImageState.OneState;
            // The read-only icon returns at once as a single frame, before any state logic.
            if (mReadOnly && mIconReadOnly != null)
                return mIconReadOnly;
            // Only the base strips (mIconCheck, mIcon) carry mIconState frames; the hover, down
            // and leave pictures are single frames.
            if (mChecked && (mButtonStyle == skButtonStyle.Check || mButtonStyle == skButtonStyle.Radio))
            {
                if (mMouseState == skMouseState.MouseHover && mIconCheckHover != null)
                    icon = mIconCheckHover;
                else if (mMouseState == skMouseState.MouseDown && mIconCheckDown != null)
                    icon = mIconCheckDown;
                else if (mIconCheckLeave != null)
                    icon = mIconCheckLeave;
                else if (mIconCheck != null)
                {
                    // The checked chain never falls back to mIcon, so a checked check box with
                    // only mIcon set shows the system glyph.
                    icon = mIconCheck;
                    imgState = mIconState;
                }
            }
            else
            {
                if (mMouseState == skMouseState.MouseHover && mIconHover != null)
                    icon = mIconHover;
                else if (mMouseState == skMouseState.MouseDown && mIconDown != null)
                    icon = mIconDown;
                else if (mIconLeave != null)
                    icon = mIconLeave;
                else if (mIcon != null)
                {
                    icon = mIcon;
                    imgState = mIconState;
                }
            }
            // The check glyph is a four-frame strip, matching the width division in GetIconSize.
            if (icon == null && mButtonStyle == skButtonStyle.Check)
            {
                icon = mChecked ? mSystemCheck : mSystemUncheck;
                imgState = skImageState.FourState;
            }
            // The radio glyph stays one frame, with a hover variant only while unchecked.
            if (icon == null && mButtonStyle == skButtonStyle.Radio)
            {
                icon = mChecked ? mRadioCheck : (mMouseState == skMouseState.MouseHover && mRadioUncheckHover != null ? mRadioUncheckHover : mRadioUncheck);
            }
            return icon;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override void OnPaint(System.Windows.Forms.PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;
            // Layout is recomputed on every paint, and the rectangles it stores serve the next
            // mouse release.
            Rectangle buttonRect = this.ClientRectangle;
            // Background by state (image, colour, shadow), then icon, text, badge and border.
            DrawBackground(g, buttonRect);
            Font font = mTextFont ?? this.Font;
            // Example: text "Send" with a count of 5 and the timer running draws as "Send[5]". At
            // 0, or with the timer stopped, only "Send" is drawn.
            string text = mText + (mTimerCountdownNumber > 0 && mTimer != null && mTimer.Enabled ? string.Format("[{0}]", mTimerCountdownNumber) : string.Empty);
            Size iconSize = GetIconSize();
            Size sizeText = string.IsNullOrEmpty(text) ? Size.Empty : skGuiHelper.MeasureString(g, text, font);
            Padding basePadding = GetPadding();
            Padding padding = new Padding(basePadding.Left + mBorderPadding.Left, basePadding.Top + mBorderPadding.Top, basePadding.Right + mBorderPadding.Right, basePadding.Bottom + mBorderPadding.Bottom);
            Rectangle textRect = skGuiHelper.CalcTextRect(buttonRect, iconSize, mIconAlign, padding, sizeText, mIconPlaceText, mUpToDownWhenCenter, mIconBeforeText);
            // Labels and buttons without an icon give the text the whole padded area.
            if (mButtonStyle == skButtonStyle.Label || iconSize.IsEmpty)
                textRect = new Rectangle(padding.Left, padding.Top, buttonRect.Width - padding.Horizontal, buttonRect.Height - padding.Vertical);
            if (mMouseState == skMouseState.MouseDown && this.Enabled)
                textRect.Y -= mTextMouseDownPlace;
            textRect.Offset(mTextOffset);
            // Room for the more icon is taken off the right of the text rectangle whichever side
            // the icon sits on.
            if (mShowIconMore)
                textRect.Width -= mMorePlaceText + mIconMoreSize.Width;
            // Stored for subclasses; mTextTip below is derived from the same rectangle.
            mTextRect = textRect;
            if (!iconSize.IsEmpty)
            {
                Point origin = skGuiHelper.CalcImageOrigin(buttonRect, iconSize, mIconAlign, padding, sizeText, mIconPlaceText, mUpToDownWhenCenter, mIconBeforeText);
                if (mMouseState == skMouseState.MouseHover && mAdriftIconWhenHover && this.Enabled)
                    origin.Offset(1, 1);
                mIconRect = new Rectangle(new Point(origin.X + mIconOffset.X, origin.Y + mIconOffset.Y), iconSize);
                skImageState iconState = skImageState.OneState;
                Image icon = GetStateIcon(ref iconState);
                // Label icons are drawn as enabled even though CheckEnable is false for plain
                // labels.
                if (icon != null)
                    skGuiHelper.DrawImage(g, mIconRect, skSplit.Empty, icon, CheckEnable() || mButtonStyle == skButtonStyle.Label, mMouseState, iconState, skImageLayout.Horizontal);
                if (mIconCorner != null)
                {
                    // The corner picture is aligned inside the icon rectangle, bottom-right by
                    // default, then shifted by its offset.
                    Size cornerSize = mIconCornerSize.IsEmpty ? mIconCorner.Size : mIconCornerSize;
                    Point corner = skGuiHelper.CalcImageOrigin(mIconRect, cornerSize, mIconCornerAlign, Padding.Empty, Size.Empty, 0);
                    skGuiHelper.DrawImage(g, mIconCorner, new Rectangle(corner.X + mIconCornerOffset.X, corner.Y + mIconCornerOffset.Y, cornerSize.Width, cornerSize.Height));
                }
            }
            if (!string.IsNullOrEmpty(text))
            {
                if (mShadow && CheckEnable())
                {
                    Rectangle rectShadow = new Rectangle(textRect.Left + mShadowOffset.X, textRect.Top - mShadowOffset.Y, textRect.Width, textRect.Height);
                    skGuiHelper.DrawString(g, text, mShadowColor, font, rectShadow, mTextAlign);
                }
                if (mMultiLine)
                    skGuiHelper.DrawString(g, text, GetTextColor(), font, textRect, mTextAlign, Padding.Empty, Color.Empty, false, 0);
                else
                    skGuiHelper.DrawString(g, text, GetTextColor(), font, textRect, mTextAlign);
                // Compares against the measured width including any countdown suffix, but stores
                // the plain text.
                mTextTip = textRect.Width < sizeText.Width ? mText : string.Empty;
                if (mIsLinkLabel && mMouseState == skMouseState.MouseHover)
                {
                    // Example: a rectangle from y 0 and 30 tall with 14-pixel text gives y =
                    // (30+14)/2 = 22, the bottom of the centred text, capped at the rectangle's
                    // last row.
                    int y = Math.Min(textRect.Bottom - 1, textRect.Top + (textRect.Height + sizeText.Height) / 2);
                    skGuiHelper.DrawLine(g, new Point(textRect.Left, y), new Point(textRect.Left + Math.Min(sizeText.Width, textRect.Width), y), GetTextColor());
                }
            }
            // The expanded picture is chosen first, and the collapsed mIconMore is used when none
            // is set.
            Image iconMore = mIconMoreIsExpand && mIconMoreExpand != null ? mIconMoreExpand : mIconMore;
            if (mShowIconMore && iconMore != null)
            {
                // Example: with no set size, a 36x12 more strip with a state of 3 is drawn 12x12.
                Size moreSize = mIconMoreSize.IsEmpty ? new Size(iconMore.Width / Math.Max(1, (int)mIconMoreState), iconMore.Height) : mIconMoreSize;
                int x = mIconMoreAlign == skImageAlignment.Left ? padding.Left : buttonRect.Width - padding.Right - moreSize.Width;
                // Following the text can only move the icon left of its edge position, never past
                // it.
                if (mIconMoreAfterText && !string.IsNullOrEmpty(text))
                    x = Math.Min(x, textRect.Left + Math.Min(sizeText.Width, textRect.Width) + mMorePlaceText);
                // The more icon is always vertically centred, whatever its alignment.
                mIconMoreRect = new Rectangle(x, (buttonRect.Height - moreSize.Height) / 2, moreSize.Width, moreSize.Height);
                skGuiHelper.DrawImage(g, mIconMoreRect, skSplit.Empty, iconMore, CheckEnable(), mMouseState, mIconMoreState, skImageLayout.Horizontal);
            }
            if (mShowIconClose && mIconClose != null && !mIconCloseSize.IsEmpty)
            {
                // The close icon sits against the right padding and is centred vertically.
                mCloseRect = new Rectangle(buttonRect.Width - padding.Right - mIconCloseSize.Width, (buttonRect.Height - mIconCloseSize.Height) / 2, mIconCloseSize.Width, mIconCloseSize.Height);
                skGuiHelper.DrawImage(g, mCloseRect, skSplit.Empty, mIconClose, CheckEnable(), mMouseState, mIconCloseState, skImageLayout.Horizontal);
            }
            if (mShowLineWhenCheck && mChecked && mLineHeight > 0)
            {
                // Example: a 100-pixel-wide button with a 40-pixel text rectangle and mLineWidth 0
                // gets a bar from x 30 to 70.
                int lineWidth = mLineWidth > 0 ? mLineWidth : textRect.Width;
                Rectangle rectLine = new Rectangle((buttonRect.Width - lineWidth) / 2, buttonRect.Height - mLineHeight, lineWidth, mLineHeight);
                skGuiHelper.FillRoundRect(g, rectLine, skBorderType.Round, mLineRadius, 0, mLineColor, mLineColor);
            }
            // Example: no string with 120 gives "99+", 7 gives "7" and 0 gives empty, which skips
            // the badge.
            string number = !string.IsNullOrEmpty(mBadgeNumberString) ? mBadgeNumberString : (mBadgeNumber > 99 ? "99+" : (mBadgeNumber > 0 ? mBadgeNumber.ToString() : string.Empty));
            if (number.Length > 0)
            {
                Size size = skGuiHelper.MeasureString(g, number, mBadgeFont ?? font);
                // Example: with the default room of 3, "7" measuring 8x14 gives a width of
                // max(14,14) = 14, a circle; "99+" measuring 20x14 gives a 26x14 pill.
                Size badge = new Size(Math.Max(size.Width + 2 * mBadgeBackgroundDiff, size.Height), size.Height);
                Color badgeColor = mChecked && mBadgeColorSelect != Color.Empty ? mBadgeColorSelect : mBadgeColor;
                Color badgeBackground = mChecked && mBadgeBackgroundColorSelect != Color.Empty ? mBadgeBackgroundColorSelect : mBadgeBackgroundColor;
                // The badge sits at the top right inside the border padding, then moves by
                // skBadgeNumberOffset.
                Rectangle rectBadge = new Rectangle(buttonRect.Width - badge.Width - mBorderPadding.Right + mBadgeNumberOffset.X, mBorderPadding.Top + mBadgeNumberOffset.Y, badge.Width, badge.Height);
                if (mBadgeImage != null)
                    skGuiHelper.DrawImage(g, rectBadge, mBadgeSplit, mBadgeImage);
                else
                    skGuiHelper.FillRoundRect(g, rectBadge, skBorderType.Round, new skBorderRadius(badge.Height / 2), 0, badgeBackground, badgeBackground);
                skGuiHelper.DrawString(g, number, badgeColor, mBadgeFont ?? font, rectBadge, ContentAlignment.MiddleCenter);
            }
            else if (mShowRedDot && mRedDot != null)
            {
                skGuiHelper.DrawImage(g, mRedDot, new Rectangle(buttonRect.Width - mRedDot.Width - mBorderPadding.Right, mBorderPadding.Top, mRedDot.Width, mRedDot.Height));
            }
            if (mShowNew && mImageNew != null)
            {
                // The new marker ignores the border padding and touches the control's top-right
                // corner.
                skGuiHelper.DrawImage(g, mImageNew, new Rectangle(buttonRect.Width - mImageNew.Width, 0, mImageNew.Width, mImageNew.Height));
            }
            // The border is drawn last, so it lies over the background, icons and badge.
            DrawBorder(g, GetBorderStrokeColor());
        }
    }
}
