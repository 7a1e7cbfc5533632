/*
 * A user control that shows a group-name header, a flow-layout content panel and a thin separator
 * line, with a custom vertical scrollbar drawn over its right edge. Most public properties pass
 * straight through to the content panel or the header label. AutoLayout sizes and places the
 * children from this control's size and the group and separator flags. ChangeScrollBar copies the
 * content panel's vertical scroll range into the custom scrollbar and shows it only when the
 * content is taller than the visible area. Scrolling is kept in step both ways: the scrollbar
 * moves the panel, and the mouse wheel on the panel moves the scrollbar; OnLoad wires both, so
 * neither works before load.
 */
namespace quameVik.CoreModule
{

    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;

    public class skFlowLayoutPanelWithScroll : UserControl
    {
        private bool skPrivateShowSeparator;
        private int skPrivateSeparatorSpacing;
        private int skPrivateSeparatorHeight;
        private bool skPrivateShowGroup;
        /// <summary>
        /// The scrollbar appearance values live in these fields, and each setter copies its value
        /// to Scrollbar when Scrollbar exists. The constructor writes these fields directly, so its
        /// defaults reach the scrollbar only if the property setters are called later.
        /// </summary>
        private Image skPrivateScrollImage;
        private Image skPrivateScrollHoverImage;
        private Image skPrivateScrollBackgroudImage;
        private skSplit skPrivateScrollBackgroundSplit;
        private skSplit skPrivateScrollSplit;
        private IContainer components;
        protected skFlowLayoutPanel flpContent;
        protected Panel pnlGroupName;
        protected Label lblGroupName;
        protected skPanel pnlSplit;
        protected skVerticalScrollbar Scrollbar;

        /// <summary>
        /// Maps to the scrollbar's slider icon width, not to the Width of the scrollbar control.
        /// InitializeComponent starts it at 0.
        /// </summary>
        public int skScrollBarWidth
        {
            get
            {
                return this.Scrollbar.skIconSliderWidth;
            }
            set
            {
                this.Scrollbar.skIconSliderWidth = value;
            }
        }

        public string skGroupName
        {
            get
            {
                return this.lblGroupName.Text;
            }
            set
            {
                this.lblGroupName.Text = value;
            }
        }

        public Font skGroupNameFont
        {
            get
            {
                return this.lblGroupName.Font;
            }
            set
            {
                this.lblGroupName.Font = value;
            }
        }

        public Color skGroupNameColor
        {
            get
            {
                return this.lblGroupName.ForeColor;
            }
            set
            {
                this.lblGroupName.ForeColor = value;
            }
        }

        /// <summary>
        /// Unlike skGroupName, which writes to lblGroupName, this and skGroupNamePlaceItem go to
        /// the content panel's own group-name settings.
        /// </summary>
        public Point skGroupNameOffset
        {
            get
            {
                return this.flpContent.skGroupNameOffset;
            }
            set
            {
                this.flpContent.skGroupNameOffset = value;
            }
        }

        public int skGroupNamePlaceItem
        {
            get
            {
                return this.flpContent.skGroupNamePlaceItem;
            }
            set
            {
                this.flpContent.skGroupNamePlaceItem = value;
            }
        }

        public Image skNoDataImage
        {
            get
            {
                return this.flpContent.skNoDataImage;
            }
            set
            {
                this.flpContent.skNoDataImage = value;
            }
        }

        public string skNoDataText
        {
            get
            {
                return this.flpContent.skNoDataText;
            }
            set
            {
                this.flpContent.skNoDataText = value;
            }
        }

        public int skBorderWidth
        {
            get
            {
                return this.flpContent.skBorderWidth;
            }
            set
            {
                this.flpContent.skBorderWidth = value;
            }
        }

        public skBorderType skBorderType
        {
            get
            {
                return this.flpContent.skBorderType;
            }
            set
            {
                this.flpContent.skBorderType = value;
            }
        }

        public Color skBorderStrokeColor
        {
            get
            {
                return this.flpContent.skBorderStrokeColor;
            }
            set
            {
                this.flpContent.skBorderStrokeColor = value;
            }
        }

        public bool skShowGrid
        {
            get
            {
                return this.flpContent.skShowGrid;
            }
            set
            {
                this.flpContent.skShowGrid = value;
            }
        }

