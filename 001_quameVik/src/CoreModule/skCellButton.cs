/*
 * Implements a clickable cell that can act as a plain button, check box, radio button or link
 * label, with an optional icon, on-button tip text, badge, red dot, "new" marker, close icon and
 * "more" icon. Most property setters store a value, call AdjustSize so an auto-sized cell refits
 * its text, icon and side icons, and then set NeedsDisplay; background-image setters call
 * AdjustSizeByBackgroudImage instead. OnPaint recomputes the layout on every paint and stores
 * mTextRect, mIconRect, mIconCloseRect and mIconMoreRect. OnClick, OnMouseMove and OnMouseUp then
 * hit-test the mouse against those rectangles, so they always reflect the last paint. Mouse-up
 * toggles the checked state for the Check and Radio styles and raises CheckedChanged, while the
 * static DrawButton renders another button into a caller-given rectangle. An optional
 * System.Timers.Timer counts mTimerCountdownNumber down and marshals each repaint back to the UI
 * thread.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    /// <summary>
    /// 按钮。
    /// </summary>
    public class skCellButton : skCellBorder
    {
        /// <summary>
        /// Stored and returned through skGroupName only; nothing in this class reads it, and the
        /// Radio branch of OnMouseUp changes only this button's own check state.
        /// </summary>
        protected string mGroupName = string.Empty;
        protected skButtonStyle mButtonStyle;
        /// <summary>
        /// These five built-in images are loaded for every instance at construction. GetIconSize
        /// and OnPaint fall back to the system check images for the Check style and to the radio
        /// images for the Radio style whenever no custom icon is set, and skUseDefaultIcon copies
        /// the radio images into the custom icon slots.
        /// </summary>
        protected Image mSystemCheck = MyResource.GetImage("RESOURCE_SYSTEM_CHECK");
        protected Image mSystemUncheck = MyResource.GetImage("RESOURCE_SYSTEM_UNCHECK");
        protected Image mRadioCheck = MyResource.GetImage("RESOURCE_RADIO_CHECK");
        protected Image mRadioUncheck = MyResource.GetImage("RESOURCE_RADIO_UNCHECK");
        protected Image mRadioUncheckHover = MyResource.GetImage("RESOURCE_RADIO_UNCHECK_HOVER");
        protected bool mReadOnly;
        /// <summary>
        /// Passed to skGuiHelper.CalcTextRect and CalcImageOrigin. When it is false and the icon is
        /// not centered, OnPaint also takes the icon width and gap off the width available to the
        /// text before measuring.
        /// </summary>
        protected bool mUpToDownWhenCenter = true;
        protected bool mIconBeforeText = true;
        protected bool mShowLineWhenCheck;
        protected string mText = string.Empty;
        protected Color mTextColor = Color.Black;
        protected Color mTextColorHover = Color.Black;
        protected Color mTextColorDown = Color.Black;
        protected Color mTextColorDisable = Color.Gray;
        protected Color mTextColorCheck = Color.Black;
        protected Color mTextColorCheckHover = Color.Black;
        protected Color mTextColorCheckDown = Color.Black;
        protected Color mTextColorCheckDisable = Color.Gray;
        protected Font mTextFont = MyFont.DefaultFont;
        protected ContentAlignment mTextAlign = ContentAlignment.MiddleCenter;
        protected bool mIsLinkLabel;
        protected Color mLineColor;
        /// <summary>
        /// Default size of the bar under a checked Radio or Check button: 30 by 6 pixels with a
        /// radius of 3. OnPaint draws it only while mShowLineWhenCheck is set and the button is
        /// checked.
        /// </summary>
        protected int mLineWidth = 30;
        protected int mLineHeight = 6;
        protected skBorderRadius mLineRadius = new skBorderRadius(3);
        protected Image mBackgroundImageLeave;
        protected Image mBackgroundImageHover;
        protected Image mBackgroundImageDown;
        protected Image mBackgroundImageCheck;
        protected Image mBackgroundImageCheckLeave;
        protected Image mBackgroundImageCheckHover;
        protected Image mBackgroundImageCheckDown;
        /// <summary>
        /// The constructor overwrites this Color.Empty default. When it is Empty, DrawBackground
        /// skips the checked fill and uses mBackgroundColor.
        /// </summary>
        protected Color mBackgroundColorCheck = Color.Empty;
        protected skBorderRadius mIconBorderRadius = skBorderRadius.Empty;
        protected Color mIconBorderStrokeColor = Color.Gray;
        protected Color mIconBorderStrokeColorHover = Color.Empty;
        protected Color mIconBorderStrokeColorDown = Color.Empty;
        protected Color mIconBorderFillColor = Color.Empty;
        protected Color mIconBorderFillColorHover = Color.Empty;
        protected Color mIconBorderFillColorDown = Color.Empty;
        protected bool mShowIcon = true;
        /// <summary>
        /// Used as the number of horizontal frames in the icon strip. GetIconSize divides the icon
        /// width by its numeric value, and OnPaint passes it to DrawImage only when mIcon or
        /// mIconCheck is the image drawn.
        /// </summary>
        protected skImageState mIconState = skImageState.OneState;
        protected Size mIconSize = Size.Empty;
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
        protected skSplit mIconShadowSplit = new skSplit(10);
        protected Image mIconShadow = MyResource.GetImage("RESOURCE_ICON_SHADOW");
        protected Point mIconShadowOffset = Point.Empty;
        protected Size mIconShadowSize = Size.Empty;
        protected skImageAlignment mIconAlign = skImageAlignment.Center;
        protected Point mIconOffset = Point.Empty;
        /// <summary>
        /// Both rectangles are written by OnPaint on every paint. mIconRect is also read later by
        /// skTheSameWidthOfTextAndIcon and by the icon border mask, so between paints it holds the
        /// last drawn position.
        /// </summary>
        protected Rectangle mIconRect = Rectangle.Empty;
        protected Rectangle mTextRect = Rectangle.Empty;
        protected Image mIconCorner;
        protected Point mIconCornerOffset = Point.Empty;
        protected Size mIconCornerSize = Size.Empty;
        protected skImageAlignment mIconCornerAlign = skImageAlignment.BottomRight;
        /// <summary>
        /// Default gap between icon and text. The Check and Radio style setter raises it to 3, and
        /// the skIconPlaceText setter only lets it grow for the Check style.
        /// </summary>
        protected int mIconPlaceText = 2;
        /// <summary>
        /// Gap placed before the "more" icon, and also before the red dot, when AdjustSize widens
        /// the cell and when OnPaint narrows or shifts the text.
        /// </summary>
        protected int mMorePlaceText = 5;
        protected bool mChecked;
        /// <summary>
        /// Read only by the Check style in OnMouseUp. When it is false, clicking a checked box
        /// leaves it checked.
        /// </summary>
        protected bool mCanCheckedCancel = true;
        protected bool mShowIconClose;
        protected Image mIconClose;
        protected skImageState mIconCloseState = skImageState.OneState;
        protected int mIconClosePlaceText = 3;
        protected Size mIconCloseSize = Size.Empty;
        /// <summary>
        /// Set by OnMouseMove to decide whether the close icon needs a repaint. OnPaint works out
        /// the icon's draw state again from mMousePosition rather than reading this field.
        /// </summary>
        protected skMouseState mIconCloseMouseState;
        protected Rectangle mIconCloseRect = Rectangle.Empty;
        protected bool mShowIconMore;
        /// <summary>
        /// Nothing in this class changes it after initialization. While it stays true, OnPaint
        /// draws mIconMoreExpand whenever that image is set, and mIconMore otherwise.
        /// </summary>
        protected bool mIconMoreIsExpand = true;
        /// <summary>
        /// Default size of the "more" icon is 8 by 14 pixels. With the default gap of 5, showing it
        /// adds 13 pixels to an auto-sized width.
        /// </summary>
        protected Size mIconMoreSize = new Size(8, 14);
        protected Image mIconMore;
        protected Image mIconMoreExpand;
        protected skImageState mIconMoreState = skImageState.OneState;
        protected skMouseState mIconMoreMouseState;
        protected Rectangle mIconMoreRect = Rectangle.Empty;
        protected skImageAlignment mIconMoreAlign = skImageAlignment.Right;
        protected skLineStyle mIconMoreLineStyle;
        protected float[] mIconMoreDashLine;
        protected Color mIconMoreLineColor = Color.Empty;
        protected Color mIconMoreLineColorHover = Color.Empty;
        protected int mIconMoreLineWidth = 1;
        protected Image mIconToolTip;
        protected Size mIconToolTipSize = Size.Empty;
        protected int mIconToolTipPlaceText = 3;
        protected bool mAdriftIconWhenHover;
        /// <summary>
        /// Holds the full text whenever the last paint could not show all of it, and is empty
        /// otherwise. GetTextAndToolTip puts it first in its result.
        /// </summary>
        protected string mTextTip = string.Empty;
        /// <summary>
        /// Holds the full on-button tip when OnPaint had to shorten it with an ellipsis, and is
        /// empty when the tip fit.
        /// </summary>
        protected string mToolTipOnButton = string.Empty;
        protected string mToolTipCheck = string.Empty;
        protected Color mToolTipColor = Color.Gray;
        protected Color mToolTipBackgroundColor = Color.Empty;
        protected Font mToolTipFont = MyFont.DefaultFontCellProgress;
        protected ContentAlignment mToolTipAlign = ContentAlignment.MiddleCenter;
        protected bool mShowToolTipOnButton;
        protected bool mShowToolTip;
        protected int mTextPlaceTip = 3;
        /// <summary>
        /// Number of pixels the text moves up while the mouse is down on an enabled button. The
        /// Label style sets it to 0, so link text stays still.
        /// </summary>
        protected int mTextMouseDownPlace;
        /// <summary>
        /// Color of the text shadow. OnPaint adds the offset's X and subtracts its Y, so the
        /// default (1, 1) draws the shadow one pixel right and one pixel up.
        /// </summary>
        protected Color mShadowColor = Color.FromArgb(22, 74, 160);
        protected Point mShadowOffset = new Point(1, 1);
        protected bool mShadow;
        protected bool mEndEllipsis;
        protected Color mBadgeColor = Color.Black;
        protected Color mBadgeColorSelect = Color.Empty;
        protected Color mBadgeBackgroundColor = Color.Empty;
        protected Color mBadgeBackgroundColorSelect = Color.Empty;
        /// <summary>
        /// Badge defaults: a 10-point font, a badge image stretched with a 6-pixel left and right
        /// split, and, when no image is set, a fill with radius 5 that is 3 pixels larger on every
        /// side.
        /// </summary>
        protected Font mBadgeFont = MyFont.CreateFont(10f, false, false);
        protected int mBadgeNumber;
        protected string mBadgeNumberString = string.Empty;
        protected Point mBadgeNumberOffset = Point.Empty;
        protected Image mBadgeImage = MyResource.GetImage("RESOURCE_BADGE");
        protected skSplit mBadgeSplit = new skSplit(6, 0, 6, 0);
        protected skBorderRadius mBadgeBackgroundRaduis = new skBorderRadius(5);
        protected int mBadgeBackgroundDiff = 3;
        protected bool mShowRedDot;
        protected Image mRedDot = MyResource.GetImage("RESOURCE_RED_DOT");
        protected bool mShowNew;
        /// <summary>
        /// skReadOnly replaces this image with one of two files each time it is set. OnPaint draws
        /// it near the icon's bottom-right corner when skShowNew is true.
        /// </summary>
        protected Image mImageNew = MyResource.GetImage(@"Image\new2.png");
        /// <summary>
        /// Countdown state. mTimerInterval stays at 1000 ms because nothing here changes it, and
        /// mTimer is created lazily by TimerStart.
        /// </summary>
        protected int mTimerCountdownNumber;
        protected int mTimerInterval = 1000;
        protected System.Timers.Timer mTimer;
        /// <summary>
        /// The backing fields for skTextTemp and skButtonType are only stored and returned.
        /// skTextRect and skIconRect are public and are written by the static DrawButton.
        /// </summary>
        private string sktexttemp;
        private skButtonType skbuttontype;
        protected bool mUseDefaultIcon;
        private bool sktheSameWidthtext;
        public Rectangle skTextRect;
        public Rectangle skIconRect;

        /// <summary>
        /// The constructor copies whatever value mBackgroundColor holds at construction, so by
        /// default a checked cell is filled with the same color as an unchecked one.
        /// </summary>
        public skCellButton()
        {
            // The copy is made once. A background color set later leaves the checked color at the
            // old value unless skBackgroundColorCheck is set as well.
            mBackgroundColorCheck = mBackgroundColor;
        }

        /// <summary>
        /// 当Check值改变后触发此事件。
        /// </summary>
        public event EventHandler CheckedChanged;
        /// <summary>
        /// 当点击右侧扩展按钮时触发此事件。
        /// </summary>
        public event EventHandler MoreClick;
        /// <summary>
        /// 当点击右侧关闭按钮时触发此事件。
        /// </summary>
        public event EventHandler CloseClick;

        /// <summary>
        /// 用于倒计时的秒数。
        /// </summary>
        public int skTimerCountdownNumber
        {
            get
            {
                return mTimerCountdownNumber;
            }
            // Setting the count does not start the timer; TimerStart does. While the count is
            // above zero, OnPaint appends it in brackets to the text, so "Send" with 5 is shown as
            // "Send[5]".
            set
            {
                this.mTimerCountdownNumber = value;
            }
        }

        /// <summary>
        /// Only stored and returned; nothing in this class reads it.
        /// </summary>
        public string skTextTemp
        {
            get
            {
                return this.sktexttemp;
            }
            set
            {
                this.sktexttemp = value;
            }
        }

        /// <summary>
        /// Only stored and returned. It does not affect skButtonStyle, which drives all behavior
        /// here.
        /// </summary>
        public skButtonType skButtonType
        {
            get
            {
                return this.skbuttontype;
            }
            set
            {
                this.skbuttontype = value;
            }
        }

        /// <summary>
        /// 使用默认图标(单选按钮)
        /// </summary>
        public bool skUseDefaultIcon
        {
            get
            {
                return this.mUseDefaultIcon;
            }
            set
            {
                this.mUseDefaultIcon = value;
                // Setting true overwrites mIconCheck, mIcon and mIconHover with the built-in radio
                // images and forces OneState, so each image is treated as a single frame. Setting
                // false only clears the flag and leaves those images in place.
                if (value == true)
                {
                    this.mIconCheck = this.mRadioCheck;
                    this.mIcon = this.mRadioUncheck;
                    this.mIconHover = this.mRadioUncheckHover;
                    this.mIconState = skImageState.OneState;
                }
            }
        }

        /// <summary>
        /// When true, OnPaint and DrawButton narrow the text rectangle to the icon rectangle's left
        /// edge and width just before the text is drawn.
        /// </summary>
        public bool skTheSameWidthOfTextAndIcon
        {
            get
            {
                return this.sktheSameWidthtext;
            }
            set
            {
                this.sktheSameWidthtext = value;
            }
        }

        /// <summary>
        /// 对应于button分为多个组。
        /// </summary>
        public string skGroupName
        {
            get
            {
                return mGroupName;
            }
            set
            {
                mGroupName = value;
            }
        }
        /// <summary>
        /// 选择状态。是否已经选择的，如单选按钮、多选按钮等。
        /// </summary>
        public virtual bool skChecked
        {
            get
            {
                return mChecked;
            }
            set
            {
                // Does nothing when the value is unchanged or CheckEnable fails, for example on a
                // disabled or read-only button, or on a Label that is not a link label.
                if (value != mChecked && CheckEnable())
                {
                    mChecked = value;
                    NeedsDisplay = true;
                    // Passing true means that, if no CheckedChanged handler is attached,
                    // CheckStatus calls OnClick instead, so a change made in code is still
                    // reported once.
                    CheckStatus(true);
                }
            }
        }
        /// <summary>
        /// 选择的过程中，是否能够点击选择。一般点击一次，便产生选择效果，再点击以后便是非选择效果。
        /// 但是有些时候工程师不希望这样的效果，而希望，当再次点击时依然是选择效果。
        /// 这时候， CanCheckedCancel 设置为 false， 则可实现此效果。
        /// </summary>
        public virtual bool skCanCheckedCancel
        {
            get
            {
                return mCanCheckedCancel;
            }
            set
            {
                mCanCheckedCancel = value;
            }
        }
        /// <summary>
        /// 按钮style。
        /// </summary>
        public skButtonStyle skButtonStyle
        {
            get
            {
                return mButtonStyle;
            }
            set
            {
                mButtonStyle = value;
                // Choosing Check or Radio resets icon alignment, text alignment, icon order, gap
                // and frame count. Set the style first, because it overwrites any of these set
                // earlier.
                if (mButtonStyle == quameVik.CoreModule.skButtonStyle.Check || mButtonStyle == quameVik.CoreModule.skButtonStyle.Radio)
                {
                    mIconAlign = skImageAlignment.Left;
                    mTextAlign = ContentAlignment.MiddleLeft;
                    mIconBeforeText = true;    //横向With Icon表示是否图片在文字之前
                    mIconPlaceText = 3;        //图片离开文字的距离
                    mIconState = skImageState.FourState;  //默认图片有四个状态
                }
                if (mButtonStyle == quameVik.CoreModule.skButtonStyle.Label)
                {
                    mTextMouseDownPlace = 0;    //link label鼠标按下时，文字不动。
                    // The next two lines copy the current text color into the hover and down
                    // colors. Because skTextColor updates the colors that still match, they then
                    // keep following later text color changes.
                    mUseHandCursor = false;  //link label鼠标光标形状不改变。
                    mTextColorDown = mTextColor; //link label鼠标按下的字颜色等于普通字颜色。
                    mTextColorHover = mTextColor; //link label鼠标按下的字颜色等于普通字颜色。
                }
                else
                {
                    // Every style except Label turns the hand cursor back on, so switching away
                    // from Label restores it.
                    mUseHandCursor = true;
                }
                // Resizes before marking for redraw, so the next paint uses the new frame.
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// Cell文字。
        /// </summary>
        public string skText
        {
            get
            {
                return mText;
            }
            set
            {
                if (value == null)
                {
                    // A null value is stored as an empty string, so mText is never null.
                    // AdjustSize returns early on empty text, so clearing the text does not shrink
                    // an auto-sized cell.
                    value = string.Empty;
                }
                mText = value;
                AdjustSize(); //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 字体颜色。
        /// </summary>
        public Color skTextColor
        {
            get
            {
                return mTextColor;
            }
            set
            {
                // Example: with the text and hover colors both Black, setting Red makes hover Red
                // too; if hover had been set to Blue, it stays Blue.
                if (mTextColorHover == mTextColor)
                {   //如果mTextColorHover在 mTextColor值改变之前相等，则改变时，他们依然相等。
                    mTextColorHover = value;
                }
                if (mTextColorDown == mTextColor)
                {   //如果mTextColorHover在 mTextColor值改变之前相等，则改变时，他们依然相等。
                    mTextColorDown = value;
                }
                if (mTextColorDisable == mTextColor)
                {//如果mTextColorDisable在 mTextColor值改变之前相等，则改变时，他们依然相等。
                    mTextColorDisable = value;
                }
                // The three comparisons above must run before this assignment, because they test
                // the linked colors against the old value.
                mTextColor = value;
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 字体颜色。
        /// </summary>
        public Color skTextColorCheck
        {
            get
            {
                return mTextColorCheck;
            }
            set
            {
                // Same linking rule as skTextColor, applied to the checked palette. A checked
                // color that was never customized follows skTextColorCheck.
                if (mTextColorCheckHover == mTextColorCheck)
                {   //如果mTextColorHover在 mTextColor值改变之前相等，则改变时，他们依然相等。
                    mTextColorCheckHover = value;
                }
                if (mTextColorCheckDown == mTextColorCheck)
                {   //如果mTextColorHover在 mTextColor值改变之前相等，则改变时，他们依然相等。
                    mTextColorCheckDown = value;
                }
                if (mTextColorCheckDisable == mTextColorCheck)
                {//如果mTextColorDisable在 mTextColor值改变之前相等，则改变时，他们依然相等。
                    mTextColorCheckDisable = value;
                }
                // Assigned last so that the comparisons above see the previous checked color.
                mTextColorCheck = value;
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 鼠标滑过时，字体颜色。
        /// </summary>
        public Color skTextColorHover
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
        /// <summary>
        /// 鼠标按下时，字体颜色。
        /// </summary>
        public Color skTextColorDown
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
        /// <summary>
        /// 非激活时，字体颜色。
        /// </summary>
        public Color skTextColorDisable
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
        /// <summary>
        /// 鼠标滑过时，字体颜色。
        /// </summary>
        public Color skTextColorCheckHover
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
        /// <summary>
        /// 鼠标按下时，字体颜色。
        /// </summary>
        public Color skTextColorCheckDown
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
        /// <summary>
        /// 非激活时，字体颜色。
        /// </summary>
        public Color skTextColorCheckDisable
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

        /// <summary>
        /// 线条颜色。
        /// </summary>
        public Color skLineColor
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
        /// <summary>
        /// 线条宽度。
        /// </summary>
        public int skLineWidth
        {
            get
            {
                return mLineWidth;
            }
            set
            {
                mLineWidth = value;
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 线条高度。
        /// </summary>
        public int skLineHeight
        {
            get
            {
                return mLineHeight;
            }
            set
            {
                mLineHeight = value;
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 线条圆边半径。
        /// </summary>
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
        /// <summary>
        /// 字体水平垂直对齐方式。
        /// </summary>
        public ContentAlignment skTextAlign
        {
            get
            {
                return mTextAlign;
            }
            set
            {
                // For Check and Radio, only MiddleCenter and MiddleLeft are accepted, and each
                // also moves the icon to match. Any other value returns early and leaves both
                // alignments unchanged.
                if (mButtonStyle == skButtonStyle.Check || mButtonStyle == skButtonStyle.Radio)
                {   //如果是单选、多选按钮，则不允许改变图标和文字的对齐方式。
                    if (value == ContentAlignment.MiddleCenter)
                    {   //如果现在改为的对齐方式是水平垂直都居中的，则图标的对齐方式改为水平垂直都居中的。
                        mIconAlign = skImageAlignment.Center;
                    }
                    else if (value == ContentAlignment.MiddleLeft)
                    {   //如果现在改为的对齐方式是水平局左、垂直居中对齐的的，则图标的对齐方式改为水平局左、垂直居中对齐的的。
                        mIconAlign = skImageAlignment.Left;
                    }
                    else
                    {   //如果现在改为的对齐方式是其它对齐方式，则不允许改变。
                        return;
                    }
                }
                // Reached for every other style, and for the two accepted Check and Radio values.
                mTextAlign = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 字体。
        /// </summary>
        public Font skTextFont
        {
            get
            {
                return mTextFont;
            }
            set
            {
                // Stores the font returned by MyFont.CreateFont for the given font and the current
                // link-label flag, so the getter returns that result and not necessarily the
                // instance assigned.
                mTextFont = MyFont.CreateFont(value, this.mIsLinkLabel);    //如果是IsLinkLabel类型，则加下划线。
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 是文字超链接类型。
        /// </summary>
        public bool skIsLinkLabel
        {
            get
            {
                return mIsLinkLabel;
            }
            set
            {
                // Returns early on an unchanged value, so the font is not rebuilt.
                if (mIsLinkLabel == value)
                {
                    return;
                }
                // The flag also makes CheckEnable accept a Label-style button, so a Label reacts
                // to clicks and avoids the disabled text color only while this is true. This
                // setter does not call AdjustSize.
                mIsLinkLabel = value;
                mTextFont = MyFont.CreateFont(mTextFont, value);    //在字的底部加下划线。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 鼠标点击，文字的偏移量。
        /// </summary>
        public int skTextMouseDownPlace
        {
            get
            {
                return mTextMouseDownPlace;
            }
            set
            {
                mTextMouseDownPlace = value;
                NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 文字和提示之间的距离。
        /// </summary>
        public int skTextPlaceTip
        {
            get
            {
                return mTextPlaceTip;
            }
            set
            {
                mTextPlaceTip = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 字体结尾添加三个点来表示省略。
        /// </summary>
        public bool skEndEllipsis
        {
            get
            {
                return mEndEllipsis;
            }
            set
            {
                mEndEllipsis = value;
                NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 文字是否需要外延。
        /// </summary>
        public bool skShadow
        {
            get
            {
                return mShadow;
            }
            set
            {
                mShadow = value;
                NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 文字外延的颜色。
        /// </summary>
        public Color skShadowColor
        {
            get
            {
                return mShadowColor;
            }
            set
            {
                mShadowColor = value;
                NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 文字外延的偏移。
        /// </summary>
        public Point skShadowOffset
        {
            get
            {
                return mShadowOffset;
            }
            set
            {
                mShadowOffset = value;
                NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 背景图片的状态。
        /// </summary>
        public override skImageState skBackgroundImageState
        {
            get
            {
                return mBackgroundImageState;
            }
            set
            {
                mBackgroundImageState = value;
                // Calls AdjustSizeByBackgroudImage rather than AdjustSize, because the frame count
                // sets the width derived from mBackgroundImage.
                AdjustSizeByBackgroudImage();
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 鼠标离开 控件时图片显示区。
        /// </summary>
        public Image skBackgroundImageLeave
        {
            get
            {
                return this.mBackgroundImageLeave;
            }
            set
            {
                this.mBackgroundImageLeave = value;
                // AdjustSizeByBackgroudImage takes the first non-null image in a fixed order, so
                // setting a lower-priority image may not change the size.
                this.AdjustSizeByBackgroudImage();
                this.NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 鼠标经过 控件时图片显示区。
        /// </summary>
        public Image skBackgroundImageHover
        {
            get
            {
                return this.mBackgroundImageHover;
            }
            set
            {
                this.mBackgroundImageHover = value;
                this.AdjustSizeByBackgroudImage();
                this.NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 鼠标按下 控件时图片显示区。
        /// </summary>
        public Image skBackgroundImageDown
        {
            get
            {
                return this.mBackgroundImageDown;
            }
            set
            {
                this.mBackgroundImageDown = value;
                this.AdjustSizeByBackgroudImage();
                this.NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 控件选择时图片显示区。
        /// </summary>
        public Image skBackgroundImageCheck
        {
            get
            {
                return this.mBackgroundImageCheck;
            }
            set
            {
                this.mBackgroundImageCheck = value;
                // The check-state images size the cell only for the Radio and Check styles, and
                // only when no normal background image is set.
                this.AdjustSizeByBackgroudImage();
                this.NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 选择状态下鼠标离开 控件时图片显示区。
        /// </summary>
        public Image skBackgroundImageCheckLeave
        {
            get
            {
                return this.mBackgroundImageCheckLeave;
            }
            set
            {
                this.mBackgroundImageCheckLeave = value;
                this.AdjustSizeByBackgroudImage();
                this.NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 鼠标经过 控件时图片显示区。
        /// </summary>
        public Image skBackgroundImageCheckHover
        {
            get
            {
                return this.mBackgroundImageCheckHover;
            }
            set
            {
                this.mBackgroundImageCheckHover = value;
                this.AdjustSizeByBackgroudImage();
                this.NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 鼠标按下 控件时图片显示区。
        /// </summary>
        public Image skBackgroundImageCheckDown
        {
            get
            {
                return this.mBackgroundImageCheckDown;
            }
            set
            {
                this.mBackgroundImageCheckDown = value;
                this.AdjustSizeByBackgroudImage();
                this.NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 背景颜色选择。
        /// </summary>
        public Color skBackgroundColorCheck
        {
            get
            {
                return mBackgroundColorCheck;
            }
            set
            {
                mBackgroundColorCheck = value;
                // Used by DrawBackground only when no background image is chosen and the button is
                // checked. Color.Empty makes the checked fill fall back to mBackgroundColor.
                NeedsDisplay = true;
            }
        }


        /// <summary>
        /// 图标边线的颜色。
        /// </summary>
        public Color skIconBorderStrokeColor
        {
            get
            {
                return mIconBorderStrokeColor;
            }
            set
            {
                mIconBorderStrokeColor = value;
                // The icon-border setters call Invalidate directly instead of setting
                // NeedsDisplay. OnPaint uses these colors only while skIconBorderRadius is
                // non-empty.
                Invalidate();
            }
        }
        /// <summary>
        /// 图标边线的颜色。
        /// </summary>
        public Color skIconBorderStrokeColorHover
        {
            get
            {
                return mIconBorderStrokeColorHover;
            }
            set
            {
                mIconBorderStrokeColorHover = value;
                // Color.Empty, the default, keeps the normal stroke color while the mouse hovers.
                Invalidate();
            }
        }
        /// <summary>
        /// 图标边线的颜色。
        /// </summary>
        public Color skIconBorderStrokeColorDown
        {
            get
            {
                return mIconBorderStrokeColorDown;
            }
            set
            {
                mIconBorderStrokeColorDown = value;
                // Color.Empty, the default, keeps the normal stroke color while the mouse is down.
                Invalidate();
            }
        }
        /// <summary>
        /// 图标遮罩的颜色。
        /// </summary>
        public Color skIconBorderFillColor
        {
            get
            {
                return mIconBorderFillColor;
            }
            set
            {
                mIconBorderFillColor = value;
                Invalidate();
            }
        }
        /// <summary>
        /// 图标遮罩的颜色。
        /// </summary>
        public Color skIconBorderFillColorHover
        {
            get
            {
                return mIconBorderFillColorHover;
            }
            set
            {
                mIconBorderFillColorHover = value;
                // Color.Empty keeps the normal fill color while hovering. The hover stroke and
                // fill fall back separately.
                Invalidate();
            }
        }
        /// <summary>
        /// 图标遮罩的颜色。
        /// </summary>
        public Color skIconBorderFillColorDown
        {
            get
            {
                return mIconBorderFillColorDown;
            }
            set
            {
                mIconBorderFillColorDown = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 图标边线的圆角半径。
        /// </summary>
        public skBorderRadius skIconBorderRadius
        {
            get
            {
                return mIconBorderRadius;
            }
            set
            {
                // An empty radius, the default, skips the whole icon border block in OnPaint, so
                // the six border colors have no effect until a radius is set.
                mIconBorderRadius = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 是否显示图标。
        /// </summary>
        public bool skShowIcon
        {
            get
            {
                return mShowIcon;
            }
            set
            {
                // When false, GetIconSize returns Size.Empty, so AdjustSize and OnPaint lay out
                // the text alone, and the red dot is anchored to the text.
                mShowIcon = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 正常情况下的图片。
        /// </summary>
        public Image skIcon
        {
            get
            {
                return mIcon;
            }
            set
            {
                // mIcon may be a horizontal strip of frames. GetIconSize divides its width by
                // mIconState, and OnPaint selects a frame from it through DrawImage.
                mIcon = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 显示图标的大小。
        /// </summary>
        public Size skIconSize
        {
            get
            {
                return mIconSize;
            }
            set
            {
                // A non-empty size takes priority over every image size in GetIconSize, but it is
                // clipped to the cell's current Width and Height.
                mIconSize = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 鼠标离开时的图片。
        /// </summary>
        public Image skIconLeave
        {
            get
            {
                return mIconLeave;
            }
            set
            {
                mIconLeave = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 鼠标滑过时的图片。
        /// </summary>
        public Image skIconHover
        {
            get
            {
                return mIconHover;
            }
            set
            {
                mIconHover = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 鼠标按下的图片。
        /// </summary>
        public Image skIconDown
        {
            get
            {
                return mIconDown;
            }
            set
            {
                mIconDown = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }

        /// <summary>
        /// 选择状态下的图片。
        /// </summary>
        public Image skIconCheck
        {
            get
            {
                return mIconCheck;
            }
            set
            {
                mIconCheck = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 鼠标离开、选择状态下的图片。
        /// </summary>
        public Image skIconCheckLeave
        {
            get
            {
                return mIconCheckLeave;
            }
            set
            {
                mIconCheckLeave = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 鼠标滑过 选择状态下的图片。
        /// </summary>
        public Image skIconCheckHover
        {
            get
            {
                return mIconCheckHover;
            }
            set
            {
                mIconCheckHover = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 鼠标按下 选择状态下的图片。
        /// </summary>
        public Image skIconCheckDown
        {
            get
            {
                return mIconCheckDown;
            }
            set
            {
                mIconCheckDown = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 只读图片。
        /// </summary>
        public Image skIconReadOnly
        {
            get
            {
                return mIconReadOnly;
            }
            set
            {
                mIconReadOnly = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 只读时的图片外延。
        /// </summary>
        public Image skIconReadOnlyShadow
        {
            get
            {
                return mIconReadOnlyShadow;
            }
            set
            {
                mIconReadOnlyShadow = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 图片外延的图片。
        /// </summary>
        public Image skIconShadow
        {
            get
            {
                return mIconShadow;
            }
            set
            {
                mIconShadow = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 图片外延的图片裁切。
        /// </summary>
        public string skIconShadowSplit
        {
            get
            {
                return mIconShadowSplit.GetString;
            }
            set
            {
                // The string is parsed into a new skSplit, and the getter returns the split's
                // string form rather than the text assigned.
                mIconShadowSplit = new skSplit(value);
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 图片外延的偏移。
        /// </summary>
        public Point skIconShadowOffset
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
        /// <summary>
        /// 图片外延的大小。
        /// </summary>
        public Size skIconShadowSize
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
        /// <summary>
        /// 是否显示图片外延。
        /// </summary>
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
        /// <summary>
        /// 图标的状态，比如 Icon 为四行的图片。
        /// </summary>
        public skImageState skIconState
        {
            get
            {
                return mIconState;
            }
            set
            {
                mIconState = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 图标相对文字的位置。
        /// </summary>
        public skImageAlignment skIconAlign
        {
            get
            {
                return mIconAlign;
            }
            set
            {
                // Mirrors skTextAlign: for Check and Radio, only Center and Left are accepted, and
                // each resets the text alignment. Any other value returns without changing
                // anything.
                if (mButtonStyle == skButtonStyle.Check || mButtonStyle == skButtonStyle.Radio)
                {   //如果是单选、多选按钮，则不允许改变图标和文字的对齐方式。
                    if (value == skImageAlignment.Center)
                    {   //如果现在改为的对齐方式是水平垂直都居中的，则图标的对齐方式改为水平垂直都居中的。
                        mTextAlign = ContentAlignment.MiddleCenter;
                    }
                    else if (value == skImageAlignment.Left)
                    {   //如果现在改为的对齐方式是水平局左、垂直居中对齐的的，则图标的对齐方式改为水平局左、垂直居中对齐的的。
                        mTextAlign = ContentAlignment.MiddleLeft;
                    }
                    else
                    {   //如果现在改为的对齐方式是其它对齐方式，则不允许改变。
                        return;
                    }
                }
                mIconAlign = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 图标的偏移。
        /// </summary>
        public Point skIconOffset
        {
            get
            {
                return mIconOffset;
            }
            set
            {
                mIconOffset = value;
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 图标离文字的距离(比如图标是一幅图片，居中对齐，文字也居中对齐，此时图片、文字都需要重新绘制的矩形区，因为图片、文字需要紧紧的挨着一起，则IconPlaceText为0。)
        /// </summary>
        public int skIconPlaceText
        {
            get
            {
                return mIconPlaceText;
            }
            set
            {
                // For the Check style, a value equal to or below the current gap is ignored, so
                // the gap can only grow. From that style's default of 3, setting 2 does nothing
                // while 5 is accepted.
                if (mButtonStyle == skButtonStyle.Check && value <= mIconPlaceText)
                {
                    return;
                }
                mIconPlaceText = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 图标离右侧"More"的距离。
        /// </summary>
        public int skMorePlaceText
        {
            get
            {
                return mMorePlaceText;
            }
            set
            {
                mMorePlaceText = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }

        /// <summary>
        /// 图标角的图片。
        /// </summary>
        public Image skIconCorner
        {
            get
            {
                return mIconCorner;
            }
            set
            {
                mIconCorner = value;
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 图标角图标的偏移。
        /// </summary>
        public Point skIconCornerOffset
        {
            get
            {
                return mIconCornerOffset;
            }
            set
            {
                mIconCornerOffset = value;
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 图标角图片的大小。
        /// </summary>
        public Size skIconCornerSize
        {
            get
            {
                return mIconCornerSize;
            }
            set
            {
                mIconCornerSize = value;
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 图标角图片相对图标的位置。
        /// </summary>
        public skImageAlignment skIconCornerAlign
        {
            get
            {
                return mIconCornerAlign;
            }
            set
            {
                mIconCornerAlign = value;
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 是否显示右侧的扩展图标。
        /// </summary>
        public bool skShowIconMore
        {
            get
            {
                return mShowIconMore;
            }
            set
            {
                // Showing the icon adds mMorePlaceText plus mIconMoreSize.Width to an auto-sized
                // width and turns on the MoreClick hit test in OnClick and OnMouseUp.
                mShowIconMore = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 右侧扩展图标，标明“More”类型功能。
        /// </summary>
        public Image skIconMore
        {
            get
            {
                return mIconMore;
            }
            set
            {
                mIconMore = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 右侧扩展图标展开时的图片。
        /// </summary>
        public Image skIconMoreExpand
        {
            get
            {
                return mIconMoreExpand;
            }
            set
            {
                mIconMoreExpand = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 右侧扩展图标大小。
        /// </summary>
        public Size skIconMoreSize
        {
            get
            {
                return mIconMoreSize;
            }
            set
            {
                mIconMoreSize = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 右侧扩展图标显示的图片状态。
        /// </summary>
        public skImageState skIconMoreState
        {
            get
            {
                return mIconMoreState;
            }
            set
            {
                mIconMoreState = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 右侧扩展图标显示的位置。
        /// </summary>
        public skImageAlignment skIconMoreAlign
        {
            get
            {
                return mIconMoreAlign;
            }
            set
            {
                mIconMoreAlign = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 右侧扩展图标放置时需要显示左侧线条的位置。
        /// </summary>
        public skLineStyle skIconMoreLineStyle
        {
            get
            {
                return mIconMoreLineStyle;
            }
            set
            {
                // Normal draws no lines. Any other value is tested bit by bit against Line1, Line2
                // and More in OnPaint.
                mIconMoreLineStyle = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 虚线比如 float[] mDashLine = { 2, 1.5f };
        /// </summary>
        public float[] skIconMoreDashLine
        {
            get
            {
                return mIconMoreDashLine;
            }
            set
            {
                // The dash pattern is used only when the line style lacks the More flag, because
                // the chevron drawn for More is always solid.
                mIconMoreDashLine = value;
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 右侧扩展图标放置时线条的宽度。
        /// </summary>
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
        /// <summary>
        /// 右侧扩展图标放置时线条颜色。
        /// </summary>
        public Color skIconMoreLineColor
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
        /// <summary>
        /// 右侧扩展图标放置时鼠标滑过的线条颜色。
        /// </summary>
        public Color skIconMoreLineColorHover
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

        /// <summary>
        /// 是否显示右侧关闭图标。
        /// </summary>
        public bool skShowIconClose
        {
            get
            {
                return mShowIconClose;
            }
            set
            {
                // OnPaint places and draws the close icon only when skIconCloseSize has a positive
                // width. AdjustSize reserves space for a non-empty close size whether or not this
                // flag is set.
                mShowIconClose = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 右侧关闭图标。
        /// </summary>
        public Image skIconClose
        {
            get
            {
                return mIconClose;
            }
            set
            {
                mIconClose = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 右侧关闭图标大小。
        /// </summary>
        public Size skIconCloseSize
        {
            get
            {
                return mIconCloseSize;
            }
            set
            {
                mIconCloseSize = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 右侧关闭图标显示的图片状态。
        /// </summary>
        public skImageState skIconCloseState
        {
            get
            {
                return mIconCloseState;
            }
            set
            {
                mIconCloseState = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
       

        /// <summary>
        /// 字体左侧的提示图标。
        /// </summary>
        public Image skIconToolTip
        {
            get
            {
                return mIconToolTip;
            }
            set
            {
                // Drawn only when the on-button tip is shown and skIconToolTipSize is non-empty.
                // The tip text after it is shifted by mIconToolTipPlaceText plus the image's own
                // width, not the configured size.
                mIconToolTip = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 字体左侧的提示图标大小。
        /// </summary>
        public Size skIconToolTipSize
        {
            get
            {
                return mIconToolTipSize;
            }
            set
            {
                mIconToolTipSize = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 图标离提示字体左侧的距离(纵向显示时为上侧的距离)
        /// </summary>
        public int skIconToolTipPlaceText
        {
            get
            {
                return mIconToolTipPlaceText;
            }
            set
            {
                mIconToolTipPlaceText = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }

        /// <summary>
        /// 不选择时的提示。
        /// </summary>
        public override string skToolTip
        {
            get
            {
                return mToolTip;
            }
            set
            {
                // A null value is stored as empty. GetToolTip returns this text unless the button
                // is checked and skToolTipCheck is non-empty.
                if (value == null)
                {
                    value = string.Empty;
                }
                mToolTip = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 选中后的提示。
        /// </summary>
        public string skToolTipCheck
        {
            get
            {
                return mToolTipCheck;
            }
            set
            {
                // A null value is stored as empty, and an empty check tip makes GetToolTip fall
                // back to skToolTip even while checked.
                if (value == null)
                {
                    value = string.Empty;
                }
                mToolTipCheck = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 提示字体颜色。
        /// </summary>
        public Color skToolTipColor
        {
            get
            {
                return mToolTipColor;
            }
            set
            {
                mToolTipColor = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 提示区背景颜色。
        /// </summary>
        public Color skToolTipBackgroundColor
        {
            get
            {
                return mToolTipBackgroundColor;
            }
            set
            {
                mToolTipBackgroundColor = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 提示字体。
        /// </summary>
        public Font skToolTipFont
        {
            get
            {
                return mToolTipFont;
            }
            set
            {
                mToolTipFont = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 提示字体相对显示区的位置。
        /// </summary>
        public ContentAlignment skToolTipAlign
        {
            get
            {
                return mToolTipAlign;
            }
            set
            {
                mToolTipAlign = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }

        /// <summary>
        /// 是否显示按钮上的提示。
        /// </summary>
        public bool skShowToolTipOnButton
        {
            get
            {
                return mShowToolTipOnButton;
            }
            set
            {
                // When true and the current tip is non-empty, OnPaint draws the tip under the text
                // inside the button, and GetTextAndToolTip stops appending it directly.
                mShowToolTipOnButton = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 是否显示提示。(最外侧的提示)
        /// </summary>
        public bool skShowToolTip
        {
            get
            {
                return mShowToolTip;
            }
            set
            {
                // DrawButton overwrites this on every call. It sets true only when the measured
                // tip is wider than its drawing area, and false when no on-button tip is shown.
                mShowToolTip = value;
                AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 当鼠标滑过时图标向右下偏移一像素。
        /// </summary>
        public bool skAdriftIconWhenHover
        {
            get
            {
                return mAdriftIconWhenHover;
            }
            set
            {
                // The one-pixel shift applies only while hovering on an Enabled button. OnPaint
                // checks Enabled here, while DrawButton uses CheckEnable.
                mAdriftIconWhenHover = value;
                NeedsDisplay = true;    //需要重新绘制。
            }
        }
        public bool skShowNew
        {
            get
            {
                return this.mShowNew;
            }
            set
            {
                // The marker image is mImageNew, which skReadOnly swaps. OnPaint places it at the
                // icon's bottom-right, moved by skBadgeNumberOffset.
                this.mShowNew = value;
                this.AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                this.NeedsDisplay = true;    //需要重新绘制。
            }
        }

        /// <summary>
        /// 是否显示红点角标。
        /// </summary>
        public bool skShowRedDot
        {
            get
            {
                return this.mShowRedDot;
            }
            set
            {
                // Besides drawing the dot, this widens an auto-sized cell by mMorePlaceText plus
                // the dot image's width.
                this.mShowRedDot = value;
                this.AdjustSize();    //如果 AutoSize = true 的话，调整大小。
                this.NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 角标显示的数字。
        /// </summary>
        public int skBadgeNumber
        {
            get
            {
                return this.mBadgeNumber;
            }
            set
            {
                // A value of zero or below hides the numeric badge, unless skBadgeNumberString is
                // set.
                this.mBadgeNumber = value;
                this.NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 角标显示的数字的字符串。
        /// </summary>
        public string skBadgeNumberString
        {
            get
            {
                // A non-empty explicit string wins; otherwise a positive number is formatted.
                // Example: an empty string with number 7 gives "7", and number 0 gives an empty
                // string, which OnPaint treats as no badge.
                if (!string.IsNullOrEmpty(this.mBadgeNumberString))
                {
                    return this.mBadgeNumberString;
                }
                if (this.mBadgeNumber > 0)
                {
                    return this.mBadgeNumber.ToString();
                }
                return string.Empty;
            }
            set
            {
                this.mBadgeNumberString = value;
                this.NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 角标显示的数字的偏移。
        /// </summary>
        public Point skBadgeNumberOffset
        {
            get
            {
                return this.mBadgeNumberOffset;
            }
            set
            {
                this.mBadgeNumberOffset = value;
                this.NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 角标字的颜色。
        /// </summary>
        public Color skBadgeColor
        {
            get
            {
                return this.mBadgeColor;
            }
            set
            {
                this.mBadgeColor = value;
                this.NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 选择时角标字的颜色。
        /// </summary>
        public Color skBadgeColorSelect
        {
            get
            {
                return this.mBadgeColorSelect;
            }
            set
            {
                this.mBadgeColorSelect = value;
                this.NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 角标图片后的背景颜色。
        /// </summary>
        public Color skBadgeBackgroundColor
        {
            get
            {
                return this.mBadgeBackgroundColor;
            }
            set
            {
                this.mBadgeBackgroundColor = value;
                this.NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 选择时角标图片后的背景颜色。
        /// </summary>
        public Color skBadgeBackgroundColorSelect
        {
            get
            {
                return this.mBadgeBackgroundColorSelect;
            }
            set
            {
                this.mBadgeBackgroundColorSelect = value;
                this.NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 角标图片后背景的圆角半径。
        /// </summary>
        public skBorderRadius skBadgeBackgroundRaduis
        {
            get
            {
                return this.mBadgeBackgroundRaduis;
            }
            set
            {
                this.mBadgeBackgroundRaduis = value;
                this.NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 角标图片后背景比图片大的像素数。
        /// </summary>
        public int skBadgeBackgroundDiff
        {
            get
            {
                return this.mBadgeBackgroundDiff;
            }
            set
            {
                // Used only when no badge image is set: the rounded background grows by this many
                // pixels on each side, so 3 makes it 6 pixels wider and taller than the badge
                // area.
                this.mBadgeBackgroundDiff = value;
                this.NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 角标字体。
        /// </summary>
        public Font skBadgeFont
        {
            get
            {
                return this.mBadgeFont;
            }
            set
            {
                this.mBadgeFont = value;
                this.NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 角标图片。
        /// </summary>
        public Image skBadgeImage
        {
            get
            {
                return this.mBadgeImage;
            }
            set
            {
                this.mBadgeImage = value;
                this.NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 角标图片的Split。
        /// </summary>
        public skSplit skBadgeSplit
        {
            get
            {
                return this.mBadgeSplit;
            }
            set
            {
                this.mBadgeSplit = value;
                this.NeedsDisplay = true;    //需要重新绘制。
            }
        }

        /// <summary>
        /// 限制控件只能操作不能进行编辑。
        /// </summary>
        public bool skReadOnly
        {
            get
            {
                return mReadOnly;
            }
            set
            {
                // Besides swapping the "new" image, read-only makes CheckEnable false, which stops
                // toggling and switches to the disabled text colors. It also makes
                // GetBackgroudImage ignore state images unless mBackgroundImage is set, and makes
                // non-check styles draw mIconReadOnly.
                if (value)
                {
                    this.mImageNew = MyResource.GetImage(@"Image\new.png");
                }
                else
                {
                    this.mImageNew = MyResource.GetImage(@"Image\new2.png");
                }
                mReadOnly = value;
                this.NeedsDisplay = true;    //需要重新绘制。
            }
        }
        /// <summary>
        /// 当图标与文件居中对齐时，是否需要上下布局。如果 mUpToDownWhenCenter，则布局按照：图片在上、文字在下，否则布局按照：图片在左、文字在右。
        /// </summary>
        public bool skUpToDownWhenCenter
        {
            get
            {
                return mUpToDownWhenCenter;
            }
            set
            {
                // AdjustSize does not read this flag, so changing it affects painting only.
                mUpToDownWhenCenter = value;
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 横向的With Icon表示是否图片在文字之前
        /// </summary>
        public bool skIconBeforeText
        {
            get
            {
                return mIconBeforeText;
            }
            set
            {
                mIconBeforeText = value;
                NeedsDisplay = true;
            }
        }
        /// <summary>
        /// 是否在选择状态下显示底部线条。
        /// </summary>
        public bool skShowLineWhenCheck
        {
            get
            {
                return mShowLineWhenCheck;
            }
            set
            {
                // OnPaint draws the bar only for the Radio and Check styles, and only while
                // checked.
                mShowLineWhenCheck = value;
                NeedsDisplay = true;            //需要重新绘制。
            }
        }


        /// <summary>
        /// 开始计时。
        /// </summary>
        public void TimerStart()
        {
            // The timer and its Elapsed handler are created once. Later calls only reapply the
            // interval and restart it, so repeated calls never attach a second handler.
            if (mTimer == null)
            {
                mTimer = new System.Timers.Timer();
                // Elapsed is raised on a thread-pool thread, so the handler never touches the
                // control directly and routes the redraw through Repaint.
                mTimer.Elapsed += new System.Timers.ElapsedEventHandler((sender, e) =>
                {   //在timer中运用其它控件需要用Invoke。
                    // At zero or below the timer stops, but one more repaint still happens.
                    // Example: starting at 3, the ticks show [2], then [1], then no suffix, and
                    // the fourth tick stops the timer.
                    if (mTimerCountdownNumber <= 0)
                    {
                        mTimer.Stop();
                    }
                    else
                    {
                        mTimerCountdownNumber--;
                    }
                    Repaint(this, EventArgs.Empty);
                });
            }
            mTimer.Interval = mTimerInterval;
            mTimer.Start();
        }
        /// <summary>
        /// 重新绘制。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void Repaint(object sender, EventArgs e)
        {
            // On a non-UI thread it posts itself back with BeginInvoke and returns, so Invalidate
            // always runs on the thread that owns the handle, and the timer thread does not wait.
            if (InvokeRequired)
            {
                BeginInvoke(new EventHandler(Repaint), new Object[] { sender, e });    //异步执行委托。
                return;
            }
            Invalidate();
        }
        /// <summary>
        /// 设置选择状态，不需要出发Event。
        /// </summary>
        /// <param name="blnChecked"></param>
        public void SetCheckStatusNoEvent(bool blnChecked)
        {
            // Skips CheckEnable, CheckedChanged and OnClick, so it also changes disabled or
            // read-only buttons and raises nothing. Unlike skChecked, it calls Invalidate.
            mChecked = blnChecked;
            Invalidate();
        }
        /// <summary>
        /// 调整大小，通过背景图片进行调整。
        /// </summary>
        public override void AdjustSizeByBackgroudImage()
        {
            // Does nothing unless actions are allowed and auto-sizing by background image is on.
            if (!mCanAction || !mAutoSizeByBackgroudImage) return;
            if (mBackgroundImage != null)
            {
                // The strip's width is divided by the numeric value of the frame state. Example: a
                // 120-pixel-wide strip whose state value is 4 gives a 30-pixel-wide frame at the
                // strip's full height.
                SetFrameSize(new Size(mBackgroundImage.Width / Convert.ToInt32(mBackgroundImageState), mBackgroundImage.Size.Height));
                return;
            }
            // The first non-null single image wins, in this order: Leave, Down, Hover, then, for
            // Radio and Check only, Check, CheckLeave, CheckDown and CheckHover. With none set,
            // the size stays unchanged.
            if (mBackgroundImageLeave != null)
            {
                SetFrameSize(mBackgroundImageLeave.Size);
                return;
            }
            if (mBackgroundImageDown != null)
            {
                SetFrameSize(mBackgroundImageDown.Size);
                return;
            }
            if (mBackgroundImageHover != null)
            {
                SetFrameSize(mBackgroundImageHover.Size);
                return;
            }
            if ((mButtonStyle == quameVik.CoreModule.skButtonStyle.Radio || mButtonStyle == quameVik.CoreModule.skButtonStyle.Check))
            {
                if (mBackgroundImageCheck != null)
                {
                    SetFrameSize(mBackgroundImageCheck.Size);
                    return;
                }
                if (mBackgroundImageCheckLeave != null)
                {
                    SetFrameSize(mBackgroundImageCheckLeave.Size);
                    return;
                }
                if (mBackgroundImageCheckDown != null)
                {
                    SetFrameSize(mBackgroundImageCheckDown.Size);
                    return;
                }
                if (mBackgroundImageCheckHover != null)
                {
                    SetFrameSize(mBackgroundImageCheckHover.Size);
                    return;
                }
            }
        }
        /// <summary>
        /// 根据SkinStyle获取Icon的大小。
        /// </summary>
        /// <returns></returns>
        protected virtual Size GetIconSize()
        {
            // Returns the icon size that AdjustSize, OnPaint and DrawButton lay out with; the
            // result is Empty when the icon is hidden or no image applies.
            if (!mShowIcon)
            {    //如果不显示图标，则为空。
                return Size.Empty;
            }
            if (!mIconSize.IsEmpty)
            {   //如果指定了图标的大小，则采用指定的大小。
                // Example: a requested 32 by 32 icon on a cell 40 pixels wide and 24 high yields
                // 32 by 24.
                int w = mIconSize.Width;
                int h = mIconSize.Height;
                if (w > this.Width)
                {
                    w = this.Width;
                }
                if (h > this.Height)
                {
                    h = this.Height;
                }
                return new Size(w, h);
            }
            Size sizeIcon = Size.Empty;     //按钮实际显示的图标大小。
            // In each branch, only the first candidate (mIcon, mIconCheck or a system image) is
            // treated as a frame strip divided by mIconState. The later fallbacks are taken whole,
            // at their full image size.
            switch (mButtonStyle)
            {
                case skButtonStyle.Radio:    //单选按钮(就是圆形)
                    // For Radio the size depends on the check state, so toggling can change the
                    // icon size and the layout.
                    if (mChecked)
                    {    //如果被选择
                        if (mIconCheck != null)
                        {
                            sizeIcon = new Size(mIconCheck.Size.Width / Convert.ToInt32(mIconState), mIconCheck.Size.Height);
                        }
                        else if (mIconCheckHover != null)
                        {
                            sizeIcon = mIconCheckHover.Size;
                        }
                        else if (mIconCheckDown != null)
                        {
                            sizeIcon = mIconCheckDown.Size;
                        }
                        else if (mIconCheckLeave != null)
                        {
                            sizeIcon = mIconCheckLeave.Size;
                        }
                        else if (mRadioCheck != null)
                        {
                            sizeIcon = mRadioCheck.Size;
                        }
                    }
                    else
                    {    //如果没有被选择
                        if (mIcon != null)
                        {
                            sizeIcon = new Size(mIcon.Size.Width / Convert.ToInt32(mIconState), mIcon.Size.Height);
                        }
                        else if (mIconHover != null)
                        {
                            sizeIcon = mIconHover.Size;
                        }
                        else if (mIconDown != null)
                        {
                            sizeIcon = mIconDown.Size;
                        }
                        else if (mIconLeave != null)
                        {
                            sizeIcon = mIconLeave.Size;
                        }
                        else if (mRadioUncheck != null)
                        {
                            sizeIcon = mRadioUncheck.Size;
                        }
                        else if (mRadioUncheckHover != null)
                        {
                            sizeIcon = mRadioUncheckHover.Size;
                        }
                    }
                    break;
                case skButtonStyle.Check:    //多选按钮
                    // Check ignores the hover, down and leave images when sizing, and divides even
                    // the system images by mIconState.
                    if (mIcon != null)
                    {
                        sizeIcon = new Size(mIcon.Size.Width / Convert.ToInt32(mIconState), mIcon.Size.Height);
                    }
                    else if (mSystemCheck != null)
                    {
                        sizeIcon = new Size(mSystemCheck.Size.Width / Convert.ToInt32(mIconState), mSystemCheck.Size.Height);
                    }
                    else if (mSystemUncheck != null)
                    {
                        sizeIcon = new Size(mSystemUncheck.Size.Width / Convert.ToInt32(mIconState), mSystemUncheck.Size.Height);
                    }
                    break;
                default:    //其它类型的按钮
                    // Other styles check mIcon first and then the state-specific and read-only
                    // images in this order.
                    if (mIcon != null)
                    {
                        sizeIcon = new Size(mIcon.Size.Width / Convert.ToInt32(mIconState), mIcon.Size.Height);
                    }
                    else if (mIconHover != null)
                    {
                        sizeIcon = mIconHover.Size;
                    }
                    else if (mIconDown != null)
                    {
                        sizeIcon = mIconDown.Size;
                    }
                    else if (mIconLeave != null)
                    {
                        sizeIcon = mIconLeave.Size;
                    }
                    else if (mIconReadOnly != null)
                    {
                        sizeIcon = mIconReadOnly.Size;
                    }
                    else if (mIconReadOnlyShadow != null)
                    {
                        sizeIcon = mIconReadOnlyShadow.Size;
                    }
                    break;
            }
            return sizeIcon;
        }
        /// <summary>
        /// 获取Tip。
        /// </summary>
        protected virtual string GetToolTip()
        {
            // A check tip applies only while checked and non-empty; every other case returns
            // mToolTip, which may be empty.
            if (mChecked && !string.IsNullOrEmpty(mToolTipCheck))
            {   //如果被选择，并且mToolTipCheck不为空，则以mToolTipCheck为准。
                return mToolTipCheck;
            }
            else
            {
                return mToolTip;
            }
        }
        /// <summary>
        /// 获取按钮的Text和Tip。完整状态，用于判断Item的大小。
        /// </summary>
        /// <returns></returns>
        public override string GetTextAndToolTip()
        {
            // Joins with ";": first the text that was truncated at the last paint, then the tip
            // when it is not shown on the button, then any on-button tip truncated at the last
            // paint. Example: truncated "Download all files", tip "Ctrl+D" and on-button off give
            // "Download all files;Ctrl+D".
            string text = this.mTextTip;
            if (!mShowToolTipOnButton)
            {
                if (text.Length > 0)
                {
                    text += ";";
                }
                text += GetToolTip();
            }
            if (!string.IsNullOrEmpty(this.mToolTipOnButton))
            {
                if (text.Length > 0)
                {
                    text += ";";
                }
                text += this.mToolTipOnButton;
            }
            return text;
        }

        public override void AdjustSize()
        {
            // Returns early when actions are off, auto-size is off, or the text is empty, so a
            // button with only an icon is never resized here.
            if (!this.mCanAction || !this.mAutoSize || String.IsNullOrEmpty(mText))
            {
                return;
            }
            // Sizing by background image takes priority, so text-based sizing is skipped whenever
            // that mode has an image to use.
            if (this.mBackgroundImage != null && this.mAutoSizeByBackgroudImage)
            {
                return;
            }
            IntPtr intPtr = this.Handle;
            // A zero handle ends the method before any Graphics is created or any measuring is
            // done.
            if (intPtr == IntPtr.Zero)
            {    //Handle为空，返回。为了避免： Windows Forms Advisory: Control 'skonlinebutton1' is attempting to use a handle not on its creation thread.
                return;
            }
            string tip = GetToolTip();
            Size size = Size.Empty;
            Size sizeText = Size.Empty;     //文字正常显示时矩形的大小。
            Size sizeTip = Size.Empty;      //提示显示时矩形的大小。
            // The Graphics comes from the window handle and is disposed right after the two
            // measurements, before any layout math.
            Graphics g = Graphics.FromHwnd(base.Handle);
            sizeText = mText.Length > 0 ? skGuiHelper.MeasureString(g, mText, this.mTextFont) : Size.Empty;
            sizeTip = !string.IsNullOrEmpty(mToolTip) ? skGuiHelper.MeasureString(g, mToolTip, this.mToolTipFont, new Rectangle(Location, Size), ContentAlignment.MiddleCenter) : Size.Empty;    //提示的文字长度不可以是一行，可以有换行。
            g.Dispose();
            // Stacks the text above the tip with mTextPlaceTip between them. Example: text 60 by
            // 16, tip 80 by 14 and a gap of 3 give a block of 80 by 33.
            if (mShowToolTipOnButton && tip.Length > 0)
            {   //如果显示按钮上的提示。
                int w = 0;
                int h = sizeText.Height + mTextPlaceTip + sizeTip.Height;
                if (sizeText.Width > sizeTip.Width)
                {
                    w = sizeText.Width;
                }
                else
                {
                    w = sizeTip.Width;
                }
                size = new Size(w, h);
            }
            else
            {
                size = sizeText;
            }
            // The size starts from the padding and then adds content.
            int iwidth = this.Padding.Horizontal;  //左右距离。
            int iheight = this.Padding.Vertical;   //上下距离。
            Size actualIconSize = this.GetIconSize();              //实际显示的图标大小。
            // Without an icon, the cell is padding plus the text block.
            if (actualIconSize.IsEmpty)
            {   //如果图标为空。
                iwidth += size.Width;
                iheight += size.Height;
            }
            else
            {
                // The height and width are set separately. Center, Left and Right take the taller
                // of icon and text for the height; Top, Bottom and the other values stack icon,
                // gap and text.
                switch (this.mIconAlign)
                {
                    case skImageAlignment.Center:
                    case skImageAlignment.Left:
                    case skImageAlignment.Right:
                        // Example: a 16 by 16 icon on the left, text 60 by 20, padding 4 on every
                        // side and a gap of 3 give a height of 8 + 20 = 28 and a width of 8 + 16 +
                        // 3 + 60 = 87.
                        float fHeight = size.Height; //高度
                        if (mShowToolTipOnButton && tip.Length > 0)
                        {   //如果显示按钮中的提示。
                            fHeight += mTextPlaceTip + sizeTip.Height;
                        }
                        if (actualIconSize.Height > fHeight)
                        {   //如果图标比文字、含提示的所有文字大。
                            iheight += actualIconSize.Height;
                        }
                        else
                        {   //如果图标比文字、含提示的所有文字小。
                            iheight += (int)fHeight;
                        }
                        break;
                    default:  //其它对齐方式，高度为图标、间距与文字高度之和。
                        iheight += actualIconSize.Height + mIconPlaceText + size.Height;
                        break;
                }
                // Center, Top and Bottom take the wider of icon and text for the width, and Left,
                // Right and the others add them side by side. Center takes the larger size in both
                // directions.
                switch (mIconAlign)
                {
                    case skImageAlignment.Center:
                    case skImageAlignment.Top:
                    case skImageAlignment.Bottom:
                        float fWidth = size.Width;    //宽度
                        if (mShowToolTipOnButton && tip.Length > 0 && fWidth < sizeTip.Width)
                        {   //如果显示按钮中的提示，并且，所有的提示字的真实宽度大于fWidth
                            fWidth = sizeTip.Width;
                        }
                        if (actualIconSize.Width > fWidth)
                        {   //如果图标比文字、含提示的所有文字长
                            iwidth += actualIconSize.Width;
                        }
                        else
                        {   //如果图标比文字、含提示的所有文字短
                            iwidth += (int)fWidth;
                        }
                        break;
                    default:  //其它对齐方式，宽度为图标、间距与文字宽度之和。
                        iwidth += actualIconSize.Width + mIconPlaceText + size.Width;
                        break;
                }
            }
            //以上确定了宽度和高度。
            if (!mIconCloseSize.IsEmpty)
            {   //如果显示右侧关闭图标
                iwidth += mIconClosePlaceText + mIconCloseSize.Width;
            }
            if (this.mShowRedDot && this.mRedDot != null)
            {
                iwidth += this.mMorePlaceText + this.mRedDot.Size.Width;
            }
            if (mShowIconMore)
            {   //如果显示右侧图标
                iwidth += mMorePlaceText + mIconMoreSize.Width;
            }
            // A zero limit means no limit in that direction. Minimums are applied before maximums,
            // so when the two conflict the maximum wins.
            if (MinimumSize.Width > 0 && iwidth < MinimumSize.Width)
            {
                iwidth = MinimumSize.Width;
            }
            if (MinimumSize.Height > 0 && iheight < MinimumSize.Height)
            {
                iheight = MinimumSize.Height;
            }
            if (MaximumSize.Width > 0 && iwidth > MaximumSize.Width)
            {
                iwidth = MaximumSize.Width;
            }
            if (MaximumSize.Height > 0 && iheight > MaximumSize.Height)
            {
                iheight = MaximumSize.Height;
            }
            Rectangle bounds = this.Frame;
            // SetFrameSize is called only when the size actually changes, which avoids needless
            // resize work on each setter call.
            if (bounds.Size != new Size(iwidth, iheight))
            {
                SetFrameSize(new Size(iwidth, iheight));
            }
        }
        public override void OnClick(EventArgs e)
        {
            // A click on the close or "more" icon is dropped here, because OnMouseUp raises
            // CloseClick or MoreClick. This happens only when a handler is attached; without one,
            // the click counts as a normal click.
            if (mShowIconClose && (CloseClick != null))
            {            //如果拥有CloseClick事件
                if (mIconCloseRect.Contains(mMousePosition))
                {    //如果扩展button关闭功能
                    return;//在MouseUp事件中处理。
                }
            }
            if (mShowIconMore && (MoreClick != null))
            {            //如果拥有More事件
                if (mIconMoreRect.Contains(mMousePosition))
                {    //如果扩展button More功能
                    return;//在MouseUp事件中处理。
                }
            }
            base.OnClick(e);
        }
        public override void OnMouseMove(MouseEventArgs e)
        {
            // Each side icon takes the cell's mouse state while the pointer is inside its last
            // painted rectangle, and MouseLeave otherwise.
            base.OnMouseMove(e);
            bool needInvalidate = false;
            if (mShowIconClose)
            {
                skMouseState newState = skMouseState.MouseLeave;
                if (mIconCloseRect.Contains(e.Location))
                {    //鼠标在右侧关闭图标区。
                    newState = mMouseState;
                }
                if (mIconCloseMouseState != newState)
                {
                    needInvalidate = true;
                }
                mIconCloseMouseState = newState;
            }
            if (mShowIconMore)
            {
                skMouseState newState = skMouseState.MouseLeave;
                if (mIconMoreRect.Contains(e.Location))
                {    //鼠标在右侧扩展图标区。
                    newState = mMouseState;
                }
                if (mIconMoreMouseState != newState)
                {
                    needInvalidate = true;
                }
                mIconMoreMouseState = newState;
            }
            // Invalidates only when an icon's state actually changed, so plain movement inside the
            // cell does not repaint on every event.
            if (needInvalidate)
            {
                Invalidate();
            }
        }
        public override void OnMouseUp(MouseEventArgs e)
        {
            // Cleared before the enable check, so a button that became disabled while pressed does
            // not stay marked as down.
            mIsMouseDown = false;
            if (!CheckEnable())
            {
                return;
            }
            Point p = e.Location;
            // Close takes precedence over "more". Either one returns before any toggling and
            // before base.OnMouseUp runs.
            if (mShowIconClose && (CloseClick != null))
            {            //如果拥有CloseClick事件
                if (mIconCloseRect.Contains(p))
                {    //如果扩展button关闭功能
                    CloseClick(this, EventArgs.Empty);
                    return;
                }
            }
            if (mShowIconMore && (MoreClick != null))
            {            //如果拥有More事件
                if (mIconMoreRect.Contains(p))
                {    //如果扩展button More功能
                    MoreClick(this, EventArgs.Empty);
                    return;
                }
            }
            // Every style that does not toggle falls through to base.OnMouseUp.
            switch (mButtonStyle)
            {
                case skButtonStyle.Normal:  //普通类型
                case skButtonStyle.Light:   //透光式按钮，当滑过时透光
                case skButtonStyle.StretchByBackgroundImage:
                case skButtonStyle.StretchByIcon:
                case skButtonStyle.StretchByIconWithoutSplit:
                case skButtonStyle.StretchByText:
                case skButtonStyle.Label:
                default:
                    break;
                case skButtonStyle.Radio:                  //单选按钮
                    // A radio only goes from unchecked to checked. Clicking one that is already
                    // checked falls through to the base handler, and other radios are not changed
                    // here.
                    if (!mChecked)
                    {
                        mChecked = !mChecked;
                        CheckStatus();
                        Invalidate();
                        return;
                    }
                    break;
                case skButtonStyle.Check:                  //多选按钮
                    // Toggles unless the box is checked and cancelling is turned off; in that case
                    // the click falls through to the base handler. The toggle paths return without
                    // calling base.OnMouseUp.
                    if (!mChecked || mCanCheckedCancel)
                    {
                        mChecked = !mChecked;
                        CheckStatus();
                        Invalidate();
                        return;
                    }
                    break;
            }
            base.OnMouseUp(e);
        }
        /// <summary>
        /// 当单选、多选按钮状态发生变化时，触发此事件。
        /// </summary>
        protected void CheckStatus(bool raiseClickEvent = false)
        {
            // With a CheckedChanged handler, only that event fires. Otherwise OnClick runs only
            // when raiseClickEvent is true, which skChecked passes and OnMouseUp does not.
            if (CheckedChanged != null)
            {    //通知主窗体，Check值变化。
                CheckedChanged(this, EventArgs.Empty);
            }
            else if(raiseClickEvent)
            {
                this.OnClick(EventArgs.Empty);
            }
        }

        public override bool CheckEnable()
        {
            // True only when Enabled, not read-only, and either not a Label or marked as a link
            // label. Example: an enabled plain Label returns false, while the same Label with
            // skIsLinkLabel set returns true.
            return (Enabled && !mReadOnly && ((mButtonStyle != skButtonStyle.Label) || skIsLinkLabel));  //必须Enable，可以是label，但是label必须设置为可以点击。
        }
        public override void OnCopyValue()
        {
            base.OnCopyValue();
            // Clipboard.SetText throws on an empty string, so the copy is skipped when there is no
            // text.
            if (!String.IsNullOrEmpty(mText))
            {
                Clipboard.SetText(mText);
            }
        }

        /// <summary>
        /// 获取字的颜色状态。
        /// </summary>
        /// <returns></returns>
        protected Color GetTextColor()
        {
            // A checked Radio or Check button uses the check palette, and every other button uses
            // the normal one. The hover or down variant is chosen first, and the disabled color
            // overrides it last.
            Color color = Color.Black;
            if (mChecked && (mButtonStyle == skButtonStyle.Radio || mButtonStyle == skButtonStyle.Check))
            {    //如果是按钮是单选按钮类型，并且已经被选择了，其字色使用TextColorCheck
                color = mTextColorCheck;
                switch (mMouseState)
                {
                    case skMouseState.MouseHover:   //鼠标悬浮
                        color = mTextColorCheckHover;
                        break;
                    case skMouseState.MouseDown:    //鼠标按下
                        color = mTextColorCheckDown;
                        break;
                    default:
                        break;
                }
                // A checked button that fails CheckEnable always shows the checked disable color,
                // even while hovered.
                if (!CheckEnable())
                {    //如果按钮不可用
                    color = mTextColorCheckDisable;
                }
            }
            else
            {
                color = mTextColor;
                switch (mMouseState)
                {
                    case skMouseState.MouseHover:   //鼠标悬浮
                        color = mTextColorHover;
                        break;
                    case skMouseState.MouseDown:    //鼠标按下
                        color = mTextColorDown;
                        break;
                    default:
                        break;
                }
                // The Label style keeps its normal and hover colors even when CheckEnable fails,
                // so a plain label never turns gray. The checked branch above has no such
                // exception.
                if (!CheckEnable() && mButtonStyle != skButtonStyle.Label)
                {    //如果按钮不可用
                    color = mTextColorDisable;
                }
            }
            return color;
        }
        /// <summary>
        /// OnPaint lays out through this virtual. AdjustSize and DrawButton read Padding directly,
        /// so an override changes painting but not auto-size.
        /// </summary>
        protected virtual Padding GetPadding()
        {
            return this.Padding;
        }
        protected virtual Image GetBackgroudImage(ref skImageState imgBGState)
        {
            Image bgImage = null;
            // The state-independent mBackgroundImage wins and returns its own frame count through
            // imgBGState. Every other choice leaves imgBGState at the caller's value, which is
            // OneState from DrawBackground.
            if (mBackgroundImage != null)
            {   //如果背景图片存在。注意mBackgroundImage与mBackgroundImageLeave的区别。mBackgroundImage为背景图片，与鼠标位置没有关系。
                bgImage = mBackgroundImage;
                imgBGState = mBackgroundImageState;
            }
            else if (!mReadOnly)    //如果不是只读。
            {
                // A checked Radio prefers the check images by mouse state, falls back to
                // CheckLeave, and then to the plain check image, which may be null.
                if (mButtonStyle == skButtonStyle.Radio && mChecked)
                {    //如果是按钮是单选按钮类型，并且已经被选择了，背景图片根据Hover与Down使用特殊的图片。
                    if (mMouseState == skMouseState.MouseHover && mBackgroundImageCheckHover != null)
                    {
                        bgImage = mBackgroundImageCheckHover; //鼠标进入时图片显示区。
                    }
                    else if (mMouseState == skMouseState.MouseDown && mBackgroundImageCheckDown != null)
                    {
                        bgImage = mBackgroundImageCheckDown;  //鼠标按下时图片显示区。
                    }
                    else if (mBackgroundImageCheckLeave != null)
                    {
                        bgImage = mBackgroundImageCheckLeave;              //鼠标离开控件时图片显示区。
                    }
                    else
                    {
                        bgImage = mBackgroundImageCheck;        //控件选择时图片显示区。
                    }
                }
                else if (mMouseState == skMouseState.MouseHover && mBackgroundImageHover != null)
                {    //鼠标滑过
                    bgImage = mBackgroundImageHover;
                }
                else if (mMouseState == skMouseState.MouseDown && mBackgroundImageDown != null)
                {    //鼠标按下
                    bgImage = mBackgroundImageDown;
                }
                else if (mBackgroundImageLeave != null)
                {    //没有鼠标离开。（比如在其它控制中显示的时候）
                    bgImage = mBackgroundImageLeave;
                }
                else
                {    //其它情况使用普通背景图片。
                    bgImage = mBackgroundImage;
                }
            }
            // When nothing was chosen, a Radio that is not read-only borrows the check hover and
            // down images for those mouse states.
            if (bgImage == null && mButtonStyle == skButtonStyle.Radio && !mReadOnly)
            {    //如果是按钮是单选按钮类型，并且还没有被选择了，背景图片根据Hover与Down使用特殊的图片。
                if (mMouseState == skMouseState.MouseHover && mBackgroundImageCheckHover != null)
                {
                    bgImage = mBackgroundImageCheckHover;
                }
                else if (mMouseState == skMouseState.MouseDown && mBackgroundImageCheckDown != null)
                {
                    bgImage = mBackgroundImageCheckDown;
                }
            }
            return bgImage;
        }
        /// <summary>
        /// 绘制背景。
        /// </summary>
        /// <param name="g"></param>
        public override void DrawBackground(Graphics g)
        {
            // The rectangle is inset by mBorderPadding; its origin comes from Left and Top, and
            // its size from Frame.
            Rectangle rectBg = new Rectangle(Left + mBorderPadding.Left, Top + mBorderPadding.Top, Frame.Width - mBorderPadding.Horizontal, Frame.Height - mBorderPadding.Vertical);
            skImageState imgBGState = skImageState.OneState;
            Image bgImage = GetBackgroudImage(ref imgBGState);
            if (bgImage != null)
            {   //背景图片存在。
                // A single image with no split is drawn through the helper that applies
                // mBackgroundImageAlign and stretching. Otherwise one frame is cut from the strip
                // by mouse state, and read-only always uses the leave frame.
                if (mSplit.IsEmpty && mBackgroundImageState == skImageState.OneState)
                {   //如果没有设置Split，并且背景图片是一副图片，这样可以绘制出平铺，居中，缩放的图片。
                    skGuiHelper.DrawBackgroudImage(g, rectBg, bgImage, this.mBackgroundImageAlign, mBackgroundImageStretch);
                }
                else
                {   //如果设置了Split，或者背景图片是多幅图片，则使用DrawImage来绘制背景图片。
                    skGuiHelper.DrawImage(g, rectBg, mSplit, bgImage, Enabled, mReadOnly ? skMouseState.MouseLeave : mMouseState, imgBGState, skImageLayout.Horizontal);
                }
            }
            else if (mChecked && mBackgroundColorCheck != Color.Empty)
            {   //如果被选择，并且被选择时的背景颜色存在，则使用被选择时的背景颜色。
                skGuiHelper.FillRect(g, rectBg, this.mBackgroundColorCheck);
            }
            else
            {   //如果背景图片不存在，则使用背影颜色。
                skGuiHelper.FillRect(g, rectBg, this.mBackgroundColor);
            }
            // The overlay color is painted after the image or fill, so it tints whatever is drawn
            // there.
            if (this.mBackgroundColorShadow != System.Drawing.Color.Empty)
            {   //如果遮罩颜色不为空
                skGuiHelper.FillRect(g, rectBg, this.mBackgroundColorShadow);
            }
        }

        /// <summary>
        /// 绘制按钮。
        /// </summary>
        /// <param name="g"></param>
        public override void OnPaint(Graphics g)
        {
            // The base paint runs first, and everything below draws over it.
            base.OnPaint(g);
            Size iconSize = GetIconSize();    //获取图标的大小。
            Size sizeTextAndTip = Size.Empty; //文本和提示的总大小。
            Size sizeText = Size.Empty; //文本的大小。
            Size sizeTip = Size.Empty;  //提示文字的大小。
            string tip = GetToolTip();
            Color textColor = GetTextColor();
            string text = mText + (mTimerCountdownNumber > 0 ? string.Format("[{0}]", mTimerCountdownNumber) : String.Empty);
            // The text width limit is the cell width minus padding and border padding. Example:
            // width 100, padding 4 + 4 and border 1 + 1 give 90; with a 16-pixel left icon, a gap
            // of 3 and skUpToDownWhenCenter false, it drops to 71.
            int textRectWidth = this.Width - this.Padding.Horizontal - this.mBorderPadding.Horizontal;    //水平与垂直图标与文字对齐时，文字限制的矩形长度。
            if (mIconAlign != skImageAlignment.Center && !mUpToDownWhenCenter)
            {
                textRectWidth -= iconSize.Width + mIconPlaceText;
            }
            //判断文字放置长度能否放得下。
            if (!string.IsNullOrEmpty(text))
            {
                int charFitted, linesFilled;
                // When the text wraps or is cut, the full text goes to mTextTip and the text is
                // shortened by three characters to make room for "...". Example: 12 of 20
                // characters fit, so 9 are kept; with 3 or fewer fitting, they are kept unchanged.
                sizeText = skGuiHelper.MeasureStringAsSingleLine(g, text, mTextFont, textRectWidth, mTextAlign, out charFitted, out linesFilled);
                if (linesFilled > 1 || charFitted < text.Length)
                {    //如果需要换行或者不能完全显示完，则减取字符。
                    mTextTip = text;
                    if (charFitted > 3)
                    {
                        charFitted -= 3;
                    }
                    text = text.Substring(0, (charFitted)).TrimEnd('\n').TrimEnd('\r') + "...";
                }
                else
                {
                    mTextTip = string.Empty;
                }
            }
            if (mShowToolTipOnButton && tip.Length > 0)
            {   //如果显示按钮中的提示。
                int charFitted, linesFilled;
                // The tip is shortened by the same rule as the text, and the full tip is saved in
                // mToolTipOnButton for GetTextAndToolTip.
                sizeTip = skGuiHelper.MeasureStringAsSingleLine(g, tip, mToolTipFont, textRectWidth, mToolTipAlign, out charFitted, out linesFilled);
                if (linesFilled > 1 || charFitted < tip.Length)
                {    //如果需要换行或者不能完全显示完，则减取字符。
                    mToolTipOnButton = tip;
                    if (charFitted > 3)
                    {
                        charFitted -= 3;
                    }
                    tip = tip.Substring(0, (charFitted)).TrimEnd('\n').TrimEnd('\r') + "...";
                }
                else
                {
                    mToolTipOnButton = string.Empty;
                }
                // The combined block is as wide as its wider line and as tall as both lines plus
                // mTextPlaceTip.
                int w = 0;
                int h = sizeText.Height + mTextPlaceTip + sizeTip.Height;
                if (sizeText.Width > sizeTip.Width)
                {
                    w = sizeText.Width;
                }
                else
                {
                    w = sizeTip.Width;
                }
                sizeTextAndTip = new Size(w, h);
            }
            else
            {
                sizeTextAndTip = sizeText;
            }
            //获取按钮矩形区。
            Rectangle buttonRect = new Rectangle(this.Location, this.Size);
            //获取边距。
            Padding padding = this.GetPadding();
            //根据mIconAlign、mIconPlaceText返回文字显示的矩形区域。
            Rectangle textRect = skGuiHelper.CalcTextRect(buttonRect, iconSize, mIconAlign, padding, sizeTextAndTip, mIconPlaceText, mUpToDownWhenCenter, mIconBeforeText);
            //根据mTextMouseDownPlace返回文字显示的矩形区域。
            if (mMouseState == skMouseState.MouseDown && this.Enabled)
            {    //仅对鼠标按下、并激活的按钮起作用。
                // Subtracting moves the text up by mTextMouseDownPlace pixels while the mouse is
                // pressed on an Enabled button.
                textRect.Y -= this.mTextMouseDownPlace;
            }
            //防止文字乱面。
            if (this.skShowIconMore)
            {
                // The text is narrowed by the "more" icon and its gap, so the text does not run
                // under the icon.
                textRect.Width -= mMorePlaceText + mIconMoreSize.Width;
            }
            if (mButtonStyle == skButtonStyle.Label)
            {   //如果是Label类型按钮，则显示以整个矩形区域显示文字。
                // A Label ignores the icon layout and uses the whole frame minus padding. Because
                // this replaces the rectangle, the narrowing above does not apply to labels.
                textRect = new Rectangle(padding.Left, padding.Top, this.Frame.Width - padding.Horizontal, this.Frame.Height - padding.Vertical);
            }
            if (mShowIconMore)
            {    //如果右侧有“More”图标
                if (mIconMoreAlign == skImageAlignment.Left || mIconMoreAlign == skImageAlignment.TopLeft || mIconMoreAlign == skImageAlignment.BottomLeft)
                {    //文字的起始坐标应该向右移
                    // A left-aligned "more" icon pushes the text right by the same amount the icon
                    // origin is pushed further down.
                    textRect.X += mMorePlaceText + mIconMoreSize.Width;
                }
            }
            // Stored before the tip splits the rectangle, so mTextRect covers the text and the tip
            // together.
            mTextRect = textRect;

            skMouseState iconCloseState;
            if (mShowIconClose && mIconCloseSize.Width > 0)
            {
                // Right-aligned inside the padding and centered vertically. Example: a 100 by 30
                // cell, padding 4 and a 12 by 12 icon give (84, 9). It is stored for the hit tests
                // in OnClick and OnMouseUp.
                mIconCloseRect = new Rectangle(Width - padding.Right - mIconCloseSize.Width, padding.Top + (Height - padding.Vertical - mIconCloseSize.Height) / 2, mIconCloseSize.Width, mIconCloseSize.Height);
                iconCloseState = mIconCloseRect.Contains(this.mMousePosition) ? this.mMouseState : skMouseState.MouseLeave;
                skGuiHelper.DrawImage(g, mIconCloseRect, skSplit.Empty, this.mIconClose, CheckEnable(), iconCloseState, mIconCloseState, skImageLayout.Horizontal);
            }
            //有提示的显示方式：
            if (this.mShowToolTipOnButton && tip.Length > 0)
            {
                //根据高度，文字和提示文字高度的比例确定文字显示的高度，和提示显示区的高度。
                int tipRectH = (int)Math.Ceiling((float)(textRect.Height - mTextPlaceTip) * ((float)sizeTip.Height / (float)(sizeText.Height + sizeTip.Height)));   //提示显示区高度。
                // The space left after the gap is shared in proportion to the measured heights.
                // Example: height 40, gap 3, text 16 and tip 14 give ceil(37 × 14 / 30) = 18 for
                // the tip and ceil(37 × 16 / 30) = 20 for the text.
                int textRectH = (int)Math.Ceiling((float)(textRect.Height - mTextPlaceTip) * ((float)sizeText.Height / (float)(sizeText.Height + sizeTip.Height)));   //文字显示区高度。
                //左侧的Y坐标
                int y = textRect.Bottom - tipRectH;
                int x = textRect.Left;
                //绘制左侧的图片。
                if (mIconToolTip != null && !mIconToolTipSize.IsEmpty)
                {
                    // The tip icon is centered vertically within the tip band, at the band's left
                    // edge.
                    Rectangle rectIconToolTip = new Rectangle(x, y + (tipRectH - mIconToolTipSize.Height) / 2, mIconToolTipSize.Width, mIconToolTipSize.Height);
                    skGuiHelper.DrawImage(g, mIconToolTip, rectIconToolTip);
                    x += mIconToolTipPlaceText + mIconToolTip.Size.Width;
                }
                Rectangle toolTipRect = new Rectangle(x, y, textRect.Right - x, tipRectH);      //提示在按钮上显示区域。
                if (mToolTipBackgroundColor != Color.Empty)
                {   //如果显示提示中文字的背景色。
                    int expandWidth = 5;        //需要扩展的宽度。以避免字已经超出了背景区域的情况出现。
                    int expandHeight = 3;       //需要扩展的高度。以避免字已经超出了背景区域的情况出现。
                    // The pill spans the measured tip width plus 5 pixels on each side and the
                    // band height plus 3 above and below. A radius of half its height rounds both
                    // ends fully; a 24-pixel-high pill gets radius 12.
                    Rectangle rectBg = new Rectangle(toolTipRect.Left - expandWidth, toolTipRect.Top - expandHeight, sizeTip.Width + expandWidth * 2, toolTipRect.Height + expandHeight * 2);
                    int radius = System.Convert.ToInt32(rectBg.Height / 2);
                    skGuiHelper.FillRoundRect(g, rectBg, skBorderType.Round, new skBorderRadius(radius), 1, this.mToolTipBackgroundColor, this.mToolTipBackgroundColor);
                }
                skGuiHelper.DrawString(g, tip, mToolTipColor, mToolTipFont, toolTipRect, mToolTipAlign);
                // The text then keeps only the top band of textRectH pixels, above the tip.
                textRect = new Rectangle(textRect.Left, textRect.Top, textRect.Width, textRectH);      //文字显示区。
            }
            //绘制文字和提示。
            if (mShadow && CheckEnable())
            {   //如果需要文字外延。
                // The shadow is drawn first, so the real text is painted over it, and only when
                // CheckEnable passes.
                Rectangle rectShadow = new Rectangle(textRect.Left + mShadowOffset.X, textRect.Top - mShadowOffset.Y, textRect.Width, textRect.Height);    //需要外延的矩形区。
                skGuiHelper.DrawString(g, text, mShadowColor, this.skTextFont, rectShadow, this.mTextAlign);
            }
            if (skTheSameWidthOfTextAndIcon)
            {
                // mIconRect is assigned only further down in this method, so here it holds the
                // icon rectangle from the previous paint.
                textRect = new Rectangle(mIconRect.Left, textRect.Top, mIconRect.Width, textRect.Height);
            }
            skGuiHelper.DrawString(g, text, textColor, this.skTextFont, textRect, this.mTextAlign);
            // This second test sets the final mTextTip for the paint, replacing what the
            // truncation step stored; the value saved is mText, without the countdown suffix.
            if (textRect.Width < sizeText.Width)
            {   //如果文字长度不够，更改Tip。
                mTextTip = mText;
            }
            else
            {   //如果文字长度够，则不需要提示。
                mTextTip = string.Empty;
            }
            //根据mIconAlign、mIconPlaceText返回图标显示区的左上原点。
            Point iconOrigin = skGuiHelper.CalcImageOrigin(buttonRect, iconSize, mIconAlign, padding, sizeTextAndTip, mIconPlaceText, mUpToDownWhenCenter, mIconBeforeText);
            if (mShowIconMore)
            {    //如果右侧有“More”图标
                if (mIconMoreAlign == skImageAlignment.Left || mIconMoreAlign == skImageAlignment.TopLeft || mIconMoreAlign == skImageAlignment.BottomLeft)
                {    //图标的起始坐标应该向右移
                    iconOrigin.X += mMorePlaceText + mIconMoreSize.Width;
                }
            }
            if (!iconSize.IsEmpty)
            {    //如果图标不是空
                // The hover shift checks Enabled rather than CheckEnable, so a read-only button
                // still shifts its icon.
                if (mMouseState == skMouseState.MouseHover && mAdriftIconWhenHover && Enabled)
                {   //图片向右下偏移一像素显示。
                    iconOrigin.X += 1;
                    iconOrigin.Y += 1;
                }
                //绘制图片。
                skImageState imgState = skImageState.OneState;
                Image iconImage = null;
                // Check and Radio pick the state-specific image for the current mouse state when
                // one exists. Only mIcon and mIconCheck are drawn as frame strips using
                // mIconState.
                switch (mButtonStyle)
                {
                    case skButtonStyle.Check:    //多选按钮
                        if (mChecked)
                        {                  //如果被选择
                            if (mMouseState == skMouseState.MouseHover && mIconCheckHover != null)
                            {
                                iconImage = mIconCheckHover;
                            }
                            else if (mMouseState == skMouseState.MouseDown && mIconCheckDown != null)
                            {
                                iconImage = mIconCheckDown;
                            }
                            else if (mMouseState == skMouseState.MouseLeave && mIconCheckLeave != null)
                            {
                                iconImage = mIconCheckLeave;
                            }
                            else
                            {
                                iconImage = mIconCheck;
                                imgState = mIconState;
                            }
                        }
                        else if (!mChecked)
                        {                             //如果没有被选择
                            if (mMouseState == skMouseState.MouseHover && mIconHover != null)
                            {
                                iconImage = mIconHover;
                            }
                            else if (mMouseState == skMouseState.MouseDown && mIconDown != null)
                            {
                                iconImage = mIconDown;
                            }
                            else if (mMouseState == skMouseState.MouseLeave && mIconLeave != null)
                            {
                                iconImage = mIconLeave;
                            }
                            else
                            {
                                iconImage = mIcon;
                                imgState = mIconState;
                            }
                        }
                        if (iconImage == null)
                        {
                            // With no custom image, the built-in check or uncheck image is drawn
                            // as a four-frame strip, whatever mIconState holds.
                            iconImage = (!mChecked ? this.mSystemUncheck : this.mSystemCheck);
                            imgState = skImageState.FourState;
                        }
                        break;
                    case skButtonStyle.Radio:    //单选按钮(就是圆形)
                        if (mChecked)
                        {                  //如果被选择
                            if (mMouseState == skMouseState.MouseHover && mIconCheckHover != null)
                            {
                                iconImage = mIconCheckHover;
                            }
                            else if (mMouseState == skMouseState.MouseDown && mIconCheckDown != null)
                            {
                                iconImage = mIconCheckDown;
                            }
                            else if (mMouseState == skMouseState.MouseLeave && mIconCheckLeave != null)
                            {
                                iconImage = mIconCheckLeave;
                            }
                            else if (mIconCheck != null)
                            {
                                iconImage = mIconCheck;
                                imgState = mIconState;
                            }
                            else if (mRadioCheck != null)
                            {
                                iconImage = mRadioCheck;
                            }
                        }
                        else if (!mChecked)
                        {                             //如果没有被选择
                            if (mMouseState == skMouseState.MouseHover && mIconHover != null)
                            {
                                iconImage = mIconHover;
                            }
                            else if (mMouseState == skMouseState.MouseHover && mRadioUncheckHover != null)
                            {   //单选按钮如果没有设置Icon，则使用单选按钮的图片。
                                iconImage = mRadioUncheckHover;
                            }
                            else if (mMouseState == skMouseState.MouseDown && mIconDown != null)
                            {
                                iconImage = mIconDown;
                            }
                            else if (mMouseState == skMouseState.MouseLeave && mIconLeave != null)
                            {
                                iconImage = mIconLeave;
                            }
                            else if (mIcon != null)
                            {
                                iconImage = mIcon;
                                imgState = mIconState;
                            }
                            else if (mRadioUncheck != null)
                            {   //单选按钮如果没有设置Icon，则使用单选按钮的图片。
                                iconImage = mRadioUncheck;
                            }
                        }
                        break;
                    default:    //其它类型的按钮。
                        // For other styles, the read-only image comes first and is drawn with
                        // mIconState; after that the chain follows the mouse state.
                        if (mReadOnly && mIconReadOnly != null)
                        {     //设置为只读
                            iconImage = mIconReadOnly;
                            imgState = mIconState;
                        }
                        else if (mMouseState == skMouseState.MouseHover && mIconHover != null)
                        {
                            iconImage = mIconHover;
                        }
                        else if (mMouseState == skMouseState.MouseDown && mIconDown != null)
                        {
                            iconImage = mIconDown;
                        }
                        else if (mMouseState == skMouseState.MouseLeave && mIconLeave != null)
                        {
                            iconImage = mIconLeave;
                        }
                        else if (mIcon != null)
                        {
                            iconImage = mIcon;
                            imgState = mIconState;
                        }
                        break;
                }
                //根据mMouseState返回修正的鼠标状态。本按钮为单选、多选按钮。按钮模式为两状态，显示图片时，根据选择状态显示。其排列方式为：横向布局、仅两行图片，2按钮、手型鼠标光标。图片为有鼠标进入、选择的状态图片。
                skMouseState mouseState = this.mMouseState;
                // This override applies only to the Check style with TwoState. The same adjusted
                // state is also used for the corner image below.
                if (mButtonStyle == skButtonStyle.Check && skIconState == skImageState.TwoState)
                {
                    mouseState = mChecked ? skMouseState.MouseHover : skMouseState.MouseLeave;
                }
                // mIconOffset moves the final rectangle. The result is kept for the icon border,
                // the text-width option and the next paint.
                this.mIconRect = new System.Drawing.Rectangle(iconOrigin.X + this.mIconOffset.X, iconOrigin.Y + this.mIconOffset.Y, iconSize.Width, iconSize.Height);
                skGuiHelper.DrawImage(g, this.mIconRect, skSplit.Empty, iconImage, CheckEnable(), mouseState, imgState, skImageLayout.Horizontal);
                //只读时绘制图片外延。
                if (mReadOnly && mIconReadOnlyShadow != null)
                {
                    skGuiHelper.DrawImage(g, mIconReadOnlyShadow, new Rectangle(mIconRect.Location, iconSize));
                }
                if (mIconCorner != null)
                {   //如果图标图片上的角图标存在
                    Size cornerSize = mIconCornerSize;
                    if (cornerSize.IsEmpty)
                    {    //如果角图标大小未定义，则使用图片的真实大小。
                        // With no corner size set, the image's own size is written back to
                        // mIconCornerSize, so later paints reuse it even if the image changes.
                        this.mIconCornerSize = mIconCorner.Size;
                        cornerSize = mIconCornerSize;
                    }
                    //强制修改大小，避免图标过大。
                    if (cornerSize.Width > mIconRect.Width / 2)
                    {
                        cornerSize.Width = mIconRect.Width / 2;
                    }
                    if (cornerSize.Height > mIconRect.Height / 2)
                    {
                        cornerSize.Height = mIconRect.Height / 2;
                    }
                    int x = mIconRect.X;
                    int y = mIconRect.Y;
                    int w = mIconRect.Width;
                    int h = mIconRect.Height;
                    int cornerX = x;                                     //图标角的显示区域的左侧X位置。
                    int cornerY = y;                                     //图标角的显示区域的顶部Y位置。
                    // TopLeft, and any value not listed, keep the icon's top-left corner. Example:
                    // BottomRight on icon (10, 10, 32, 32) with a 16 by 10 corner gives (26, 32).
                    switch (mIconCornerAlign)
                    {
                        case skImageAlignment.Center:        //在中间
                            cornerX = x + (w - cornerSize.Width) / 2;
                            cornerY = y + (h - cornerSize.Height) / 2;
                            break;
                        case skImageAlignment.Top:           //在上水平中间
                            cornerX = x + (w - cornerSize.Width) / 2;
                            break;
                        case skImageAlignment.TopLeft:
                            break;
                        case skImageAlignment.TopRight:
                            cornerX = x + w - cornerSize.Width;
                            break;
                        case skImageAlignment.Left:
                            cornerY = y + (h - cornerSize.Height) / 2;
                            break;
                        case skImageAlignment.Bottom:
                            cornerX = x + (w - cornerSize.Width) / 2;
                            cornerY = y + h - cornerSize.Height;
                            break;
                        case skImageAlignment.BottomLeft:
                            cornerY = y + h - cornerSize.Height;
                            break;
                        case skImageAlignment.BottomRight:
                            cornerX = x + w - cornerSize.Width;
                            cornerY = y + h - cornerSize.Height;
                            break;
                        case skImageAlignment.Right:
                            cornerX = x + w - cornerSize.Width;
                            cornerY = y + (h - cornerSize.Height) / 2;
                            break;
                    }
                    cornerX += mIconCornerOffset.X;
                    cornerY += mIconCornerOffset.Y;
                    Rectangle rectCorner = new Rectangle(cornerX, cornerY, cornerSize.Width, cornerSize.Height);
                    skGuiHelper.DrawImage(g, rectCorner, skSplit.Empty, mIconCorner, CheckEnable(), mouseState, imgState, skImageLayout.Horizontal);
                }
                // 绘制图片外延。
                if (mShowIconShadow)
                {
                    Rectangle rectShadow = mIconRect;
                    // A non-positive size component falls back to the icon's size. Example: offset
                    // (0, 4) and size (0, 8) on icon (10, 10, 32, 32) give (10, 14, 32, 8).
                    if (!mIconShadowOffset.IsEmpty || !mIconShadowSize.IsEmpty)
                    {    //如果外延的矩形区指定了偏移或大小。
                        int x = rectShadow.X + mIconShadowOffset.X;
                        int y = rectShadow.Y + mIconShadowOffset.Y;
                        int w = mIconShadowSize.Width <= 0 ? rectShadow.Width : mIconShadowSize.Width;
                        int h = mIconShadowSize.Height <= 0 ? rectShadow.Height : mIconShadowSize.Height;
                        rectShadow = new Rectangle(x, y, w, h);
                    }
                    skGuiHelper.DrawImage(g, rectShadow, skSplit.Empty, mIconShadow, true, skMouseState.MouseLeave, skImageState.OneState, skImageLayout.Horizontal);
                }
            }
            //遮罩绘制
            if (!mIconBorderRadius.IsEmpty)
            {   //如果需要边线
                Color penColor = mIconBorderStrokeColor;
                Color brushColor = mIconBorderFillColor;
                if (mMouseState == skMouseState.MouseHover)
                {   //如果鼠标进入。
                    if (mIconBorderStrokeColorHover != Color.Empty)
                    {
                        penColor = mIconBorderStrokeColorHover;
                    }
                    if (mIconBorderFillColorHover != Color.Empty)
                    {
                        brushColor = mIconBorderFillColorHover;
                    }
                }
                else if (mMouseState == skMouseState.MouseDown)
                {    //如果鼠标按下
                    if (mIconBorderStrokeColorDown != Color.Empty)
                    {
                        penColor = mIconBorderStrokeColorDown;
                    }
                    if (mIconBorderFillColorDown != Color.Empty)
                    {
                        brushColor = mIconBorderFillColorDown;
                    }
                }
                skGuiHelper.FillRoundRect(g, mIconRect, skBorderType.Round, this.mIconBorderRadius, this.skBorderWidth, penColor, brushColor);
            }
            //绘制角标，如果存在的话
            if (this.mBadgeNumber > 0 || !string.IsNullOrEmpty(mBadgeNumberString))
            {
                string strNum;
                if (!string.IsNullOrEmpty(this.mBadgeNumberString))
                {
                    strNum = this.mBadgeNumberString;
                }
                else
                {
                    strNum = this.mBadgeNumber.ToString();
                }
                Size size = skGuiHelper.MeasureText(strNum, this.mBadgeFont);
                //角标显示区的矩形区。其大小为角标文本大小、角标图片大小。
                int w = 0;
                int h = 0;
                int x = 0;
                int y = 0;
                // Without an image, the area is the measured text. With one, it is the text width
                // plus the image width at the image's height; for example "12" measured as 14 by
                // 13 with a 20 by 18 image gives 34 by 18.
                if (this.mBadgeImage == null)
                {   //如果角标图片为空
                    w = size.Width;
                    h = size.Height;
                }
                else
                {
                    w = size.Width + this.mBadgeImage.Size.Width;
                    h = this.mBadgeImage.Size.Height;
                }
                // Right-aligned inside the padding and centered vertically. Example: a 100 by 30
                // cell, padding 4 and a 34 by 18 area give (62, 6).
                x = this.Width - padding.Right - w;
                y = padding.Top + (this.Height - padding.Vertical - h) / 2;
                Rectangle rectBadge = new Rectangle(x, y, w, h);
                //如果角标图片存在，绘制角标图片，否则需要自己绘制角标图标。
                if (this.mBadgeImage != null)
                {   //如果角标图片存在
                    // The image is stretched over the whole badge area through mBadgeSplit, so its
                    // edges keep their size while the middle grows with the text.
                    skGuiHelper.DrawImage(g, rectBadge, this.mBadgeSplit, this.mBadgeImage, true, skMouseState.MouseLeave, skImageState.OneState, skImageLayout.Horizontal);
                }
                else
                {   //没有角标图片
                    // The select colors apply only while checked and non-empty. When no background
                    // color resolves, no background is drawn and the number appears bare.
                    Color bgColor = this.mChecked && this.mBadgeBackgroundColorSelect != Color.Empty ? this.mBadgeBackgroundColorSelect : this.mBadgeBackgroundColor;     //角标背景颜色
                    if (bgColor != Color.Empty)
                    {    //如果角标背景颜色，则绘制出背景区。
                        int bgRectDiff = this.mBadgeBackgroundDiff;   //背景矩形区比文字矩形区范围大几个像素，这样看起来效果好。
                        Rectangle bgRect = new Rectangle(rectBadge.X - bgRectDiff, rectBadge.Y - bgRectDiff, rectBadge.Width + bgRectDiff * 2, rectBadge.Height + bgRectDiff * 2);   //绘制角标背景的圆角矩形
                        skGuiHelper.FillRoundRect(g, bgRect, skBorderType.Round, this.mBadgeBackgroundRaduis, 1, bgColor, bgColor);
                    }
                }
                //绘制角标数字区。
                Color color = this.mChecked && this.mBadgeColorSelect != Color.Empty ? this.mBadgeColorSelect : this.mBadgeColor;     //图标颜色
                // The number offset moves only the text, not the image or background behind it.
                Rectangle rect = new Rectangle(rectBadge.X + this.mBadgeNumberOffset.X, rectBadge.Y + this.mBadgeNumberOffset.Y, w, h);
                skGuiHelper.DrawString(g, strNum, color, this.mBadgeFont, rect, ContentAlignment.MiddleCenter);
            }
            if (this.mShowNew && this.mImageNew != null)
            {
                int width = this.mImageNew.Size.Width;
                int height = this.mImageNew.Size.Height;
                //标识。
                int x = iconOrigin.X + iconSize.Width - (int)((float)width * 0.7f) + this.mBadgeNumberOffset.X;
                int y = iconOrigin.Y + iconSize.Height - (int)((float)height * 0.8f) - this.mBadgeNumberOffset.Y;
                skGuiHelper.DrawImage(g, this.mImageNew, new Rectangle(x, y, width, height));
            }
            if (this.mShowRedDot && this.mRedDot != null)
            {   //如果显示角标，并且角标图片存在。
                int width = this.mRedDot.Size.Width;
                int height = this.mRedDot.Size.Height;
                if (iconSize.IsEmpty)
                {   //如果没有显示图标，则按照文字显示区位置进行重新计算。文字显示区的右上角。
                    // With no icon, the dot is anchored to the top-right corner of the text
                    // rectangle, and iconSize stays empty in the formula below.
                    iconOrigin = new Point(textRect.Right - width, textRect.Top);
                }
                //标识。
                int x = iconOrigin.X + iconSize.Width - (int)((float)width * 0.7f) + this.mBadgeNumberOffset.X;
                int y = iconOrigin.Y + (int)((float)height * 0.8f) + this.mBadgeNumberOffset.Y;
                if (x + width > this.Width)
                {
                    x = this.Width - width;
                }
                if (x < 0)
                {
                    x = 0;
                }
                if (y + height > this.Height)
                {
                    y = this.Height - height;
                }
                if (y < 0)
                {
                    y = 0;
                }
                skGuiHelper.DrawImage(g, this.mRedDot, new Rectangle(x, y, width, height));
            }
            if (mShowIconMore)
            {    //如果显示右侧的Icon。
                int moreWidth = mIconMoreSize.Width;
                int moreHeight = mIconMoreSize.Height;
                int x = padding.Left;
                int y = padding.Top;
                // Center, TopLeft and any value not listed keep the icon at the top-left padding
                // corner. Example with Right, the default: a 100 by 30 cell, padding 4 and an 8 by
                // 14 icon give (88, 8).
                switch (mIconMoreAlign)
                {
                    case skImageAlignment.Top:
                        x = padding.Left + (this.Frame.Width - padding.Horizontal - moreWidth) / 2;
                        break;
                    case skImageAlignment.TopLeft:
                        break;
                    case skImageAlignment.TopRight:
                        x = this.Frame.Width - padding.Right - moreWidth;
                        break;
                    case skImageAlignment.Left:
                        y = padding.Top + (this.Frame.Height - padding.Vertical - moreHeight) / 2;
                        break;
                    case skImageAlignment.Bottom:
                        x = padding.Left + (this.Frame.Width - padding.Horizontal - moreWidth) / 2;
                        y = this.Frame.Height - padding.Bottom - moreHeight;
                        break;
                    case skImageAlignment.BottomLeft:
                        y = this.Frame.Height - padding.Bottom - moreHeight;
                        break;
                    case skImageAlignment.BottomRight:
                        x = this.Frame.Width - padding.Right - moreWidth;
                        y = this.Frame.Height - padding.Bottom - moreHeight;
                        break;
                    case skImageAlignment.Right:
                        x = this.Frame.Width - padding.Right - moreWidth;
                        y = padding.Top + (this.Frame.Height - padding.Vertical - moreHeight) / 2;
                        break;
                }
                Rectangle rectMore = new Rectangle(x, y, moreWidth, moreHeight);
                // Stored for the MoreClick hit tests in OnClick and OnMouseUp, so those tests use
                // this paint's position.
                this.mIconMoreRect = rectMore;
                skMouseState moreMouseState = rectMore.Contains(this.mMousePosition) ? this.mMouseState : skMouseState.MouseLeave;
                if (!rectMore.Contains(this.mMousePosition))
                {
                    System.Console.WriteLine(this.mMousePosition.ToString() + "不在：" + rectMore.ToString());
                }
                Image moreImage = mIconMoreIsExpand && (mIconMoreExpand != null) ? mIconMoreExpand : mIconMore;
                // Drawn with the cell's background split and with the "more" frame count, selected
                // by whether the mouse is over the icon.
                skGuiHelper.DrawImage(g, rectMore, this.mSplit, moreImage, true, moreMouseState, this.mIconMoreState, skImageLayout.Horizontal);
                if (this.mIconMoreLineStyle != skLineStyle.Normal)
                {    //如果需要绘制左右线的情况，用户显示单选菜单之类的需要状态同步。
                    GraphicsPath path = new GraphicsPath();      //左右线、斜线使用同一种笔绘制。
                    // Line1 runs from the top edge down to the icon and Line2 from the bottom edge
                    // up to it, both through the icon's horizontal center. More adds a downward
                    // chevron from the icon's top corners to its bottom center.
                    int x1 = this.mIconMoreRect.Left + this.mIconMoreRect.Width / 2;
                    //绘制左右线
                    if ((this.mIconMoreLineStyle & skLineStyle.Line1) == skLineStyle.Line1)
                    {   // 绘制第一条分割线
                        path.AddLine(new Point(x1, 0), new Point(x1, this.mIconMoreRect.Top));
                    }
                    if ((this.mIconMoreLineStyle & skLineStyle.Line2) == skLineStyle.Line2)
                    {   //绘制第二条分割线
                        path.AddLine(new Point(x1, this.Frame.Height), new Point(x1, this.mIconMoreRect.Bottom));
                    }
                    Color lineColor = (this.mMouseState == skMouseState.MouseHover && mIconMoreLineColorHover != Color.Empty) ? this.mIconMoreLineColorHover : this.mIconMoreLineColor;
                    // The chevron draws the whole path solid, including any divider lines. Without
                    // More, the path is drawn dashed with mIconMoreDashLine.
                    if ((this.mIconMoreLineStyle & skLineStyle.More) == skLineStyle.More)
                    {   //绘制斜线
                        path.AddLine(new Point(this.mIconMoreRect.Left, this.mIconMoreRect.Top), new Point(this.mIconMoreRect.Left + this.mIconMoreRect.Width / 2, this.mIconMoreRect.Bottom));
                        path.AddLine(new Point(this.mIconMoreRect.Right, this.mIconMoreRect.Top), new Point(this.mIconMoreRect.Left + this.mIconMoreRect.Width / 2, this.mIconMoreRect.Bottom));
                        skGuiHelper.DrawPath(g, path, lineColor, this.mIconMoreLineWidth, null);
                    }
                    else
                    {
                        skGuiHelper.DrawDashPath(g, path, lineColor, this.mIconMoreLineWidth, this.mIconMoreDashLine);
                    }
                    // The path is disposed after drawing, in both the solid and dashed branches.
                    path.Dispose();
                }
            }

            if (this.mShowLineWhenCheck && this.mChecked)
            {   //如果需要有当选择时底部线条，并且，处于选择状态，绘制
                if (this.mButtonStyle == skButtonStyle.Radio || this.mButtonStyle == skButtonStyle.Check)
                {   //如果是单选、多选按钮，则绘制线条
                    int borderPadding = 1;      //上下左右边界。
                    // Example: a 100 by 40 frame with a 30 by 6 bar and no padding gives x = 35
                    // and y = 40 - 6 - 0 - 1 = 33, one pixel above the bottom edge.
                    int x = (this.Frame.Width - this.mLineWidth - padding.Horizontal) / 2;
                    int y = this.Frame.Height - this.mLineHeight - padding.Bottom - borderPadding;
                    Rectangle rectLine = new Rectangle(x, y, this.mLineWidth, this.mLineHeight);
                    skGuiHelper.FillRoundRect(g, rectLine, skBorderType.Round, this.mLineRadius, borderPadding, this.mLineColor, this.mLineColor);
                }
            }
        }

        /// <summary>
        /// 绘制按钮。
        /// </summary>
        /// <param name="g"></param>
        /// <param name="btn"></param>
        public static void DrawButton(Graphics g, skCellButton btn, Rectangle rectBg)
        {
            // DrawButton renders another button's background, text, tip and icon into rectBg from
            // its public properties and its GetIconSize and GetTextColor results; a null or
            // invisible button draws nothing.
            if (btn == null || !btn.Visible)
            {
                return;
            }
            if (rectBg.IsEmpty)
            {   //如果背景图的显示矩形大小为空，则使用控件大小进行绘制图标。
                // An empty target rectangle falls back to the button's own Frame.
                rectBg = btn.Frame;
            }
            //绘制背景。
            skGuiHelper.DrawImage(g, rectBg, btn.skSplit, btn.skBackgroundImage, btn.CheckEnable(), btn.skMouseState, btn.skBackgroundImageState, skImageLayout.Horizontal);
            Size iconSize = btn.GetIconSize();    //获取图标的大小。
            Size sizeTextAndTip = Size.Empty; //文本和提示的总大小。
            Size sizeText = Size.Empty; //文本的大小。
            Size sizeTip = Size.Empty;  //提示文字的大小。
            Color textColor = btn.GetTextColor();    //获取字的颜色。
            // Both measurements may wrap within rectBg. Nothing is truncated, and the countdown
            // suffix is not added.
            sizeText = btn.skText.Length > 0 ? skGuiHelper.MeasureString(g, btn.skText, btn.skTextFont, rectBg, ContentAlignment.MiddleCenter) : Size.Empty;    //文字可以跨行。
            sizeTip = !string.IsNullOrEmpty(btn.skToolTip) ? skGuiHelper.MeasureString(g, btn.skToolTip, btn.skToolTipFont, rectBg, ContentAlignment.MiddleCenter) : Size.Empty;    //提示的文字长度不可以是一行，可以有换行。
            // Unlike OnPaint, this uses skToolTip directly, so the check-state tip is never shown
            // here.
            if (btn.skShowToolTipOnButton && btn.skToolTip.Length > 0)
            {   //如果显示按钮上的提示。
                int w = 0;
                int h = sizeText.Height + btn.skTextPlaceTip + sizeTip.Height;
                if (sizeText.Width > sizeTip.Width)
                {
                    w = sizeText.Width;
                }
                else
                {
                    w = sizeTip.Width;
                }
                sizeTextAndTip = new Size(w, h);
            }
            else
            {
                sizeTextAndTip = sizeText;
            }
            //根据mIconAlign、mIconPlaceText返回文字显示的矩形区域。
            Rectangle textRect = skGuiHelper.CalcTextRect(rectBg, iconSize, btn.skIconAlign, btn.Padding, sizeTextAndTip, btn.skIconPlaceText, btn.skUpToDownWhenCenter, btn.skIconBeforeText);
            //根据mTextMouseDownPlace返回文字显示的矩形区域。
            if (btn.skMouseState == skMouseState.MouseDown && btn.Enabled)
            {    //仅对鼠标按下、并激活的按钮起作用。
                textRect.Y -= btn.skTextMouseDownPlace;
            }
            // Stored on the button before the tip splits the rectangle, so skTextRect covers text
            // and tip together.
            btn.skTextRect = textRect;
            //有提示的显示方式：
            if (btn.skShowToolTipOnButton && btn.skToolTip.Length > 0)
            {
                //根据高度，文字和提示文字高度的比例确定文字显示的高度，和提示显示区的高度。
                int tipRectH = (int)Math.Ceiling((float)(textRect.Height - btn.skTextPlaceTip) * ((float)sizeTip.Height / (float)(sizeText.Height + sizeTip.Height)));   //提示显示区高度。
                int textRectH = (int)Math.Ceiling((float)(textRect.Height - btn.skTextPlaceTip) * ((float)sizeText.Height / (float)(sizeText.Height + sizeTip.Height)));   //文字显示区高度。
                // The tip band starts below the text band plus the gap, using the same
                // proportional split of heights as OnPaint.
                Rectangle toolTipRect = new Rectangle(textRect.Left, textRect.Top + textRectH + btn.skTextPlaceTip, textRect.Width, tipRectH);      //提示在按钮上显示区域。
                // Assigning through the property also runs its setter, which calls AdjustSize and
                // sets NeedsDisplay on btn every time a button is drawn.
                btn.skShowToolTip = sizeTip.Width > toolTipRect.Width;
                skGuiHelper.DrawString(g, btn.skToolTip, btn.skToolTipColor, btn.skToolTipFont, toolTipRect, btn.skTextAlign);
                textRect = new Rectangle(textRect.Left, textRect.Top, textRect.Width, textRectH);      //文字显示区。
            }
            else
            {
                btn.skShowToolTip = false;
            }
            //绘制文字和提示。
            if (btn.skShadow && btn.CheckEnable())
            {   //如果需要文字外延。
                Rectangle rectShadow = new Rectangle(textRect.Left + btn.skShadowOffset.X, textRect.Top - btn.skShadowOffset.Y, textRect.Width, textRect.Height);    //需要外延的矩形区。
                skGuiHelper.DrawString(g, btn.skText, btn.skShadowColor, btn.skTextFont, rectShadow, btn.skTextAlign);
            }
            if (btn.skTheSameWidthOfTextAndIcon)
            {
                // skIconRect still holds the value from the previous DrawButton call, because it
                // is written only further down.
                textRect = new Rectangle(btn.skIconRect.Left, textRect.Top, btn.skIconRect.Width, textRect.Height);
            }
            skGuiHelper.DrawString(g, btn.skText, textColor, btn.skTextFont, textRect, btn.skTextAlign);
            //根据mIconAlign、mIconPlaceText返回图标显示区的左上原点。
            Point iconOrigin = skGuiHelper.CalcImageOrigin(rectBg, iconSize, btn.skIconAlign, btn.Padding, sizeTextAndTip, btn.skIconPlaceText, btn.skUpToDownWhenCenter, btn.skIconBeforeText);
            if (!iconSize.IsEmpty)
            {    //如果图标不是空
                // Unlike OnPaint, the hover shift here requires CheckEnable, so a read-only button
                // does not shift.
                if (btn.skMouseState == skMouseState.MouseHover && btn.skAdriftIconWhenHover && btn.CheckEnable())
                {   //图片向右下偏移一像素显示。
                    iconOrigin.X += 1;
                    iconOrigin.Y += 1;
                }
                //绘制图片。
                skImageState imgState = skImageState.OneState;
                Image iconImage = null;
                // One image chain is used for every style. It follows OnPaint's chain for plain
                // buttons, with no check-state images and no built-in radio or check fallbacks.
                if (btn.skReadOnly && btn.skIconReadOnly != null)
                {     //设置为只读
                    iconImage = btn.skIconReadOnly;
                    imgState = btn.skIconState;
                }
                else if (btn.skMouseState == skMouseState.MouseHover && btn.skIconHover != null)
                {
                    iconImage = btn.skIconHover;
                }
                else if (btn.skMouseState == skMouseState.MouseDown && btn.skIconDown != null)
                {
                    iconImage = btn.skIconDown;
                }
                else if (btn.skMouseState == skMouseState.MouseLeave && btn.skIconLeave != null)
                {
                    iconImage = btn.skIconLeave;
                }
                else if (btn.skIcon != null)
                {
                    iconImage = btn.skIcon;
                    imgState = btn.skIconState;
                }
                // The icon rectangle is written back to btn.skIconRect, which the text-width
                // option reads on the next call.
                btn.skIconRect = new Rectangle(iconOrigin.X + btn.skIconOffset.X, iconOrigin.Y + btn.skIconOffset.Y, iconSize.Width, iconSize.Height);
                skGuiHelper.DrawImage(g, btn.skIconRect, skSplit.Empty, iconImage, btn.CheckEnable(), btn.skMouseState, imgState, skImageLayout.Horizontal);
                //绘制只读图片外延。
                if (btn.skIconReadOnlyShadow != null)
                {
                    skGuiHelper.DrawImage(g, btn.skIconReadOnlyShadow, new Rectangle(btn.skIconRect.Location, iconSize));
                }
            }
        }
    }
}
