/*
 * A DataGridView text cell that keeps its own display state (text, icons, background images,
 * colors, tooltip text, mouse state) in fields, and paints itself and named buttons grouped by
 * table cell style. Values written through SetValue or Value are copied into skText, skChecked or
 * skIcon. Mouse overrides go through SetMouseOn into MouseState, which updates the mouse state of
 * the cell and of the buttons in the group matching skProgressStyle, shows tooltips and raises
 * click or double-click on the owning skTableView. Paint fills the row background, places Frame
 * and Bound, then calls the DrawRect hook. DrawButton renders a button's image, text, tooltip line
 * and icon, and a timer cycles waiting images while skIsWaiting is set. Much of the code expects
 * DataGridView to be an skTableView.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Timers;
using quameVik.CoreFoundation;

namespace quameVik.CoreModule
{
    /// <summary>
    /// Visual settings live in public fields rather than in DataGridViewCellStyle, so Paint and
    /// DrawButton read them directly on every paint.
    /// </summary>
    public class skTableCell : DataGridViewTextBoxCell
    {
        public string Name = string.Empty;
        public Padding Padding = new Padding(3, 0, 3, 0);
        public Point Location = Point.Empty;
        /// <summary>
        /// Backing store for Size. The progress bar width and height setters reset it to
        /// Size.Empty, which makes the next Paint fall back to GetDefaultSize unless skAutoSize
        /// recomputes it first.
        /// </summary>
        public Size mSize = Size.Empty;
        public bool Enabled = true;
        public bool Visible = true;

        /// <summary>
        /// Both types are reported as string, even though SetValue also accepts bool, DateTime and
        /// other objects.
        /// </summary>
        public override Type ValueType {
            get { return typeof(string); }
        }

        public override Type FormattedValueType {
            get { return typeof(string); }
        }

        /// <summary>
        /// Copies the incoming value into the display fields, then passes the original object on to
        /// the base cell. Strings become skText directly. A DateTime goes through its default
        /// ToString, so the current culture applies, and any other object goes through ToString. A
        /// bool sets skChecked and leaves skText as it was. Null clears skText.
        /// </summary>
        protected override bool SetValue(int rowIndex, object value) {
            if (value != null) {
                if (value is string) {
                    skText = (string)value;
                } else if (value is bool) {
                    skChecked = (bool)value;
                } else if (value is DateTime) {
                    skText = ((DateTime)value).ToString();
                } else {
                    skText = value.ToString();
                }
            } else {
                skText = string.Empty;
            }
            return base.SetValue(rowIndex, value);
        } 

        /// <summary>
        /// Backs the ReadOnly property declared below. CheckEnable, the tooltip methods and icon
        /// selection all read this flag.
        /// </summary>
        private bool read_only;
        public Size MinSize = Size.Empty;
        public Size MaxSize = Size.Empty;
        /// <summary>
        /// Point of the last mouse down or double click. MouseState treats a mouse up as a button
        /// click only when the up point equals this exactly, so any movement between down and up
        /// cancels the click.
        /// </summary>
        private Point MouseLocation = Point.Empty;

        /// <summary>
        /// Current mouse state, written by MouseState and read by GetTextColor and DrawButton to
        /// pick colors and images.
        /// </summary>
        public skMouseState skMouseState;
        public bool skIsMouseDown;
        public Size Size {
            get { return this.mSize; }
            set { this.mSize = value; }
        }
        public bool ReadOnly {
            get { return this.read_only; }
            set { this.read_only = value; }
        }

        private bool bol_checked;
        /// <summary>
        /// Toggled on the cell by MouseState when one of its buttons is clicked. ShowCellToolTip
        /// uses it to choose skToolTipChecked over skToolTip.
        /// </summary>
        public bool skChecked {
            get { return bol_checked; }
            set { bol_checked = value; }
        }

        /// <summary>
        /// Paint fills Frame with this color only when it differs from
        /// MyColor.UnderPageBackgroundColor, so leaving the default means no fill.
        /// </summary>
        public Color skBackgroundColor = MyColor.UnderPageBackgroundColor;
        public Image skBackgroundImage;
        /// <summary>
        /// Its integer value is used as the number of side-by-side frames in the background image.
        /// For example, a 400-pixel-wide image with a state whose integer value is 4 gives a width
        /// of 100 in AdjustSizeByBackgroudImage.
        /// </summary>
        public skImageState skBackgroundImageState = skImageState.OneState;
        public skSplit skSplit = skSplit.Empty;
        public Image skBackgroundImageLeave;
        public Image skBackgroundImageHover;
        public Image skBackgroundImageDown;

        public Image skIcon;
        public Image skIconLeave;
        public Image skIconHover;
        public Image skIconDown;
        public Image skIconReadOnly;
        public Image skIconReadOnlyShadow;
        public skImageState skIconState = skImageState.OneState;
        public skImageAlignment skIconAlign = skImageAlignment.Left;

        /// <summary>
        /// A non-empty value overrides every image-derived size in GetIconSize.
        /// </summary>
        public Size skIconSize = Size.Empty;
        public Point skIconOffset = Point.Empty;
        public bool skIconBeforeText = true;
        /// <summary>
        /// Pixel gap between icon and text, which AdjustSize adds when icon and text sit side by
        /// side or are stacked.
        /// </summary>
        public int skIconPlaceText = 5;
        public bool skUpToDownWhenCenter = true;

        public string skText = string.Empty;
        /// <summary>
        /// One-shot flag. The first read of skTextAlign while the cell belongs to a column copies
        /// that column's default cell alignment, and later reads return the cached value even if
        /// the column's alignment changes. The cast works because DataGridViewContentAlignment and
        /// ContentAlignment use the same numeric values for their nine positions.
        /// </summary>
        private bool text_align;
        private ContentAlignment kAlignText = ContentAlignment.MiddleLeft;
        public ContentAlignment skTextAlign {
            get {
                if (!text_align && Column != null)
                {
                    text_align = true;
                    kAlignText = (ContentAlignment)Column.DefaultCellStyle.Alignment;
                }
                return this.kAlignText;
            }
            set { this.kAlignText = value; }
        }

        private Font ftText = MyFont.DefaultFontCell;
        public Font skTextFont {
            get { return this.ftText; }
            // The font is rebuilt through MyFont.CreateFont with the current link flag, so the
            // underline setting survives a font change.
            set { this.ftText = MyFont.CreateFont(value, link, false); }
        }

        private bool link;//下划线
        public bool skIsLinkLabel {
            get { return this.link; }
            set {
                // Returns early when unchanged so the font is not rebuilt needlessly. Otherwise
                // the current font is recreated with the new underline flag.
                if (this.link == value) return;
                this.link = value;
                ftText = MyFont.CreateFont(ftText, value, false);
            }
        }
        public Color skTextColorHover = Color.Black;
        public Color skTextColorDown = Color.Black;
        public Color skTextColorDisable = Color.Gray;
        private Color col_text = Color.Black;
        public Color skTextColor {
            get
            {
                return col_text;
            }
            set
            {
                // State colors that still equal the old normal color follow it to the new value,
                // so any that were never set separately keep tracking skTextColor. For example,
                // with hover and down both Black and disable Gray, setting Red turns hover and
                // down Red and leaves disable Gray.
                if (skTextColorHover == col_text) skTextColorHover = value;
                if (skTextColorDown == col_text) skTextColorDown = value;
                if (skTextColorDisable == col_text) skTextColorDisable = value;
                col_text = value;
            }
        }

        private object value_data;
        /// <summary>
        /// Shares its name with the base cell's Value, so it is reached only through an
        /// skTableCell-typed reference. It keeps its own value_data and does not call SetValue,
        /// while the grid's own value path goes through SetValue. Unlike SetValue, an Image here
        /// becomes skIcon.
        /// </summary>
        public object Value {
            get { return value_data; }
            set {
                value_data = value;
                if (value is string) {
                    skText = (string)value;
                } else if (value is Image) {
                    skIcon = (Image)value;
                } else if (value is bool) {
                    skChecked = (bool)value;
                }
            }
        }

        #region 性能参数参数
        public string skToolTip = string.Empty;
        public string skToolTipChecked = string.Empty;
        public Font skToolTipFont = MyFont.DefaultFontCellProgress;
        public Color skToolTipColor = Color.Gray;

        /// <summary>
        /// When set, the tooltip text is drawn as a second line under the button text.
        /// skShowToolTip is then set by DrawButton only when that line is too narrow, and
        /// MouseState uses it to still allow the popup.
        /// </summary>
        public bool skShowToolTipOnButton;
        public bool skShowToolTip;
        public bool skAutoSize;
        public bool skAutoSizeByBackgroudImage;
        /// <summary>
        /// Pixel gap between the text line and the tooltip line, used by both AdjustSize and
        /// DrawButton.
        /// </summary>
        public int skTextPlaceTip = 5;                  //间距
        /// <summary>
        /// Pixels the text moves up while the button is pressed and enabled.
        /// </summary>
        public int skTextMouseDownPlace;
        /// <summary>
        /// When set, the icon shifts one pixel right and down while hovered and enabled.
        /// </summary>
        public bool skAdriftIconWhenHover;
        /// <summary>
        /// When set, DrawButton narrows the text rectangle to the icon rectangle's horizontal span.
        /// </summary>
        public bool skTheSameWidthOfTextAndIcon;


        /// <summary>
        /// Rectangle in grid coordinates where the cell or button is drawn. Paint sets it for the
        /// cell, and AssignButtonBounds sets it for buttons.
        /// </summary>
        public Rectangle Frame { get; internal set; } = Rectangle.Empty;
        public Rectangle skIconRect = Rectangle.Empty;
        public Rectangle skTextRect = Rectangle.Empty;
        /// <summary>
        /// Hit-test rectangle. MouseState checks it against mouse locations, which the grid reports
        /// relative to the cell, so Bound must be in that cell-relative space.
        /// </summary>
        public Rectangle Bound { get; internal set; } = Rectangle.Empty;     //边框
        
        public bool skShadow;
        /// <summary>
        /// The X offset moves the shadow right, and a positive Y offset moves it up because
        /// DrawButton subtracts it from Top.
        /// </summary>
        public Point skShadowOffset = Point.Empty;
        public Color skShadowColor = Color.White;
        #endregion

        #region CellTable (DataGridViewCell) Methods
        /// <summary>
        /// True only when the cell is enabled and not read-only. Drawing passes this to choose
        /// between enabled and disabled image rendering.
        /// </summary>
        public bool CheckEnable() {
            return Enabled && !ReadOnly;
        }

        /// <summary>
        /// Hover and down pick their own colors, while MouseUp and MouseLeave keep the normal
        /// color. A disabled cell always uses skTextColorDisable, whatever its mouse state.
        /// </summary>
        public virtual Color GetTextColor() {
            Color color = this.skTextColor;
            skMouseState skMouseState = this.skMouseState;
            switch (skMouseState) {
                case skMouseState.MouseHover:
                    color = this.skTextColorHover;
                    break;
                case skMouseState.MouseDown:
                    color = this.skTextColorDown;
                    break;
            }
            if (!Enabled)
                color = this.skTextColorDisable;
            return color;
        }
        /// <summary>
        /// Checks sources in a fixed priority order and returns the first one found. Only skIcon is
        /// treated as a strip of frames: its width is divided by the integer value of skIconState,
        /// so a 64x16 icon with a state value of 4 gives 16x16. The other images are used at full
        /// size. With nothing set, the result is Size.Empty, which means no icon.
        /// </summary>
        public virtual Size GetIconSize() {
            Size size = Size.Empty;
            if (!this.skIconSize.IsEmpty) {
                size = this.skIconSize;
            } else if (this.skIcon != null) {
                size = new Size((this.skIcon.Size.Width / Convert.ToInt32(this.skIconState)), this.skIcon.Size.Height);
            } else if (this.skIconHover != null) {
                size = this.skIconHover.Size;
            } else if (this.skIconDown != null) {
                size = this.skIconDown.Size;
            } else if (this.skIconLeave != null) {
                size = this.skIconLeave.Size;
            } else if (this.skIconReadOnly != null) {
                size = this.skIconReadOnly.Size;
            } else if (this.skIconReadOnlyShadow != null) {
                size = this.skIconReadOnlyShadow.Size;
            }
            return size;
        }
        /// <summary>
        /// Only skBackgroundImage is divided into frames. The leave, down and hover images are used
        /// whole, and Size stays unchanged when no background image is set.
        /// </summary>
        public virtual void AdjustSizeByBackgroudImage() {
            if (!skAutoSizeByBackgroudImage) return;
            if (skBackgroundImage != null) {
                Size = new Size(skBackgroundImage.Size.Width / Convert.ToInt32(skBackgroundImageState), skBackgroundImage.Size.Height);
            } else if (skBackgroundImageLeave != null) {
                Size = skBackgroundImageLeave.Size;
            } else if (skBackgroundImageDown != null) {
                Size = skBackgroundImageDown.Size;
            } else if (skBackgroundImageHover != null) {
                Size = skBackgroundImageHover.Size;
            }
        }
        /// <summary>
        /// Computes the cell size from its content. Example: text 50x14 with no tooltip line,
        /// padding 3,0,3,0 and a 16x16 icon aligned Left: height is 0 + max(16, 14) = 16, width is
        /// 6 + 16 + 5 + 50 = 77, giving 77x16. Center overlaps icon and text in both directions.
        /// Top and Bottom stack them vertically. Left, Right and any other value place them side by
        /// side.
        /// </summary>
        public virtual void AdjustSize() {
            if (!skAutoSize || !Visible) return;
            // A background image with skAutoSizeByBackgroudImage set decides the size alone,
            // skipping text measurement and the MinSize/MaxSize limits.
            if (skBackgroundImage != null && skAutoSizeByBackgroudImage) {
                AdjustSizeByBackgroudImage();
                return;
            }
            Size ret = Size.Empty;
            Size sizeText = Size.Empty;
            Size sizeToolTip = Size.Empty;
            sizeText = (String.IsNullOrEmpty(this.skText) ? Size.Empty : skGuiHelper.MeasureText(this.skText, skTextFont));
            sizeToolTip = (String.IsNullOrEmpty(this.skToolTip) ? Size.Empty : skGuiHelper.MeasureText(this.skToolTip, skToolTipFont));
            // With the tooltip drawn on the button, the content block is as wide as the wider line
            // and as tall as both lines plus skTextPlaceTip.
            if (this.skShowToolTipOnButton && this.skToolTip.Length > 0) {
                int width = 0;
                int height = sizeText.Height + this.skTextPlaceTip + sizeToolTip.Height;
                if (sizeText.Width > sizeToolTip.Width) {
                    width = sizeText.Width;
                } else {
                    width = sizeToolTip.Width;
                }
                ret = new Size(width, height);
            } else {
                ret = sizeText;
            }
            int width2 = this.Padding.Horizontal;
            int height2 = this.Padding.Vertical;
            Size iconSize = GetIconSize();
            if (iconSize.IsEmpty) {
                width2 += ret.Width;
                height2 += ret.Height;
            } else {
                switch (skIconAlign) {
                    case skImageAlignment.Center:
                    case skImageAlignment.Left:
                    case skImageAlignment.Right:
                        if (iconSize.Height > ret.Height) {
                            height2 += iconSize.Height;
                        } else {
                            height2 += ret.Height;
                        }
                        break;
                    default:
                        height2 += iconSize.Height + this.skIconPlaceText + ret.Height;
                        break;
                }
                switch (skIconAlign) {
                    case skImageAlignment.Center:
                    case skImageAlignment.Top:
                    case skImageAlignment.Bottom:
                        if (iconSize.Width > ret.Width) {
                            width2 += iconSize.Width;
                        } else {
                            width2 += ret.Width;
                        }
                        break;
                    default:
                        width2 += iconSize.Width + this.skIconPlaceText + ret.Width;
                        break;
                }
            }
            // A zero or negative limit means no limit. MaxSize is checked first, and MinSize is
            // only consulted when the value did not exceed the maximum.
            if (this.MaxSize.Width > 0 && width2 > this.MaxSize.Width) {
                width2 = this.MaxSize.Width;
            } else if (this.MinSize.Width > 0 && width2 < this.MinSize.Width) {
                width2 = this.MinSize.Width;
            }
            if (this.MaxSize.Height > 0 && height2 > this.MaxSize.Height) {
                height2 = this.MaxSize.Height;
            } else if (this.MinSize.Height > 0 && height2 < this.MinSize.Height) {
                height2 = this.MinSize.Height;
            }
            // Size is reassigned only when it actually changes.
            if (Size != new Size(width2, height2)) {
                Size = new Size(width2, height2);
            }
        }
        #endregion

        #region ProgressBar
        public double skProgressValue;
        public double skMaxValue = 100;
        public double skMinValue;
        public string skFilePath = string.Empty;
        /// <summary>
        /// Selects which group in ButtonStyle MouseState hit-tests. Buttons under other styles are
        /// ignored for mouse handling.
        /// </summary>
        public skTableCellStyle skProgressStyle;
        public bool skShowButtonOnCenter = true;
        public bool skShowProgressMessage;
        public string skProgressMessage = string.Empty;
        public Font skProgressMessageFont = MyFont.DefaultFontCellProgress;
        public Color skProgressMessageColor = Color.Black;
        public ContentAlignment skProgressMessageAlign = ContentAlignment.MiddleLeft;
        public string skProgressTimeLeft = string.Empty;
        public bool skShowProgressValue = true;
        public string skProgressValueText = string.Empty;
        public Font skProgressValueTextFont = MyFont.DefaultFontCellProgress;
        public Color skProgressValueTextColor = Color.Black;
        public ContentAlignment skProgressValueTextAlign = ContentAlignment.MiddleCenter;
        public bool skProgressValueTextFollowProgress;
        public Color skProgressColor = Color.FromArgb(0, 211, 40);
        public bool skShowHighLight = true;
        public int skButtonPlaceButton = 20;
        public int skProgressPlaceText = 3;
        public int skProgressPlaceCancel = 8;
        public int skRaduis = 2;
        public Image skProgressWaitingImage;

        /// <summary>
        /// Buttons grouped by style, each list in insertion order. Hiding a button removes it from
        /// its list only, so it stays in Buttons.
        /// </summary>
        internal Dictionary<skTableCellStyle, List<skCellButton>> ButtonStyle = new Dictionary<skTableCellStyle, List<skCellButton>>();
        /// <summary>
        /// Name lookup across all styles. Adding a button with a name already used under another
        /// style replaces the entry here.
        /// </summary>
        public Dictionary<string, skCellButton> Buttons = new Dictionary<string, skCellButton>();

        private System.Timers.Timer oIsWaitingTimer;
        private int WaitingImageSequence;
        public skCellButton btnCancel;

        private int iProgressBarWidth = 140;
        public int skProgressBarWidth {
            get {
                return this.iProgressBarWidth;
            }
            set {
                // Clamped to at least 50 pixels. Any change clears mSize so the next paint
                // recomputes the size.
                if (value < 50) value = 50;
                if (this.iProgressBarWidth == value) return;
                this.iProgressBarWidth = value;
                mSize = Size.Empty;
            }
        }

        private int iProgressBarHeight = 12;
        public int skProgressBarHeight {
            get {
                return this.iProgressBarHeight;
            }
            set {
                // Negative heights are clamped to 0. Any change clears mSize, as with the width.
                if (value < 0) value = 0;
                if (this.iProgressBarHeight == value) return;
                this.iProgressBarHeight = value;
                mSize = Size.Empty;
            }
        }

        private bool bShowCancel;
        /// <summary>
        /// The CANCEL button is created once in the Progress group and reused. Hiding removes it
        /// from the group list but keeps btnCancel, so showing again re-adds the same instance.
        /// </summary>
        public bool skShowCancel {
            get { return this.bShowCancel; }
            set {
                this.bShowCancel = value;
                if (value) {
                    if (btnCancel == null) {
                        btnCancel = AddButton(skTableCellStyle.Progress, "CANCEL", string.Empty, skTableCellImageType.Cancel);
                    }
                    // Empty rectangles leave Frame and Bound empty until a caller lays the button
                    // out. An empty Bound contains no point, so the button cannot be hit before
                    // then.
                    this.AssignButtonBounds(skTableCellStyle.Progress, btnCancel, Rectangle.Empty, Rectangle.Empty);
                } else {
                    this.UnassignButton(skTableCellStyle.Progress, btnCancel);
                }
            }
        }

        private bool bIsWaiting;
        /// <summary>
        /// The timer is created once, with a 100 ms interval and its handler attached once. Its
        /// SynchronizingObject is reset to the current grid on every enable. Enabling shows the
        /// frame for the current sequence number at once, and disabling stops the timer and shows
        /// the stop image. Either way, the cell is repainted.
        /// </summary>
        public bool skIsWaiting {
            get { return this.bIsWaiting; }
            set {
                this.bIsWaiting = value;
                if (this.bIsWaiting) {
                    if (this.oIsWaitingTimer == null) {
                        this.oIsWaitingTimer = new System.Timers.Timer();
                        this.oIsWaitingTimer.Interval = 100;
                        this.oIsWaitingTimer.Elapsed += new ElapsedEventHandler(oIsWaitingTimer_Elapsed);
                    }
                    this.oIsWaitingTimer.SynchronizingObject = this.DataGridView;
                    this.skProgressWaitingImage = GetProgressWaitingImage();
                    this.oIsWaitingTimer.Start();
                } else {
                    if (this.oIsWaitingTimer != null) {
                        this.oIsWaitingTimer.Stop();
                    }
                    this.skProgressWaitingImage = MyResource.GetImage("Presentation_Image_Progress_Stop");
                }
                Invalidate();
            }
        }

        /// <summary>
        /// This handler runs on the grid's thread, because the grid is the timer's synchronizing
        /// object; without a grid it runs on a thread-pool thread. The timer is
        /// stopped while the frame is built so that ticks do not overlap. It restarts only while
        /// still waiting, so clearing skIsWaiting ends the loop after the current tick. Exceptions
        /// are logged so they do not escape on the timer thread.
        /// </summary>
        void oIsWaitingTimer_Elapsed(object sender, System.Timers.ElapsedEventArgs e) {
            try {
                this.oIsWaitingTimer.Stop();
                WaitingImageSequence = WaitingImageSequence + 1;
                // Frames wrap back to 1 after frame 8, so the animation keeps cycling.
                if (WaitingImageSequence > 8) WaitingImageSequence = 1;
                this.skProgressWaitingImage = GetProgressWaitingImage();
                Invalidate();
            } catch (Exception ex) {
                Common.LogException(ex.ToString(), "skTableCellProgressBar::oIsWaitingTimer_Elapsed");
            } finally {
                if (this.bIsWaiting)
                    this.oIsWaitingTimer.Start();
            }
        }

        /// <summary>
        /// Builds the resource name from the sequence number padded to three digits, so 7 becomes
        /// "007". When no image exists for that name, the Begin image is used instead.
        /// </summary>
        private Image GetProgressWaitingImage() {
            Image img = MyResource.GetImage(string.Format("Presentation_Image_Progress_{0}", WaitingImageSequence.ToString().PadLeft(3, '0')));
            if (img == null) {
                img = MyResource.GetImage("Presentation_Image_Progress_Begin");
            }
            return img;
        }

        /// <summary>
        /// Repaints only this cell, and does nothing while the cell is not in a grid.
        /// </summary>
        public void Invalidate() {
            if (this.DataGridView != null)
                this.DataGridView.InvalidateCell(this.ColumnIndex, this.RowIndex);
        }
        #endregion

        #region progressbar Function
        /// <summary>
        /// Convenience overload that creates a button with no image style.
        /// </summary>
        public skCellButton AddButton(skTableCellStyle progressStyle, string btnName, string btnText = "") {
            return AddButton(progressStyle, btnName, btnText, skTableCellImageType.None);
        }
        /// <summary>
        /// If a button with the same name already exists under the same style, it is returned as it
        /// is, and the text and image style arguments are ignored. Otherwise a new button is
        /// configured from imgStyle, sized with AdjustSize, appended to the style's list and
        /// registered in Buttons by name.
        /// </summary>
        public skCellButton AddButton(skTableCellStyle progressStyle, string btnName, string btnText, skTableCellImageType imgStyle) {
            skCellButton btn = null;
            if (this.ButtonStyle.ContainsKey(progressStyle)) {
                foreach (skCellButton btnItem in this.ButtonStyle[progressStyle])
                    if (btnItem.Name == btnName) {
                        return btnItem;
                    }
            }
            btn = new skCellButton();
            btn.Name = btnName;
            btn.skText = btnText;
            btn.skBackgroundColor = MyColor.UnderPageBackgroundColor;
            btn.skAutoSize = true;
            switch (imgStyle)
            {
                case skTableCellImageType.Show:
                case skTableCellImageType.Hit:
                case skTableCellImageType.Open:
                case skTableCellImageType.Option:
                case skTableCellImageType.Pop:

                    // The resource name comes from the lowercased enum name, so Open looks up
                    // "Presentation_Image_Progress_Button_open".
                    btn.skBackgroundImage = MyResource.GetImage(String.Format("Presentation_Image_Progress_Button_{0}", imgStyle.ToString().ToLower()));
                    btn.skBackgroundImageState = skImageState.FourState;
                    btn.skSplit = new skSplit(5);
                    btn.skTextColor = Color.Black;
                    btn.skTextAlign = ContentAlignment.MiddleCenter;
                    btn.MinimumSize = new Size(70, 24);
                    btn.MaximumSize = new Size(120, 24);
                    break;
                case skTableCellImageType.Jump:
                    btn.skBackgroundImage = MyResource.GetImage("Presentation_Image_Progress_Button_Jump");
                    btn.skBackgroundImageState = skImageState.ThreeState;
                    btn.skAutoSizeByBackgroudImage = true;
                    break;
                case skTableCellImageType.Help:
                    btn.skBackgroundImage = MyResource.GetImage("Presentation_Image_Progress_Button_Help");
                    btn.skBackgroundImageState = skImageState.FourState;
                    btn.skAutoSizeByBackgroudImage = true;
                    break;
                case skTableCellImageType.Cancel:
                    btn.skBackgroundImage = MyResource.GetImage("Presentation_Image_Progress_Cancel");
                    btn.skBackgroundImageState = skImageState.FourState;
                    btn.skAutoSizeByBackgroudImage = true;
                    break;
                default:
                    btn.skTextColor = Color.Black;
                    btn.skTextAlign = ContentAlignment.MiddleLeft;
                    break;
            }
            // The style's list is created on first use so later lookups by style find it.
            List<skCellButton> list = null;
            if (ButtonStyle.ContainsKey(progressStyle)) {
                list = ButtonStyle[progressStyle];
            } else {
                list = new List<skCellButton>();
                ButtonStyle[progressStyle] = list;
            }
            btn.AdjustSize();
            list.Add(btn);
            this.Buttons[btnName] = btn;
            return btn;
        }
        /// <summary>
        /// Removes the button from the style's list only. It stays in Buttons and can be reassigned
        /// later. A style with no list is ignored.
        /// </summary>
        internal void UnassignButton(skTableCellStyle style, skCellButton button) {
            if (!this.ButtonStyle.ContainsKey(style)) return;
            if (this.ButtonStyle[style].Contains(button)) {
                this.ButtonStyle[style].Remove(button);
            }
        }
        /// <summary>
        /// Adds the button to the style's list if missing, then sets Frame to Inbounds and Bound to
        /// Inbounds relative to Outbounds' origin. Example: Outbounds at (100, 40) and Inbounds at
        /// (130, 46, 60, 24) give Bound (30, 6, 60, 24).
        /// </summary>
        internal void AssignButtonBounds(skTableCellStyle style, skCellButton button, Rectangle Outbounds, Rectangle Inbounds) {
            List<skCellButton> list = null;
            if (ButtonStyle.ContainsKey(style)) {
                list = ButtonStyle[style];
            } else {
                list = new List<skCellButton>();
                ButtonStyle[style] = list;
            }
            if (!list.Contains(button))
                list.Add(button);
            button.Frame = Inbounds;
            button.Bound = new Rectangle(Inbounds.Left - Outbounds.Left, Inbounds.Top - Outbounds.Top, Inbounds.Width, Inbounds.Height);
        }
        #endregion

        #region Cell Method
        /// <summary>
        /// Empty while the cell is not attached to a grid.
        /// </summary>
        public string ColumnName
        {
            get
            {
                string name = string.Empty;
                if (Column != null) name = Column.Name;
                return name;
            }
        }
        /// <summary>
        /// The column's display index is set from the given index.
        /// </summary>
        public void SetColumnIndex(int cloumnIndex) {
            if (Column != null) {
                Column.DisplayIndex = cloumnIndex;
            }
        }

        /// <summary>
        /// Null while the cell is detached. Otherwise it is the grid column at this cell's
        /// ColumnIndex.
        /// </summary>
        public DataGridViewColumn Column {
            get {
                DataGridViewColumn ret = null;
                if (this.DataGridView != null) ret = this.DataGridView.Columns[this.ColumnIndex];
                return ret;
            }
        }
        /// <summary>
        /// Null when detached or when the row is not an skTableRow.
        /// </summary>
        public skTableRow Row {
            get {
                skTableRow ret = null;
                if (this.DataGridView != null) ret = this.DataGridView.Rows[this.RowIndex] as skTableRow;
                return ret;
            }
        }
        public skTableView TableView {
            get { return this.DataGridView as skTableView; }
        }
        /// <summary>
        /// Rectangle.Empty when detached. Otherwise it is the cell's display rectangle in grid
        /// client coordinates, not cut to the visible area.
        /// </summary>
        private Rectangle CalculateCellDisplayRectangle() {
            Rectangle cellRect = Rectangle.Empty;
            if (this.DataGridView != null) {
                cellRect = this.DataGridView.GetCellDisplayRectangle(this.ColumnIndex, this.RowIndex, false);
            }
            return cellRect;
        }
        #endregion

        #region MouseEvent
        /// <summary>
        /// Used for leave transitions, where there is no meaningful point or frame.
        /// </summary>
        private bool MouseState(skTableCell cellData, skMouseState mouseState) {
            return MouseState(cellData, mouseState, Point.Empty, Rectangle.Empty);
        }

        /// <summary>
        /// Sets cellData's state, then gives each visible button in the active style group either
        /// mouseState (if loc is inside its Bound) or MouseLeave. If buttons overlap, the last
        /// match becomes currentBtn. The result is true when the cell or any visible button in that
        /// group changed state, and only then does the method handle tooltips, clicks and
        /// repainting.
        /// </summary>
        private bool MouseState(skTableCell cellData, skMouseState mouseState, Point loc, Rectangle frame, bool bDoubleClick = false) {
            bool ret = false;
            skCellButton currentBtn = null;
            if (cellData != null) {
                skTableView table = this.DataGridView as skTableView;
                if (cellData.skMouseState != mouseState) {
                    ret = true;
                }
                cellData.skMouseState = mouseState;
                //buttons
                foreach (var bs in cellData.ButtonStyle) {
                    if (bs.Key == cellData.skProgressStyle) {
                        foreach (var btn in bs.Value) {
                            if (btn.Visible) {
                                if (btn.skMouseState != mouseState) {
                                    ret = true;
                                }
                                Rectangle btnBounds = btn.Bound;
                                if (btnBounds.Contains(loc)) {
                                    currentBtn = btn;
                                    btn.skMouseState = mouseState;
                                } else {
                                    btn.skMouseState = skMouseState.MouseLeave;
                                }
                            }
                        }
                    }
                }
                if (ret) {
                    // The button tooltip pops up only when the hovered button changes, so moving
                    // within one button does not re-show it.
                    if (currentBtn != null && currentBtn.skMouseState == skMouseState.MouseHover
                        && !string.IsNullOrEmpty(currentBtn.skToolTip)
                        && (!currentBtn.skShowToolTipOnButton || currentBtn.skShowToolTip)) {
                        if (currentBtn != table.CurrentCellButton) {
                            table.CurrentCellButton = currentBtn;
                            ShowButtonToolTip(currentBtn, loc, currentBtn.Bound);
                        }
                    } else if (currentBtn != null && currentBtn.skMouseState == skMouseState.MouseUp
                        && this.MouseLocation == loc) {
                        cellData.skChecked = !cellData.skChecked;
                        if (!string.IsNullOrEmpty(currentBtn.skToolTip) && !string.IsNullOrEmpty(currentBtn.skToolTipCheck)) {
                            ShowButtonToolTip(currentBtn, loc, currentBtn.Bound);
                        }
                        if (currentBtn.Enabled && !currentBtn.ReadOnly) {  //如果按钮有效
                            skTableViewArgs e = new skTableViewArgs(cellData);
                            e.Button = currentBtn;
                            e.FrameInParent = MyControl.GetFrameInParent(DataGridView, currentBtn.Bound);
                            if (bDoubleClick) {
                                table.OnCellDoubleClick(e);
                            } else {
                                table.OnCellClick(e);
                            }
                        }
                    } else if (cellData.skMouseState == skMouseState.MouseHover
                        && !string.IsNullOrEmpty(cellData.skToolTip)
                        && (!cellData.skShowToolTipOnButton || cellData.skShowToolTip)) {
                        if (cellData != table.CurrentToolTipCell) {
                            table.CurrentToolTipCell = cellData;
                            ShowCellToolTip(cellData, loc, frame);
                        }
                    } else {
                        // Clears both trackers and the base cell's ToolTipText so the next hover
                        // can show a tooltip again.
                        if (table.CurrentCellButton != null || table.CurrentToolTipCell != null) {
                            table.CurrentToolTipCell = null;
                            table.CurrentCellButton = null;
                            this.ToolTipText = string.Empty;
                        }
                    }
                    Invalidate();
                }
            }
            return ret;
        }
        /// <summary>
        /// Nothing shows for a cell that is disabled and not read-only. The checked text replaces
        /// the normal text when checked. The popup appears 5 pixels to the right of the frame's top
        /// edge when the table aligns tooltips TopRight, and otherwise 5 pixels below its left
        /// edge, in the parent's coordinates.
        /// </summary>
        private void ShowCellToolTip(skTableCell cellData, Point loc, Rectangle frame) {
            string txt = string.Empty;
            if (this.DataGridView != null && this.DataGridView.Parent != null) {
                if (cellData.Enabled || cellData.ReadOnly) {
                    txt = cellData.skToolTip;
                    if (cellData.skChecked && !string.IsNullOrEmpty(cellData.skToolTipChecked)) {//选中状态
                        txt = cellData.skToolTipChecked;
                    }
                    if (!string.IsNullOrEmpty(txt)) {
                        Rectangle rectInParent = MyControl.GetFrameInParent(DataGridView, frame);
                        Point pos = Point.Empty;
                        if (TableView.skToolTipAlign == ContentAlignment.TopRight) {
                            pos = new Point(rectInParent.Right + 5, rectInParent.Top);
                        } else {
                            pos = new Point(rectInParent.Left, rectInParent.Bottom + 5);
                        }
                        MyControl.ShowToolTip(txt, DataGridView.Parent, pos);
                    }
                }
            }
        }
        /// <summary>
        /// Follows the same rules as ShowCellToolTip, but reads the button's skToolTipCheck as the
        /// checked text.
        /// </summary>
        private void ShowButtonToolTip(skCellButton btn, Point loc, Rectangle frame) {
            string txt = string.Empty;
            if (this.DataGridView != null && this.DataGridView.Parent != null) {
                if (btn.Enabled || btn.ReadOnly) {
                    txt = btn.skToolTip;
                    if (btn.skChecked && !string.IsNullOrEmpty(btn.skToolTipCheck)) {//选中状态
                        txt = btn.skToolTipCheck;
                    }
                    if (!string.IsNullOrEmpty(txt)) {
                        Rectangle rectInParent = MyControl.GetFrameInParent(DataGridView, frame);
                        Point pos = Point.Empty;
                        if (TableView.skToolTipAlign == ContentAlignment.TopRight) {
                            pos = new Point(rectInParent.Right + 5, rectInParent.Top);
                        } else {
                            pos = new Point(rectInParent.Left, rectInParent.Bottom + 5);
                        }
                        MyControl.ShowToolTip(txt, DataGridView.Parent, pos);
                    }
                }
            }
        }
        /// <summary>
        /// Sends MouseLeave to the previously tracked cell first, so only one cell at a time holds
        /// hover or down state. This cell then becomes the table's current cell.
        /// </summary>
        private void SetMouseOn(skMouseState mouseState, Point loc, bool bDoubleClick = false) {//对象状态
            if (TableView.mCurrentCell != null && TableView.mCurrentCell != this) {
                MouseState(TableView.mCurrentCell, skMouseState.MouseLeave);
            }
            TableView.mCurrentCell = this;
            MouseState(TableView.mCurrentCell, mouseState, loc, CalculateCellDisplayRectangle(), bDoubleClick);
        }

        protected override void OnMouseEnter(int rowIndex) {
            base.OnMouseEnter(rowIndex);
            // Records the hovered row on the table for use elsewhere.
            TableView.skMouseHoverRowIndex = this.RowIndex;
        }
        protected override void OnMouseLeave(int rowIndex) {
            base.OnMouseLeave(rowIndex);
            // The tracked cell may already be null, and MouseState does nothing for null.
            MouseState(TableView.mCurrentCell, skMouseState.MouseLeave);
            TableView.mCurrentCell = null;
        }
        protected override void OnMouseMove(DataGridViewCellMouseEventArgs e) {
            base.OnMouseMove(e);
            SetMouseOn(skMouseState.MouseHover, e.Location);
        }
        protected override void OnMouseDown(DataGridViewCellMouseEventArgs e) {
            base.OnMouseDown(e);
            // Stored before SetMouseOn so the matching mouse up can compare against it.
            this.MouseLocation = e.Location;
            SetMouseOn(skMouseState.MouseDown, e.Location);
        }
        protected override void OnMouseUp(DataGridViewCellMouseEventArgs e) {
            base.OnMouseUp(e);
            // SetMouseOn runs before MouseLocation is cleared so the click test still sees the
            // down point.
            SetMouseOn(skMouseState.MouseUp, e.Location);
            this.MouseLocation = Point.Empty;
        }
        protected override void OnMouseDoubleClick(DataGridViewCellMouseEventArgs e) {
            base.OnMouseDoubleClick(e);
            // Sets MouseLocation to the event point so the exact-position test passes, then sends
            // MouseUp with the double-click flag so MouseState raises OnCellDoubleClick.
            this.MouseLocation = e.Location;
            SetMouseOn(skMouseState.MouseUp, e.Location, true);
            this.MouseLocation = Point.Empty;
        }
        /// <summary>
        /// Public entry for forwarding a mouse down to this cell from outside.
        /// </summary>
        public void MouseDown(DataGridViewCellMouseEventArgs e) {
            OnMouseDown(e);
        }
        #endregion

        #region Cell Draw
        /// <summary>
        /// Draws the background frame for the current state, measures text and tooltip, and
        /// positions them with CalcTextRect. It stores skTextRect, draws the optional tooltip line,
        /// shadow and text, and then draws the icon chosen by state and stores skIconRect. An empty
        /// rectBg falls back to btn.Frame.
        /// </summary>
        public virtual void DrawButton(Graphics g, skTableCell btn, Rectangle rectBg) {
            if (btn == null || !btn.Visible) return;
            if (rectBg.IsEmpty) rectBg = btn.Frame;
            skGuiHelper.DrawImage(g, rectBg, btn.skSplit, btn.skBackgroundImage, btn.CheckEnable(), btn.skMouseState, btn.skBackgroundImageState, skImageLayout.Horizontal);
            Size sz = btn.GetIconSize(), text_size = Size.Empty, tooltip_size = Size.Empty, tooltip2_size = Size.Empty;
            Color color = btn.GetTextColor();
            text_size = (string.IsNullOrEmpty(btn.skText) ? Size.Empty : skGuiHelper.MeasureString(g, btn.skText, btn.skTextFont, rectBg, ContentAlignment.MiddleCenter));
            tooltip_size = (string.IsNullOrEmpty(btn.skToolTip) ? Size.Empty : skGuiHelper.MeasureString(g, btn.skToolTip, btn.skToolTipFont, rectBg, ContentAlignment.MiddleCenter));
            if (btn.skShowToolTipOnButton && btn.skToolTip.Length > 0) {
                int width = 0;
                int height = text_size.Height + btn.skTextPlaceTip + tooltip_size.Height;
                if (text_size.Width > tooltip_size.Width) {
                    width = text_size.Width;
                } else {
                    width = tooltip_size.Width;
                }
                tooltip2_size = new Size(width, height);
            } else {
                tooltip2_size = text_size;
            }
            Rectangle txtRect = skGuiHelper.CalcTextRect(rectBg, sz, btn.skIconAlign, btn.Padding, tooltip2_size, btn.skIconPlaceText, btn.skUpToDownWhenCenter, btn.skIconBeforeText);
            // While pressed and enabled, the text rises by skTextMouseDownPlace.
            if (btn.skMouseState == skMouseState.MouseDown && btn.Enabled) {
                txtRect.Y = txtRect.Y - btn.skTextMouseDownPlace;
            }
            btn.skTextRect = txtRect;
            if (btn.skShowToolTipOnButton && btn.skToolTip.Length > 0) {
                // The space minus skTextPlaceTip is shared in proportion to the measured heights,
                // and "+ 0f" forces floating-point division. Example: height 40, gap 5, text 20,
                // tooltip 10 gives normalHeight = ceil(35 * 10 / 30) = 12 and tooltipHeight =
                // ceil(35 * 20 / 30) = 24. The tooltip line then starts 29 pixels down, and the
                // text keeps the top 24.
                int normalHeight = (int)Math.Ceiling((txtRect.Height - btn.skTextPlaceTip) * (tooltip_size.Height / (text_size.Height + tooltip_size.Height + 0f)));
                int tooltipHeight = (int)Math.Ceiling((txtRect.Height - btn.skTextPlaceTip) * (text_size.Height / (text_size.Height + tooltip_size.Height + 0f)));
                Rectangle rectToolTip = new Rectangle(txtRect.Left, txtRect.Top + tooltipHeight + btn.skTextPlaceTip, txtRect.Width, normalHeight);
                // Marks the tooltip as truncated when its measured width exceeds its rectangle,
                // which lets MouseState still show the popup.
                btn.skShowToolTip = tooltip_size.Width > rectToolTip.Width;
                skGuiHelper.DrawString(g, btn.skToolTip, btn.skToolTipColor, btn.skToolTipFont, rectToolTip, btn.skTextAlign);
                txtRect = new Rectangle(txtRect.Left, txtRect.Top, txtRect.Width, tooltipHeight);
            } else {
                btn.skShowToolTip = false;
            }
            if (btn.skShadow && btn.CheckEnable()) {
                Rectangle rectShadow = new Rectangle(txtRect.Left + btn.skShadowOffset.X, txtRect.Top - btn.skShadowOffset.Y, txtRect.Width, txtRect.Height);
                skGuiHelper.DrawString(g, btn.skText, btn.skShadowColor, btn.skTextFont, rectShadow, btn.skTextAlign);
            }
            // Reads skIconRect before this call updates it below, so it uses the icon rectangle
            // stored by the previous draw.
            if (btn.skTheSameWidthOfTextAndIcon) {
                txtRect = new Rectangle(btn.skIconRect.Left, txtRect.Top, btn.skIconRect.Width, txtRect.Height);
            }
            skGuiHelper.DrawString(g, btn.skText, color, btn.skTextFont, txtRect, btn.skTextAlign);
            Point pt = skGuiHelper.CalcImageOrigin(rectBg, sz, btn.skIconAlign, btn.Padding, tooltip2_size, btn.skIconPlaceText, btn.skUpToDownWhenCenter, btn.skIconBeforeText);
            if (!sz.IsEmpty) {
                if (btn.skMouseState == skMouseState.MouseHover
                    && btn.skAdriftIconWhenHover
                    && btn.CheckEnable()) {
                    pt.X++;
                    pt.Y++;
                }
                skImageState state = skImageState.OneState;
                Image img = null;
                // The read-only icon wins when present. Hover, down and leave images are drawn as
                // single images, while the read-only icon and skIcon use skIconState frames. A
                // MouseUp state falls through to skIcon.
                if (btn.ReadOnly && btn.skIconReadOnly != null) {
                    img = btn.skIconReadOnly;
                    state = btn.skIconState;
                } else if (btn.skMouseState == skMouseState.MouseHover && btn.skIconHover != null) {
                    img = btn.skIconHover;
                } else if (btn.skMouseState == skMouseState.MouseDown && btn.skIconDown != null) {
                    img = btn.skIconDown;
                } else if (btn.skMouseState == skMouseState.MouseLeave && btn.skIconLeave != null) {
                    img = btn.skIconLeave;
                } else if (btn.skIcon != null) {
                    img = btn.skIcon;
                    state = btn.skIconState;
                }
                Rectangle rectIcon = new Rectangle(pt.X + btn.skIconOffset.X, pt.Y + btn.skIconOffset.Y, sz.Width, sz.Height);
                btn.skIconRect = rectIcon;
                skGuiHelper.DrawImage(g, rectIcon, skSplit.Empty, img, btn.CheckEnable(), btn.skMouseState, state);
                // The shadow overlay is drawn over the icon whenever it is set, whatever the
                // read-only flag.
                if (btn.skIconReadOnlyShadow != null) {
                    skGuiHelper.DrawImage(g, btn.skIconReadOnlyShadow, new Rectangle(btn.skIconRect.Location, sz));
                }
            }
        }
        #endregion

        #region Cell Event
        /// <summary>
        /// The cell frame minus padding. For example, a 200x30 frame with padding 3,0,3,0 gives
        /// 194x30.
        /// </summary>
        protected virtual Size GetDefaultSize(Rectangle cellFrame, skTableCell cellData) {
            return new Size(cellFrame.Width - cellData.Padding.Horizontal, cellFrame.Height - cellData.Padding.Vertical);
        }
        /// <summary>
        /// Empty hook that Paint calls last, passing the cell itself, so subclasses can draw their
        /// content.
        /// </summary>
        public virtual void DrawRect(Graphics g, Rectangle cellFrame, skTableCell cellData) { }
        /// <summary>
        /// Group rows take priority, then selection, then alternation by RowIndex: row 0 uses
        /// skRowBackgroundColor and row 1 uses skRowBackgroundColorSingle. rowData must be
        /// non-null.
        /// </summary>
        public virtual Color GetBackgroundColor(skTableView table, skTableRow rowData) {
            Color ret = Color.Empty;
            if (rowData.IsGroup) {
                ret = table.skGroupBackgroundColor;
            } else if (this.Selected) {
                ret = table.skRowBackgroundColorSelected;
            } else if (this.RowIndex % 2 == 0) {
                ret = table.skRowBackgroundColor;
            } else {
                ret = table.skRowBackgroundColorSingle;
            }
            return ret;

        }
        /// <summary>
        /// Ignores the value, formattedValue and cellStyle arguments and skips base painting,
        /// drawing everything from this cell's fields instead.
        /// </summary>
        protected override void Paint(Graphics g, Rectangle clipBounds,
            Rectangle cellFrame, int rowIndex, DataGridViewElementStates cellState, object value, Object formattedValue,
            string errorText, DataGridViewCellStyle cellStyle,
            DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts) {
            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;
            skTableView table = this.DataGridView as skTableView;
            skTableRow rowData = table.Rows[this.RowIndex] as skTableRow;
            Color rowColor = GetBackgroundColor(table, rowData);
            skGuiHelper.FillRect(g, cellFrame, rowColor);
            // An empty grid color makes the lines use the row color, so they blend into the
            // background.
            Color lineColor = table.skGridColor == Color.Empty ? rowColor : table.skGridColor;
            skGuiHelper.DrawRect(g, cellFrame, lineColor, 1, null, System.Drawing.Drawing2D.DashStyle.Dash);
            skGuiHelper.DrawLine(g, new Point(cellFrame.X - 1, cellFrame.Y - 1), cellFrame.Location, lineColor);
            var btn = this;
            if (btn.Visible) {
                // Autosize runs on every paint so content changes are reflected immediately.
                if (btn.skAutoSize) {
                    btn.AdjustSize();
                }
                Size btnSize = btn.Size;
                // The default size is applied only while Size is empty. After that it stays fixed
                // until something clears it, such as the progress bar width or height setters.
                if (btnSize.IsEmpty) {
                    btn.Size = GetDefaultSize(cellFrame, btn);
                }
                // Centered horizontally, or inset by the left padding, and always centered
                // vertically. Example: a cell at (0, 0, 200, 30) with size 77x16, centered, gives
                // Frame (61, 7, 77, 16).
                if (btn.skShowButtonOnCenter) {
                    btn.Frame = new Rectangle(cellFrame.Left + (cellFrame.Width - btn.Size.Width) / 2, cellFrame.Top + (cellFrame.Height - btn.Size.Height) / 2, btn.Size.Width, btn.Size.Height);
                } else {
                    btn.Frame = new Rectangle(cellFrame.Left + btn.Padding.Left, cellFrame.Top + (cellFrame.Height - btn.Size.Height) / 2, btn.Size.Width, btn.Size.Height);
                }
                // Bound keeps Frame's size but sits at origin (0, 0).
                btn.Bound = new Rectangle(Point.Empty, btn.Frame.Size);
                if (btn.skBackgroundColor != MyColor.UnderPageBackgroundColor) {
                    skGuiHelper.FillRect(g, btn.Frame, btn.skBackgroundColor);
                }
                DrawRect(g, cellFrame, btn);
            }
        }
        #endregion
    }
}