        public FlowDirection skFlowDirection
        {
            get
            {
                return this.flpContent.skFlowDirection;
            }
            set
            {
                this.flpContent.skFlowDirection = value;
            }
        }

        public Font skNoDataTextFont
        {
            get
            {
                return this.flpContent.skNoDataTextFont;
            }
            set
            {
                this.flpContent.skNoDataTextFont = value;
            }
        }

        public Color skNoDataTextColor
        {
            get
            {
                return this.flpContent.skNoDataTextColor;
            }
            set
            {
                this.flpContent.skNoDataTextColor = value;
            }
        }

        public Color skBackgroundColor
        {
            get
            {
                return this.flpContent.skBackgroundColor;
            }
            set
            {
                this.flpContent.skBackgroundColor = value;
            }
        }

        public Image skBackgroundImage
        {
            get
            {
                return this.flpContent.skBackgroundImage;
            }
            set
            {
                this.flpContent.skBackgroundImage = value;
            }
        }

        public skImageAlignment skBackgroundImageAlign
        {
            get
            {
                return this.flpContent.skBackgroundImageAlign;
            }
            set
            {
                this.flpContent.skBackgroundImageAlign = value;
            }
        }

        public bool skBackgroundImageStretch
        {
            get
            {
                return this.flpContent.skBackgroundImageStretch;
            }
            set
            {
                this.flpContent.skBackgroundImageStretch = value;
            }
        }

        public bool skCustomNoDataTextPosition
        {
            get
            {
                return this.flpContent.skCustomNoDataTextPosition;
            }
            set
            {
                this.flpContent.skCustomNoDataTextPosition = value;
            }
        }

        public int skNoDataTextPosition
        {
            get
            {
                return this.flpContent.skNoDataTextPosition;
            }
            set
            {
                this.flpContent.skNoDataTextPosition = value;
            }
        }

        /// <summary>
        /// Shows or hides both the label and its panel together. It then re-runs AutoLayout so the
        /// content moves up to y = 0 and takes back the header's height.
        /// </summary>
        public bool skShowGroup
        {
            get
            {
                return this.skPrivateShowGroup;
            }
            set
            {
                this.skPrivateShowGroup = value;
                if (!value)
                {
                    this.lblGroupName.Visible = false;
                    this.pnlGroupName.Visible = false;
                }
                else
                {
                    this.lblGroupName.Visible = true;
                    this.pnlGroupName.Visible = true;
                }
                this.AutoLayout(true);
            }
        }

        public Image skSplitImage
        {
            get
            {
                return this.flpContent.skSplitImage;
            }
            set
            {
                this.flpContent.skSplitImage = value;
            }
        }

        public bool skShowNoData
        {
            get
            {
                return this.flpContent.skShowNoData;
            }
            set
            {
                this.flpContent.skShowNoData = value;
            }
        }

        /// <summary>
        /// Returns early on an equal value, so an unchanged margin is never written to the content
        /// panel again.
        /// </summary>
        public int skMarginItem
        {
            get
            {
                return this.flpContent.skMarginItem;
            }
            set
            {
                if (this.flpContent.skMarginItem == value)
                {
                    return;
                }
                this.flpContent.skMarginItem = value;
            }
        }

        /// <summary>
        /// Hiding the separator also stops AutoLayout from reserving skSeparatorSpacing, so the
        /// content panel grows by that many pixels.
        /// </summary>
        public bool skShowSeparator
        {
            get
            {
                return this.skPrivateShowSeparator;
            }
            set
            {
                this.skPrivateShowSeparator = value;
                if (!value)
                {
                    this.pnlSplit.Visible = false;
                }
                else
                {
                    this.pnlSplit.Visible = true;
                }
                this.AutoLayout(true);
            }
        }

        /// <summary>
        /// This setter and skSeparatorHeight's setter do not re-run layout. A new value takes
        /// effect on the next AutoLayout call, for example one caused by a resize.
        /// </summary>
        public int skSeparatorSpacing
        {
            get
            {
                return this.skPrivateSeparatorSpacing;
            }
            set
            {
                this.skPrivateSeparatorSpacing = value;
            }
        }

