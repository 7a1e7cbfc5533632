namespace quameVik.CoreModule
{
    using quameVik.Components;
    using System;
    using System.Drawing;
    using System.Windows.Forms;

    /// <summary>
    /// Skinnable button built on skControlBorder. It covers plain, check and radio styles,
    /// per-state icons, colours and backgrounds, tooltips, badges, a red dot, a "more" icon and a
    /// countdown that writes into the text.
    /// </summary>
    public class skButton : skControlBorder
    {
        /// <summary>
        /// Meant for subscribers who react to the checked state changing. SetCheckStatusNoEvent
        /// exists for changes that should not reach these subscribers.
        /// </summary>
        public event EventHandler CheckedChanged;

        /// <summary>
        /// Separate from Click so that the "more" icon area can be handled on its own.
        /// mIconMoreRect holds that area.
        /// </summary>
        public event EventHandler MoreClick;

        /// <summary>
        /// Separate from Click so that the close area can be handled on its own. mCloseRect holds
        /// that area.
        /// </summary>
        public event EventHandler CloseClick;

        /// <summary>
        /// Backing field for skChecked. In a named group, at most one button is meant to hold true
        /// at a time.
        /// </summary>
        protected bool mChecked;
        /// <summary>
        /// When true, clicking a checked button again is meant to uncheck it. When false, a second
        /// click leaves it checked.
        /// </summary>
        protected bool mCanCheckedCancel;
        protected int mClosePlaceText;
        protected System.Drawing.Size mCloseSize;
        /// <summary>
        /// Buttons that share this name form one group in which only one button may be checked.
        /// </summary>
        protected string mGroupName;

        protected skButtonStyle mButtonStyle;
        protected System.Drawing.Image mSystemCheck;
        protected System.Drawing.Image mSystemUncheck;
        protected System.Drawing.Image mRadioCheck;
        protected System.Drawing.Image mRadioUncheck;
        protected System.Drawing.Image mRadioUncheckHover;
        protected bool mReadOnly;
        protected bool mUpToDownWhenCenter;
        protected bool mIconBeforeText;
        protected bool mShowLineWhenCheck;
        protected string mText;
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
        protected bool mIsLinkLabel;
        protected System.Drawing.Color mLineColor;
        protected int mLineWidth;
        protected int mLineHeight;
        protected skBorderRadius mLineRadius;

        /// <summary>
        /// Per-state background images. The plain set is used when the button is unchecked and the
        /// Check set when it is checked.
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
        protected skImageState mIconState;
        protected Size mIconSize;
        /// <summary>
        /// mIcon and mIconCheck are the defaults for the unchecked and checked states. The
        /// per-state images below refine them for leave, hover and down.
        /// </summary>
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
        /// Layout rectangles for the icon, text and close area. They are recomputed during sizing
        /// and read when painting and hit-testing.
        /// </summary>
        protected Rectangle mIconRect;
        protected Rectangle mTextRect;
        protected Rectangle mCloseRect;
        protected int mIconPlaceText;
        protected int mMorePlaceText;
        protected bool mShowIconMore;
        protected System.Drawing.Size mIconMoreSize;
        protected System.Drawing.Image mIconMore;
        protected skImageState mIconMoreState;
        /// <summary>
        /// Hit area of the "more" icon. It lets a click there be told apart from a click on the
        /// rest of the button.
        /// </summary>
        protected System.Drawing.Rectangle mIconMoreRect;
        protected skImageAlignment mIconMoreAlign;

        protected skLineStyle mIconMoreLineStyle;
        /// <summary>
        /// Dash pattern, in units of line width, used only when the "more" line style is dashed. It
        /// follows the System.Drawing.Pen.DashPattern rules, so every entry must be greater than
        /// zero.
        /// </summary>
        protected float[] mIconMoreDashLine;
        protected System.Drawing.Color mIconMoreLineColor;
        protected System.Drawing.Color mIconMoreLineColorHover;
        protected int mIconMoreLineWidth;

        protected System.Drawing.Image mIconToolTip;
        protected System.Drawing.Size mIconToolTipSize;
        protected int mIconToolTipPlaceText;
        protected bool mAdriftIconWhenHover;

        protected string mTextTip;
        protected string mToolTip;
        protected string mToolTipCheck;
        protected System.Drawing.Color mToolTipColor;
        protected System.Drawing.Color mToolTipBackgroundColor;
        protected System.Drawing.Font mToolTipFont;
        protected System.Drawing.ContentAlignment mToolTipAlign;
        protected bool mShowToolTipOnButton;
        protected int mTextPlaceTip;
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
        /// Count shown on the badge. mBadgeNumberOffset shifts where it is drawn.
        /// </summary>
        protected int mBadgeNumber;
        protected System.Drawing.Point mBadgeNumberOffset;
        protected System.Drawing.Image mBadgeImage;
        protected System.Drawing.Size mBadgeSize;
        protected skSplit mBadgeSplit;
        protected bool mShowRedDot;
        protected System.Drawing.Image mRedDot;
        protected bool mShowNew;
        protected System.Drawing.Image mImageNew;
        /// <summary>
        /// Number of seconds the countdown starts from.
        /// </summary>
        protected int mTimerCountdownNumber;
        /// <summary>
        /// Tick length for mTimer in milliseconds.
        /// </summary>
        protected int mTimerInterval;
        /// <summary>
        /// System.Timers.Timer raises Elapsed on a thread-pool thread unless SynchronizingObject is
        /// set. Text or layout changes made from OnTimerElapsed must therefore be marshalled to the
        /// UI thread with Invoke or BeginInvoke.
        /// </summary>
        protected System.Timers.Timer mTimer;
        /// <summary>
        /// Inner tbButton whose Click is routed to OnInnerButtonClick.
        /// </summary>
        private quameVik.Components.tbButton mInnerButton;
        /// <summary>
        /// Holds the button text while the countdown overwrites skText, so the text can be put back
        /// when the countdown ends.
        /// </summary>
        private string mTextTemp;

        public skButton()
        {
        }

        /// <summary>
        /// Returns true, so the base class is told this control refreshes automatically.
        /// </summary>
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
                return 0;
            }
            set
            {
            }
        }

        /// <summary>计时文本存储</summary>
        public string skTextTemp
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>
        /// Selects a preset button type. skUseDefaultIcon only applies when this is the common
        /// button type.
        /// </summary>
        public skButtonType skButtonType
        {
            get
            {
                return default(skButtonType);
            }
            set
            {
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
                return true;
            }
            set
            {
            }
        }

        /// <summary>文字和图标是否等宽，比如导航按钮，需要这三个按钮等宽，需要该属性都设为true</summary>
        public bool skTheSameWidthOfTextAndIcon
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        /// <summary>组名，选择状态下，只允许一个组下的按钮处于选择状态</summary>
        public string skGroupName
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>是否选中</summary>
        public virtual bool skChecked
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        /// <summary>再次单击选中按钮，是否取消其选中状态。</summary>
        public virtual bool skCanCheckedCancel
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        /// <summary>
        /// Chooses between the plain, check and radio styles. mSystemCheck, mSystemUncheck and the
        /// mRadio images are the glyphs for the check and radio styles.
        /// </summary>
        public skButtonStyle skButtonStyle
        {
            get
            {
                return default(skButtonStyle);
            }
            set
            {
            }
        }

        /// <summary>按钮的上的文字</summary>
        public string skText
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public bool UseLabel
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        /// <summary>按钮正常状态下的字体颜色，</summary>
        public System.Drawing.Color skTextColor
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>按钮选中状态的文字颜色</summary>
        public System.Drawing.Color skTextColorCheck
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>鼠标掠过按钮时下文字颜色</summary>
        public System.Drawing.Color skTextColorHover
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>按钮按下时文字的颜色</summary>
        public System.Drawing.Color skTextColorDown
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>按钮不可用时文字的颜色</summary>
        public System.Drawing.Color skTextColorDisable
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>选择状态下，鼠标掠过按钮时下文字颜色</summary>
        public System.Drawing.Color skTextColorCheckHover
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>选择状态下，按钮按下时文字的颜色</summary>
        public System.Drawing.Color skTextColorCheckDown
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>选择状态下，按钮不可用时文字的颜色</summary>
        public System.Drawing.Color skTextColorCheckDisable
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>线框的颜色</summary>
        public System.Drawing.Color skLineColor
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>线框的宽度, 当右画线框的宽度大于0时绘制按钮的"线框"。</summary>
        public int skLineWidth
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }

        /// <summary>线框的线条粗细, 小于1绘制实线，大于1绘制虚线，虚线的刻度为线条的粗细。</summary>
        public int skLineHeight
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }

        /// <summary>线框形状</summary>
        public skBorderRadius skLineRaduis
        {
            get
            {
                return default(skBorderRadius);
            }
            set
            {
            }
        }

        /// <summary>文字位置</summary>
        public System.Drawing.ContentAlignment skTextAlign
        {
            get
            {
                return default(System.Drawing.ContentAlignment);
            }
            set
            {
            }
        }

        /// <summary>字体</summary>
        public System.Drawing.Font skTextFont
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public bool skIsLinkLabel
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        /// <summary>当鼠标左键按下时离文字可移动的位置</summary>
        public int skTextMouseDownPlace
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }

        /// <summary>当鼠标悬停时可移动的文字的位置</summary>
        public int skTextPlaceTip
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }

        /// <summary>显示范围不够时结尾是否有省略号。</summary>
        public bool skEndEllipsis
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        /// <summary>是否显示文字阴影</summary>
        public bool skShadow
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        /// <summary>文字阴影颜色</summary>
        public System.Drawing.Color skShadowColor
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>文字阴影偏绾</summary>
        public System.Drawing.Point skShadowOffset
        {
            get
            {
                return default(System.Drawing.Point);
            }
            set
            {
            }
        }

        /// <summary>背景的显示方式</summary>
        public skImageState skBackgroundImageState
        {
            get
            {
                return default(skImageState);
            }
            set
            {
            }
        }

        /// <summary>默认背景</summary>
        public System.Drawing.Image skBackgroundImageLeave
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>鼠标掠过按钮时的背景</summary>
        public System.Drawing.Image skBackgroundImageHover
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>鼠标按下时的按钮背景</summary>
        public System.Drawing.Image skBackgroundImageDown
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>按钮在选择状态下的背景图片</summary>
        public System.Drawing.Image skBackgroundImageCheckLeave
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>按钮在选择状态时，鼠标掠过时的背景图片</summary>
        public System.Drawing.Image skBackgroundImageCheckHover
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>按钮在选择状态时，鼠标按下时的背景图片</summary>
        public System.Drawing.Image skBackgroundImageCheckDown
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>使用颜色填充图标的边框颜色，如果为空或透明，则不绘制</summary>
        public System.Drawing.Color skIconBorderStrokeColor
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>鼠标掠过按钮时，使用颜色填充图标的边框颜色，如果为空或透明，则不绘制</summary>
        public System.Drawing.Color skIconBorderStrokeColorHover
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>鼠标按下按钮时，使用颜色填充图标的边框颜色，如果为空或透明，则不绘制</summary>
        public System.Drawing.Color skIconBorderStrokeColorDown
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>使用颜色填充的图标背景颜色，如果为空或透明，则不绘制</summary>
        public System.Drawing.Color skIconBorderFillColor
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>鼠标掠过按钮时，使用颜色填充的图标背景颜色，如果为空或透明，则不绘制</summary>
        public System.Drawing.Color skIconBorderFillColorHover
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>鼠标按下按钮时，使用颜色填充的图标背景颜色，如果为空或透明，则不绘制</summary>
        public System.Drawing.Color skIconBorderFillColorDown
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>图标边框形状</summary>
        public skBorderRadius skIconBorderRadius
        {
            get
            {
                return default(skBorderRadius);
            }
            set
            {
            }
        }

        /// <summary>是否展示图标，清空图标相关属性也可以不展示图标</summary>
        public bool skShowIcon
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        /// <summary>默认图标</summary>
        public System.Drawing.Image skIcon
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>图标尺寸，为空则和图片同宽高</summary>
        public System.Drawing.Size skIconSize
        {
            get
            {
                return default(System.Drawing.Size);
            }
            set
            {
            }
        }

        /// <summary>待机时图标</summary>
        public System.Drawing.Image skIconLeave
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>鼠标掠过按钮时的图标</summary>
        public System.Drawing.Image skIconHover
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>鼠标按下按钮时的图标</summary>
        public System.Drawing.Image skIconDown
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>按钮在选中状态下的默认图标</summary>
        public System.Drawing.Image skIconCheck
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>按钮处于选中状态、待机时显示的图标</summary>
        public System.Drawing.Image skIconCheckLeave
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>按钮处于选中状态、鼠标滑过时显示的图标</summary>
        public System.Drawing.Image skIconCheckHover
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>按钮处于选中状态、鼠标按下时显示的图标</summary>
        public System.Drawing.Image skIconCheckDown
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>按钮不可用时显示的图片</summary>
        public System.Drawing.Image skIconReadOnly
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public System.Drawing.Image skIconReadOnlyShadow
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>图片的阴影</summary>
        public System.Drawing.Image skIconShadow
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>图片阴影分割线</summary>
        public string skIconShadowSplit
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>图片的阴影偏移量</summary>
        public System.Drawing.Point skIconShadowOffset
        {
            get
            {
                return default(System.Drawing.Point);
            }
            set
            {
            }
        }

        /// <summary>图片阴影尺寸</summary>
        public System.Drawing.Size skIconShadowSize
        {
            get
            {
                return default(System.Drawing.Size);
            }
            set
            {
            }
        }

        /// <summary>是否展示图片阴影。</summary>
        public bool skShowIconShadow
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        /// <summary>图片显示模式，见枚举ImageState</summary>
        public skImageState skIconState
        {
            get
            {
                return default(skImageState);
            }
            set
            {
            }
        }

        /// <summary>图片的位置，</summary>
        public skImageAlignment skIconAlign
        {
            get
            {
                return default(skImageAlignment);
            }
            set
            {
            }
        }

        /// <summary>图片的偏移量</summary>
        public System.Drawing.Point skIconOffset
        {
            get
            {
                return default(System.Drawing.Point);
            }
            set
            {
            }
        }

        /// <summary>文字的偏移量</summary>
        public int skIconPlaceText
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }

        /// <summary>更多图标偏移量</summary>
        public int skMorePlaceText
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }

        /// <summary>展示更多图标</summary>
        public bool skShowIconMore
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        /// <summary>更多的图标</summary>
        public System.Drawing.Image skIconMore
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>图标尺寸</summary>
        public System.Drawing.Size skIconMoreSize
        {
            get
            {
                return default(System.Drawing.Size);
            }
            set
            {
            }
        }

        /// <summary>图片显示方式</summary>
        public skImageState skIconMoreState
        {
            get
            {
                return default(skImageState);
            }
            set
            {
            }
        }

        /// <summary>图片的位置</summary>
        public skImageAlignment skIconMoreAlign
        {
            get
            {
                return default(skImageAlignment);
            }
            set
            {
            }
        }

        /// <summary>线的类型</summary>
        public skLineStyle skIconMoreLineStyle
        {
            get
            {
                return default(skLineStyle);
            }
            set
            {
            }
        }

        /// <summary>虚线样式，当BorderStyle为虚线时有效</summary>
        public float[] skIconMoreDashLine
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>线条宽度</summary>
        public int skIconMoreLineWidth
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }

        /// <summary>线条的颜色</summary>
        public System.Drawing.Color skIconMoreLineColor
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>鼠标掠过时线的颜色</summary>
        public System.Drawing.Color skIconMoreLineColorHover
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>提示文字的图标</summary>
        public System.Drawing.Image skIconToolTip
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>提示文字的图标尺寸</summary>
        public System.Drawing.Size skIconToolTipSize
        {
            get
            {
                return default(System.Drawing.Size);
            }
            set
            {
            }
        }

        /// <summary>提示文字和图标之间的偏移量</summary>
        public int skIconToolTipPlaceText
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }

        /// <summary>提示文字</summary>
        public string skToolTip
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>选中状态下的提示文字</summary>
        public string skToolTipCheck
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>提示文字的颜色</summary>
        public System.Drawing.Color skToolTipColor
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>提示文字背景色</summary>
        public System.Drawing.Color skToolTipBackgroundColor
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        /// <summary>体提示文字的字体</summary>
        public System.Drawing.Font skToolTipFont
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>提示文字位置</summary>
        public System.Drawing.ContentAlignment skToolTipAlign
        {
            get
            {
                return default(System.Drawing.ContentAlignment);
            }
            set
            {
            }
        }

        /// <summary>提示文字以浮层方式显示在按钮后</summary>
        public bool skShowToolTipOnButton
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        /// <summary>鼠标移动到按钮上，是否会延按钮的显示方向挪动</summary>
        public bool skAdriftIconWhenHover
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        public bool skShowNew
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        public bool skShowRedDot
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        public int skBadgeNumber
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }

        public System.Drawing.Point skBadgeNumberOffset
        {
            get
            {
                return default(System.Drawing.Point);
            }
            set
            {
            }
        }

        public System.Drawing.Color skBadgeColor
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        public System.Drawing.Color skBadgeBackgroundColor
        {
            get
            {
                return default(System.Drawing.Color);
            }
            set
            {
            }
        }

        public System.Drawing.Font skBadgeFont
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public System.Drawing.Image skBadgeImage
        {
            get
            {
                return null;
            }
            set
            {
            }
        }

        public skSplit skBadgeSplit
        {
            get
            {
                return default(skSplit);
            }
            set
            {
            }
        }

        /// <summary>是否允许编辑（鼠标交互）</summary>
        public bool skReadOnly
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        /// <summary>panel的layout为center时按钮的排列方向，2种方式，在水平方向上从下向上,或者垂直方向上从左向右排列。</summary>
        public bool skUpToDownWhenCenter
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        /// <summary>按钮上显示图片时，图片和文字的位置</summary>
        public bool skIconBeforeText
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        /// <summary>选择状态下，是否需要显示选项的线框</summary>
        public bool skShowLineWhenCheck
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        /// <summary>
        /// NoInlining keeps this method as its own stack frame. As a result, it shows up in stack
        /// traces and stays a distinct target for tools that hook methods by name.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void TimerStart()
        {
        }

        /// <summary>
        /// Runs on the timer's thread, not the UI thread. See mTimer.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private void OnTimerElapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private void OnInnerButtonClick(object sender, System.EventArgs e)
        {
        }

        /// <summary>设置选中状态，但不触发更改事件</summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void SetCheckStatusNoEvent(bool blnChecked)
        {
        }

        /// <summary>当按钮状态发生改变时，比如移动到按钮上，按钮处于选中状态等，调整控件大小，同时调用AdjustPosition，刷新界面</summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override void AdjustSizeByBackgroudImage()
        {
        }

        /// <summary>取出显示图标的尺寸，如果没有设置过，默认是图标的尺寸</summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected virtual System.Drawing.Size GetIconSize()
        {
            return default(System.Drawing.Size);
        }

        /// <summary>
        /// Returns skToolTipCheck while the button is checked and skToolTip otherwise.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected string GetToolTip()
        {
            return null;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public override void AdjustSize()
        {
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override void OnMouseEnter(System.EventArgs e)
        {
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override void OnMouseLeave(System.EventArgs e)
        {
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override void OnMouseUp(System.Windows.Forms.MouseEventArgs e)
        {
        }

        /// <summary>
        /// Applies a click to the checked state, following the group and skCanCheckedCancel rules.
        /// When raiseClickEvent is true, Click is raised as well.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected void CheckStatus(bool raiseClickEvent = false)
        {
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override void DrawBackground(System.Drawing.Graphics g, System.Drawing.Rectangle rectSrc)
        {
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override bool CheckEnable()
        {
            return true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override void OnCopyValue()
        {
        }

        /// <summary>
        /// Chooses the text colour from the enabled, checked, hover and down states. The Check
        /// colour set applies while the button is checked.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected System.Drawing.Color GetTextColor()
        {
            return default(System.Drawing.Color);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override void OnPaint(System.Windows.Forms.PaintEventArgs e)
        {
        }
    }
}