        public int skSeparatorHeight
        {
            get
            {
                return this.skPrivateSeparatorHeight;
            }
            set
            {
                this.skPrivateSeparatorHeight = value;
            }
        }

        public Image skScrollHoverImage
        {
            get
            {
                return this.skPrivateScrollHoverImage;
            }
            set
            {
                this.skPrivateScrollHoverImage = value;
                if (this.Scrollbar != null)
                {
                    this.Scrollbar.skIconSliderHover = value;
                }
            }
        }

        public Image skScrollBackgroudImage
        {
            get
            {
                return this.skPrivateScrollBackgroudImage;
            }
            set
            {
                this.skPrivateScrollBackgroudImage = value;
                if (this.Scrollbar != null)
                {
                    this.Scrollbar.skBackgroundImage = value;
                }
            }
        }

        public Image skScrollImage
        {
            get
            {
                return this.skPrivateScrollImage;
            }
            set
            {
                this.skPrivateScrollImage = value;
                if (this.Scrollbar != null)
                {
                    this.Scrollbar.skIconSlider = value;
                }
            }
        }

        public skSplit skScrollBackgroundSplit
        {
            get
            {
                return this.skPrivateScrollBackgroundSplit;
            }
            set
            {
                this.skPrivateScrollBackgroundSplit = value;
                if (this.Scrollbar != null)
                {
                    this.Scrollbar.skSplit = value;
                }
            }
        }

        public skSplit skScrollSplit
        {
            get
            {
                return this.skPrivateScrollSplit;
            }
            set
            {
                this.skPrivateScrollSplit = value;
                if (this.Scrollbar != null)
                {
                    this.Scrollbar.skIconSliderSplit = value;
                }
            }
        }

        /// <summary>
        /// Defaults are set before InitializeComponent: separator shown with 8 px spacing and 1 px
        /// height, and group header shown.
        /// </summary>
        public skFlowLayoutPanelWithScroll()
        {
            this.skPrivateShowSeparator = true;
            this.skPrivateSeparatorSpacing = 8;
            this.skPrivateSeparatorHeight = 1;
            this.skPrivateShowGroup = true;
            this.skPrivateScrollImage = MyResource.GetImage("skTransparent", RotateFlipType.RotateNoneFlipNone, false);
            this.skPrivateScrollHoverImage = MyResource.GetImage("skTransparent", RotateFlipType.RotateNoneFlipNone, false);
            this.skPrivateScrollBackgroudImage = MyResource.GetImage("skTransparent5", RotateFlipType.RotateNoneFlipNone, false);
            this.skPrivateScrollBackgroundSplit = new skSplit(4);
            this.skPrivateScrollSplit = new skSplit(4);
            this.InitializeComponent();
        }

        /// <summary>
        /// Lays out once, then zeroes and hides the panel's horizontal scroll so it can only scroll
        /// vertically. Every later size change of the panel re-runs AutoLayout.
        /// </summary>
        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            this.AutoLayout(true);
            this.Scrollbar.ValueChanged += new EventHandler(this.OnScrollBar_ValueChanged);
            this.flpContent.HorizontalScroll.Maximum = 0;
            this.flpContent.HorizontalScroll.Minimum = 0;
            this.flpContent.HorizontalScroll.SmallChange = 0;
            this.flpContent.HorizontalScroll.LargeChange = 0;
            this.flpContent.HorizontalScroll.Visible = false;
            this.flpContent.VerticalScroll.Visible = true;
            this.flpContent.MouseWheel += new MouseEventHandler(this.OnFlowLayoutPanel_MouseWheel);
            this.flpContent.SizeChanged += (sender, args) => {
                this.AutoLayout(true);
            };
        }

        protected virtual void OnFlowLayoutPanel_MouseWheel(object sender, MouseEventArgs e)
        {
            // The panel has already scrolled itself in either direction by then, so the thumb takes
            // its scroll value. SetValueWithNoEvent keeps the thumb in step without raising
            // ValueChanged, which would scroll the panel a second time.
            this.Scrollbar.SetValueWithNoEvent(this.flpContent.VerticalScroll.Value);
        }

        /// <summary>
        /// Turns the scrollbar value into a pixel offset from its minimum. For example, skValue 35
        /// with skMinValue 0 gives AutoScrollPosition (0, 35). A value below the minimum is clamped
        /// to 0. AutoScrollPosition is set with positive coordinates even though its getter reports
        /// negative ones.
        /// </summary>
        protected virtual void OnScrollBar_ValueChanged(object sender, EventArgs e)
        {
            int num = (int)(this.Scrollbar.skValue - this.Scrollbar.skMinValue);
            if (num < 0)
            {
                num = 0;
            }
            this.flpContent.AutoScrollPosition = new Point(0, num);
        }

        /// <summary>
        /// Adding a child changes the panel's VerticalScroll range, so the panel is laid out first
        /// and the scrollbar range is then re-read from it.
        /// </summary>
        public void AddControl(Control control)
        {
            this.flpContent.Controls.Add(control);
            this.flpContent.AutoLayout(true);
            this.ChangeScrollBar();
        }

        /// <summary>
        /// Suspends layout so the whole batch is laid out once. Unlike AddControl, this does not
        /// refresh the scrollbar; call PanelLayout or InitScroll afterwards to update its range and
        /// visibility.
        /// </summary>
        public void AddControls(Control[] controls)
        {
            this.flpContent.SuspendLayout();
            this.flpContent.Controls.AddRange(controls);
            this.flpContent.ResumeLayout();
            this.flpContent.AutoLayout(true);
        }

        /// <summary>
        /// PanelLayout and InitScroll both do nothing but refresh the scrollbar from the content
        /// panel's current scroll state.
        /// </summary>
        public void PanelLayout()
        {
            this.ChangeScrollBar();
        }

        /// <summary>
        /// Controls.Clear removes the children without disposing them, so callers still own the
        /// removed controls.
        /// </summary>
        public void ClearControl()
        {
            this.flpContent.Controls.Clear();
            this.flpContent.AutoLayout(true);
            this.ChangeScrollBar();
        }

        public void RemoveControl(Control control)
        {
            this.flpContent.Controls.Remove(control);
            this.flpContent.AutoLayout(true);
            this.ChangeScrollBar();
        }

        /// <summary>
        /// Returns the live collection. Adding or removing through it skips the re-layout and
        /// scrollbar refresh that AddControl and RemoveControl perform.
        /// </summary>
        public Control.ControlCollection GetControls()
        {
            return this.flpContent.Controls;
        }

        public int GetControlsCount()
        {
            return this.flpContent.Controls.Count;
        }

        /// <summary>
        /// num is the height taken from the top for the content: header height plus separator
        /// spacing. num2 is where the content starts: header height only. For example, a 20 px
        /// header with the separator on, a 381x259 control and 8 px spacing gives num 28 and num2
        /// 20. The content panel is then 231 high at y 20, and the scrollbar matches that height
        /// and top. With the group hidden, both values are 0. The header is also forced to 0x0 with
        /// AutoSize off so it cannot grow back.
        /// </summary>
        public virtual void AutoLayout(bool refreshUI = false)
        {
            this.flpContent.AutoLayout(refreshUI);
            int num = this.pnlGroupName.Height;
            if (this.skShowSeparator)
            {
                num += this.skSeparatorSpacing;
            }
            int num2 = this.pnlGroupName.Height;
            if (!this.skShowGroup)
            {
                num = 0;
                num2 = 0;
                this.pnlGroupName.AutoSize = false;
                this.pnlGroupName.Size = new Size(0, 0);
            }
            else
            {
                this.pnlGroupName.AutoSize = true;
            }
            // Five times the system scrollbar width, scaled for DPI and truncated to int. At a
            // scale of 1.0 with a 17 px system width this is 85. The content panel is made that
            // much wider than this control, so its own scrollbar lies outside the visible area.
            int val = (int)(SystemInformation.VerticalScrollBarWidth * skGuiHelper.DPIScale * 5.0);
            this.flpContent.Size = new Size(base.Width + val, base.Height - num);
            this.flpContent.Location = new Point(0, num2);
            this.Scrollbar.Size = new Size(this.Scrollbar.Width, base.Height - num);
            // The custom scrollbar sits flush against the right edge and is brought to the front
            // so the wider content panel cannot cover it.
            this.Scrollbar.Location = new Point(base.Width - this.Scrollbar.Width, num2);
            this.Scrollbar.BringToFront();
            this.pnlSplit.Size = new Size(base.Width, this.skSeparatorHeight);
            // The separator is pinned to the bottom edge, for example at y 258 for a 259 px
            // control with a 1 px line.
            this.pnlSplit.Location = new Point(0, base.Height - this.skSeparatorHeight);
        }

        public void InitScroll()
        {
            this.ChangeScrollBar();
        }

        /// <summary>
        /// Copies the panel's native scroll range and steps into the custom scrollbar, so both
        /// share units and OnScrollBar_ValueChanged can use the value as a pixel offset. The
        /// scrollbar is shown only when the content's actual height exceeds the visible height. For
        /// example, 400 &gt; 259 − 20 shows it. This check subtracts only the header, not the
        /// separator spacing that AutoLayout also reserves.
        /// </summary>
        protected virtual void ChangeScrollBar()
        {
            int num = this.pnlGroupName.Height;
            if (!this.skShowGroup)
            {
                num = 0;
            }
            this.Scrollbar.skMaxValue = this.flpContent.VerticalScroll.Maximum;
            this.Scrollbar.skMinValue = this.flpContent.VerticalScroll.Minimum;
            this.Scrollbar.skLargeChange = this.flpContent.VerticalScroll.LargeChange;
            this.Scrollbar.skSmallChange = this.flpContent.VerticalScroll.SmallChange;
            Scrollbar.Visible = this.flpContent.GetActualHeight() > base.Height - num;
            this.Scrollbar.skBackgroundColor = this.flpContent.skBackgroundColor;
            this.Scrollbar.BringToFront();
        }

        public Control GetControl(string deviceID)
        {
            return this.flpContent.GetControl(deviceID);
        }

        /// <summary>
        /// Compares Name with a case-sensitive, exact string match against direct children of the
        /// content panel only. It returns a new list, which is empty when nothing matches.
        /// </summary>
        public System.Collections.Generic.List<Control> GetItems(string identifier)
        {
            System.Collections.Generic.List<Control> list = new System.Collections.Generic.List<Control>();
            foreach (Control control in this.flpContent.Controls)
            {
                if (control.Name == identifier)
                {
                    list.Add(control);
                }
            }
            return list;
        }

        public void SetBorderRadius(int radius)
        {
            this.flpContent.skBorderRadius = new skBorderRadius(radius);
        }

        /// <summary>
        /// Disposes only the components container here. The child controls added to Controls are
        /// disposed by the base class.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && this.components != null)
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the child controls and their initial look. Scrollbar is added to Controls first,
        /// so it starts on top of the z-order, and flpContent is added last, so it starts at the
        /// back. The scrollbar starts hidden until ChangeScrollBar decides to show it. The content
        /// panel's own ShowVerticalScroll and ShowHorizontalScroll are turned off.
        /// </summary>
        private void InitializeComponent()
        {
            this.pnlGroupName = new Panel();
            this.lblGroupName = new Label();
            this.Scrollbar = new skVerticalScrollbar();
            this.pnlSplit = new skPanel();
            this.flpContent = new skFlowLayoutPanel();
            this.pnlGroupName.SuspendLayout();
            base.SuspendLayout();
            this.pnlGroupName.BackColor = Color.White;
            this.pnlGroupName.Controls.Add(this.lblGroupName);
            this.pnlGroupName.Dock = DockStyle.Top;
            this.pnlGroupName.Location = new Point(0, 0);
            this.pnlGroupName.Name = "pnlGroupName";
            this.pnlGroupName.Size = new Size(381, 20);
            this.pnlGroupName.TabIndex = 2;
            this.lblGroupName.AutoSize = true;
            this.lblGroupName.Dock = DockStyle.Bottom;
            this.lblGroupName.Font = new Font("Microsoft Sans Serif", 18f, FontStyle.Bold, GraphicsUnit.Point, 134);
            this.lblGroupName.Location = new Point(0, -11);
            this.lblGroupName.Name = "lblGroupName";
            this.lblGroupName.Size = new Size(0, 31);
            this.lblGroupName.TabIndex = 0;
            this.Scrollbar.BackColor = Color.White;
            this.Scrollbar.Frame = new Rectangle(328, 26, 7, 172);
            this.Scrollbar.IsSuspendLayout = false;
            this.Scrollbar.Location = new Point(328, 26);
            this.Scrollbar.MinimumSize = new Size(6, 40);
            this.Scrollbar.Name = "Scrollbar";
            this.Scrollbar.Size = new Size(7, 172);
            this.Scrollbar.skAutoSize = false;
            this.Scrollbar.skAutoSizeByBackgroudImage = true;
            this.Scrollbar.skBackgroundColor = Color.White;
            this.Scrollbar.skBackgroundColorShadow = Color.Empty;
            this.Scrollbar.skBackgroundImage = null;
            this.Scrollbar.skBackgroundImageAlign = skImageAlignment.None;
            this.Scrollbar.skBackgroundImageState = skImageState.OneState;
            this.Scrollbar.skBackgroundImageStretch = false;
            this.Scrollbar.skBarBackgroundColor = Color.FromArgb(201, 201, 201);
            this.Scrollbar.skBarBorderColor = Color.FromArgb(178, 178, 178);
            this.Scrollbar.skBarHeight = 10;
            this.Scrollbar.skBarProgressColor = Color.FromArgb(60, 119, 255);
            this.Scrollbar.skBorderCornerColor = Color.Empty;
            this.Scrollbar.skBorderDashLine = null;
            this.Scrollbar.skBorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash;
            this.Scrollbar.skBorderFillColor = Color.Empty;
            this.Scrollbar.skBorderFillColorDown = Color.Empty;
            this.Scrollbar.skBorderFillColorHover = Color.Empty;
            this.Scrollbar.skBorderPadding = new Padding(0);
            this.Scrollbar.skBorderStrokeColor = Color.FromArgb(192, 192, 192);
            this.Scrollbar.skBorderStrokeColorDown = Color.Empty;
            this.Scrollbar.skBorderStrokeColorHover = Color.Empty;
            this.Scrollbar.skBorderType = skBorderType.None;
            this.Scrollbar.skBorderWidth = 1;
            this.Scrollbar.skCanAction = true;
            this.Scrollbar.skCanSlider = true;
            this.Scrollbar.skCaretLocation = new Point(0, 0);
            this.Scrollbar.skCaretSize = new Size(0, 0);
            this.Scrollbar.skDescription = null;
            this.Scrollbar.skDirection = skProgressBar.skBarDirection.Vertical;
            this.Scrollbar.skIconSlider = null;
            this.Scrollbar.skIconSliderDown = null;
            this.Scrollbar.skIconSliderHover = null;
            this.Scrollbar.skIconSliderSize = new Size(7, 34);
            this.Scrollbar.skIconSliderState = skImageState.OneState;
            this.Scrollbar.skIconSliderWidth = 0;
            this.Scrollbar.skIsWaiting = false;
            this.Scrollbar.skLargeChange = 20.0;
            this.Scrollbar.skLineBreakMode = skLineBreakMode.TailTruncation;
            this.Scrollbar.skMaxValue = 100.0;
            this.Scrollbar.skMinValue = 0.0;
            this.Scrollbar.skMouseStateCustom = skMouseState.MouseLeave;
            this.Scrollbar.skReplaceToolTip = true;
            this.Scrollbar.skShowCaret = false;
            this.Scrollbar.skShowDecimal = false;
            this.Scrollbar.skShowHighLight = true;
            this.Scrollbar.skShowIconSlider = true;
            this.Scrollbar.skShowStateText = true;
            this.Scrollbar.skShowToolTip = true;
            this.Scrollbar.skSmallChange = 5.0;
            this.Scrollbar.skSplitString = "                      ";
            this.Scrollbar.skStateText = "";
            this.Scrollbar.skStateTextAlign = ContentAlignment.MiddleCenter;
            this.Scrollbar.skStateTextColor = Color.Black;
            this.Scrollbar.skStateTextFollowProgress = false;
            this.Scrollbar.skStateTextFont = new Font("Microsoft Sans Serif", 7f);
            this.Scrollbar.skSuperviewReceiveMessage = true;
            this.Scrollbar.skTag = null;
            this.Scrollbar.skTagEx = null;
            this.Scrollbar.skToolTip = "";
            this.Scrollbar.skToolTipStyle = null;
            this.Scrollbar.skTriangleHeight = 5;
            this.Scrollbar.skTrianglePlaceCorner = 15;
            this.Scrollbar.skTrianglePosition = skTrianglePosition.None;
            this.Scrollbar.skTriangleWidth = 12;
            this.Scrollbar.skValue = 0.0;
            this.Scrollbar.skViewParas = null;
            this.Scrollbar.skViewTypes = null;
            this.Scrollbar.TabIndex = 4;
            this.Scrollbar.Visible = false;
            this.pnlSplit.BackColor = Color.Gainsboro;
            this.pnlSplit.Frame = new Rectangle(18, 234, 200, 1);
            this.pnlSplit.IsSuspendLayout = false;
            this.pnlSplit.Location = new Point(18, 234);
            this.pnlSplit.Margin = new Padding(0);
            this.pnlSplit.Name = "pnlSplit";
            this.pnlSplit.Size = new Size(200, 1);
            this.pnlSplit.skAutoMargin = true;
            this.pnlSplit.skAutoSize = false;
            this.pnlSplit.skAutoSizeByBackgroudImage = false;
            this.pnlSplit.skBackgroundColor = Color.FromArgb(236, 240, 244);
            this.pnlSplit.skBackgroundColorShadow = Color.Empty;
            this.pnlSplit.skBackgroundImage = null;
            this.pnlSplit.skBackgroundImageAlign = skImageAlignment.None;
            this.pnlSplit.skBackgroundImageDown = null;
            this.pnlSplit.skBackgroundImageHover = null;
            this.pnlSplit.skBackgroundImageLeave = null;
            this.pnlSplit.skBackgroundImageState = skImageState.OneState;
            this.pnlSplit.skBackgroundImageStretch = false;
            this.pnlSplit.skBorderCornerColor = Color.Empty;
            this.pnlSplit.skBorderDashLine = null;
            this.pnlSplit.skBorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash;
            this.pnlSplit.skBorderFillColor = Color.Empty;
            this.pnlSplit.skBorderFillColorDown = Color.Empty;
            this.pnlSplit.skBorderFillColorHover = Color.Empty;
            this.pnlSplit.skBorderPadding = new Padding(0);
            this.pnlSplit.skBorderStrokeColor = Color.FromArgb(192, 192, 192);
            this.pnlSplit.skBorderStrokeColorDown = Color.Empty;
            this.pnlSplit.skBorderStrokeColorHover = Color.Empty;
            this.pnlSplit.skBorderType = skBorderType.None;
            this.pnlSplit.skBorderWidth = 1;
            this.pnlSplit.skCanAction = true;
            this.pnlSplit.skCaretLocation = new Point(0, 0);
            this.pnlSplit.skCaretSize = new Size(0, 0);
            this.pnlSplit.skDescription = null;
            this.pnlSplit.skLineBreakMode = skLineBreakMode.TailTruncation;
            this.pnlSplit.skMouseStateCustom = skMouseState.MouseLeave;
            this.pnlSplit.skShowCaret = false;
            this.pnlSplit.skSplitString = "                                                  ";
            this.pnlSplit.skSuperviewReceiveMessage = true;
            this.pnlSplit.skTag = null;
            this.pnlSplit.skTagEx = null;
            this.pnlSplit.skTriangleHeight = 5;
            this.pnlSplit.skTrianglePlaceCorner = 15;
            this.pnlSplit.skTrianglePosition = skTrianglePosition.None;
            this.pnlSplit.skTriangleWidth = 12;
            this.pnlSplit.skViewParas = null;
            this.pnlSplit.skViewTypes = null;
            this.pnlSplit.TabIndex = 3;
            this.flpContent.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            this.flpContent.AutoScroll = true;
            this.flpContent.BackColor = Color.White;
            this.flpContent.Frame = new Rectangle(0, 18, 307, 156);
            this.flpContent.IsSuspendLayout = false;
            this.flpContent.Location = new Point(0, 18);
            this.flpContent.Margin = new Padding(0);
            this.flpContent.Name = "flpContent";
            this.flpContent.ShowHorizontalScroll = false;
            this.flpContent.ShowVerticalScroll = false;
            this.flpContent.Size = new Size(307, 156);
            this.flpContent.skAutoMargin = true;
            this.flpContent.skAutoSize = false;
            this.flpContent.skAutoSizeByBackgroudImage = false;
            this.flpContent.skAutoSizeSubview = false;
            this.flpContent.skBackgroundColor = Color.White;
            this.flpContent.skBackgroundColorShadow = Color.Empty;
            this.flpContent.skBackgroundImage = null;
            this.flpContent.skBackgroundImageAlign = skImageAlignment.None;
            this.flpContent.skBackgroundImageDown = null;
            this.flpContent.skBackgroundImageHover = null;
            this.flpContent.skBackgroundImageLeave = null;
            this.flpContent.skBackgroundImageState = skImageState.OneState;
            this.flpContent.skBackgroundImageStretch = false;
            this.flpContent.skBorderCornerColor = Color.Empty;
            this.flpContent.skBorderDashLine = null;
            this.flpContent.skBorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash;
            this.flpContent.skBorderFillColor = Color.Empty;
            this.flpContent.skBorderFillColorDown = Color.Empty;
            this.flpContent.skBorderFillColorHover = Color.Empty;
            this.flpContent.skBorderPadding = new Padding(0);
            this.flpContent.skBorderStrokeColor = Color.White;
            this.flpContent.skBorderStrokeColorDown = Color.Empty;
            this.flpContent.skBorderStrokeColorHover = Color.Empty;
            this.flpContent.skBorderType = skBorderType.None;
            this.flpContent.skBorderWidth = 1;
            this.flpContent.skCanAction = true;
            this.flpContent.skCaretLocation = new Point(0, 0);
            this.flpContent.skCaretSize = new Size(0, 0);
            this.flpContent.skCustomNoDataTextPosition = false;
            this.flpContent.skDescription = null;
            this.flpContent.skFlowDirection = FlowDirection.LeftToRight;
            this.flpContent.skGridColor = Color.White;
            this.flpContent.skGroupName = "";
            this.flpContent.skGroupNameColor = Color.Black;
            this.flpContent.skGroupNameFont = new Font("Microsoft Sans Serif", 9f);
            this.flpContent.skGroupNameOffset = new Point(0, 0);
            this.flpContent.skGroupNamePlaceItem = 10;
            this.flpContent.skLineBreakMode = skLineBreakMode.TailTruncation;
            this.flpContent.skMarginItem = 0;
            this.flpContent.skMouseStateCustom = skMouseState.MouseLeave;
            this.flpContent.skNoDataImage = null;
            this.flpContent.skNoDataText = "";
            this.flpContent.skNoDataTextColor = Color.White;
            this.flpContent.skNoDataTextFont = new Font("Microsoft Sans Serif", 9f);
            this.flpContent.skNoDataTextPosition = 0;
            this.flpContent.skShowCaret = false;
            this.flpContent.skShowGrid = true;
            this.flpContent.skShowGroup = true;
            this.flpContent.skShowNoData = false;
            this.flpContent.skSplitImage = null;
            this.flpContent.skSplitString = "                                                  ";
            this.flpContent.skSuperviewReceiveMessage = true;
            this.flpContent.skTag = null;
            this.flpContent.skTagEx = null;
            this.flpContent.skTriangleHeight = 5;
            this.flpContent.skTrianglePlaceCorner = 15;
            this.flpContent.skTrianglePosition = skTrianglePosition.None;
            this.flpContent.skTriangleWidth = 12;
            this.flpContent.skViewParas = null;
            this.flpContent.skViewTypes = null;
            this.flpContent.TabIndex = 1;
            this.flpContent.WrapContents = true;
            base.AutoScaleDimensions = new SizeF(6f, 12f);
            base.AutoScaleMode = AutoScaleMode.Font;
            this.BackColor = Color.White;
            base.Controls.Add(this.Scrollbar);
            base.Controls.Add(this.pnlSplit);
            base.Controls.Add(this.pnlGroupName);
            base.Controls.Add(this.flpContent);
            base.Name = "skFlowLayoutPanelWithScroll";
            base.Size = new Size(381, 259);
            this.pnlGroupName.ResumeLayout(false);
            this.pnlGroupName.PerformLayout();
            base.ResumeLayout(false);
        }
    }
}
