/*
 * A selectable tile control made of a title button, a large picture box and a hidden corner icon.
 * A click on any of these, or on the tile itself, selects the tile, clears the selection on every
 * sibling skControlDevice in the same parent, then raises CheckedChanged. Hover is tracked in two
 * fields, one fed by the tile's own enter and leave events and one by its children's. OnPaint
 * reads both fields together with Selected to choose the border. InitializeComponent must run
 * before InitEvents, because InitEvents subscribes to the child controls that it creates.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    public class skControlDevice : UserControl
    {
        #region Variables and properties

        /// <summary>
        /// Raised only from a click, after the tile and its siblings have been updated. It passes
        /// this tile and the click's EventArgs. Setting Selected directly does not raise it.
        /// </summary>
        public event EventHandler CheckedChanged;

        private bool _bool_selected = false;
        /// <summary>
        /// true:  选中
        /// false: 未选中
        /// </summary>
        public bool Selected
        {
            // Shows the corner icon exactly while the tile is selected, then repaints. It leaves
            // sibling tiles alone and raises no event.
            set 
            {
                _bool_selected = value;
                _picturebox_selected_icon.Visible = value;
                Invalidate();
            }
            get { return _bool_selected; }
        }

        private int _int_border_width = 2;
        /// <summary>
        /// 边框宽度
        /// </summary>
        public int BorderWidth
        {
            // The setter does not call Invalidate, so a new width appears only at the next
            // repaint.
            set { _int_border_width = value; }
            get { return _int_border_width; }
        }

        private Color _color_border = Color.FromArgb(0x6D, 0x76, 0xCB);
        /// <summary>
        /// 边框颜色
        /// </summary>
        public Color BorderColor
        {
            set { _color_border = value; }
            get { return _color_border; }
        }

        private Color _color_border_selected = Color.FromArgb(70, 196, 89);
        /// <summary>
        /// 边框颜色
        /// </summary>
        public Color BorderColorSelected
        {
            set { _color_border_selected = value; }
            get { return _color_border_selected; }
        }

        /// <summary>
        /// 标题
        /// </summary>
        public skButton Title
        {
            get { return _button_title; }
        }

        /// <summary>
        /// 图标
        /// </summary>
        public skPictureBox Icon
        {
            get { return _picturebox_icon; }
        }

        /// <summary>
        /// 关闭按钮
        /// </summary>
        public skPictureBox Close
        {
            get { return _picturebox_selected_icon; }
        }

        /// <summary>
        /// 原来状态
        /// </summary>
        private skMouseState _mouse_state_old;
        /// <summary>
        /// 当前状态
        /// </summary>
        private skMouseState _mouse_state;
        /// <summary>
        /// When the pointer moves from the tile onto its title, the tile's leave sets the old state
        /// to MouseLeave. The title's enter then sets the current state to MouseHover, so this
        /// still returns true and the highlight does not flicker off.
        /// </summary>
        public bool IsMouseHover
        {
            get { return (_mouse_state_old == skMouseState.MouseHover || _mouse_state == skMouseState.MouseHover); }
        }

        #endregion

        #region Constructor

        [MethodImpl(MethodImplOptions.NoInlining)]
        public skControlDevice()
        {
            // ResizeRedraw repaints the border whenever the size changes. DoubleBuffer together
            // with AllPaintingInWmPaint draws the background and border off-screen in one pass.
            this.SetStyle(ControlStyles.UserPaint, true);
            this.SetStyle(ControlStyles.AllPaintingInWmPaint, true);
            this.SetStyle(ControlStyles.ResizeRedraw, true);
            this.SetStyle(ControlStyles.DoubleBuffer, true);
            this.SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            this.SetStyle(ControlStyles.ContainerControl, false);
            this.SetStyle(ControlStyles.Selectable, true);
            InitializeComponent();
            InitEvents();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void InitEvents()
        {
            // In the designer no handlers are attached, so clicks and hover there change nothing.
            if (this.DesignMode)
                return;
            _button_title.MouseEnter += new EventHandler(OnChildMouseEnter);
            _picturebox_selected_icon.MouseEnter += new EventHandler(OnChildMouseEnter);
            _picturebox_icon.MouseEnter += new EventHandler(OnChildMouseEnter);

            _button_title.MouseLeave += new EventHandler(OnChildMouseLeave);
            _picturebox_selected_icon.MouseLeave += new EventHandler(OnChildMouseLeave);
            _picturebox_icon.MouseLeave += new EventHandler(OnChildMouseLeave);

            _button_title.Click += new EventHandler(OnItemClick);
            _picturebox_selected_icon.Click += new EventHandler(OnItemClick);
            _picturebox_icon.Click += new EventHandler(OnItemClick);
            // Covers clicks on the tile's bare surface between the children.
            Click += new EventHandler(OnItemClick);
        }

        #endregion

        #region Mouse Events

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnChildMouseEnter(object sender, EventArgs e)
        {
            // Skips the repaint when the state is already hover, for example when the pointer
            // moves between two children.
            if (_mouse_state != skMouseState.MouseHover)
            {
                _mouse_state = skMouseState.MouseHover;
                Invalidate();
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnChildMouseLeave(object sender, EventArgs e)
        {
            if (_mouse_state != skMouseState.MouseLeave)
            {
                _mouse_state = skMouseState.MouseLeave;
                Invalidate();
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        protected override void OnMouseEnter(EventArgs e)
        {
            base.OnMouseEnter(e);
            // Writes only the tile-level field; the child handlers write the other field, and
            // IsMouseHover combines the two.
            _mouse_state_old = skMouseState.MouseHover;
            Invalidate();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            _mouse_state_old = skMouseState.MouseLeave;
            Invalidate();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnItemClick(object sender, EventArgs e)
        {
            // The tile selects itself, clears its siblings, and only then raises the event, so
            // handlers see the final state. Clicking a tile that is already selected still raises
            // the event.
            Selected = true;
            if (Parent != null)
            {
                foreach (Control ctrl in Parent.Controls)
                {
                    // Controls of other types are skipped. A tile with no parent only selects
                    // itself.
                    if (ctrl != this && ctrl is skControlDevice)
                    {
                        (ctrl as skControlDevice).Selected = false;
                    }
                }
            }
            if (CheckedChanged != null)
                CheckedChanged(this, e);
        }

        #endregion

        #region Paint

        [MethodImpl(MethodImplOptions.NoInlining)]
        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;
            // The background is filled first so that the border is drawn on top of it.
            skGuiHelper.FillRect(g, ClientRectangle, BackColor, true);
            Rectangle rect = new Rectangle(0, 0, Width, Height);
            // A selected or hovered tile gets a full rounded border in BorderColorSelected.
            // Otherwise the tile gets only a bottom line in a fixed grey of 69,69,73. Both use
            // BorderWidth.
            if (Selected || IsMouseHover)
            {
                Color borderColor = _color_border_selected;
                skGuiHelper.FillRoundRect(g, rect, skBorderType.Round, skBorderRadius.Empty, BorderWidth, borderColor, Color.Empty, null, System.Drawing.Drawing2D.DashStyle.Dash, skTrianglePosition.None, 12, 5, 15);
            }
            else
            {
                Color borderColor = Color.FromArgb(69, 69, 73);
                skGuiHelper.FillRoundRect(g, rect, skBorderType.Bottom, skBorderRadius.Empty, BorderWidth, borderColor, Color.Empty, null, System.Drawing.Drawing2D.DashStyle.Dash, skTrianglePosition.None, 12, 5, 15);
            }
        }
        #endregion

        #region Dispose

        [MethodImpl(MethodImplOptions.NoInlining)]
        protected override void Dispose(bool disposing)
        {
            // components holds designer-created components, and it is disposed only on an explicit
            // Dispose and not from a finalizer.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #endregion

        #region Designer
        private IContainer components;
        /// <summary>
        /// Starts hidden and is toggled only by the Selected setter. The Close property exposes it.
        /// </summary>
        private skPictureBox _picturebox_selected_icon;
        private skPictureBox _picturebox_icon;
        private skButton _button_title;

        /// <summary>
        /// Lays the three children out on a 340 by 220 tile with a background of 24,24,24. The
        /// title sits at 25,15 and is 290 by 30, stretching horizontally. The picture box sits at
        /// 25,45 and is 290 by 160, anchored on all sides so it grows with the tile. The corner
        /// icon is anchored to the top right.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(skControlDevice));
            this._picturebox_selected_icon = new skPictureBox();
            this._button_title = new skButton();
            this._picturebox_icon = new skPictureBox();
            ((System.ComponentModel.ISupportInitialize)(this._picturebox_selected_icon)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this._picturebox_icon)).BeginInit();
            this.SuspendLayout();
            this._picturebox_selected_icon.Anchor = (System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right);
            this._picturebox_selected_icon.BackColor = System.Drawing.Color.Transparent;
            this._picturebox_selected_icon.Frame = new System.Drawing.Rectangle(299, 1, 40, 37);
            this._picturebox_selected_icon.Image = null;
            this._picturebox_selected_icon.IsSuspendLayout = false;
            this._picturebox_selected_icon.Location = new System.Drawing.Point(299, 1);
            this._picturebox_selected_icon.Name = "_picturebox_selected_icon";
            this._picturebox_selected_icon.Size = new System.Drawing.Size(40, 37);
            this._picturebox_selected_icon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this._picturebox_selected_icon.skAutoSize = false;
            this._picturebox_selected_icon.skAutoSizeByBackgroudImage = false;
            this._picturebox_selected_icon.skBackgroundColor = System.Drawing.Color.Transparent;
            this._picturebox_selected_icon.skBackgroundColorShadow = System.Drawing.Color.Empty;
            this._picturebox_selected_icon.skBackgroundImage = null;
            this._picturebox_selected_icon.skBackgroundImageAlign = skImageAlignment.None;
            this._picturebox_selected_icon.skBackgroundImageState = skImageState.OneState;
            this._picturebox_selected_icon.skBackgroundImageStretch = false;
            this._picturebox_selected_icon.skBorderCornerColor = System.Drawing.Color.Empty;
            this._picturebox_selected_icon.skBorderDashLine = null;
            this._picturebox_selected_icon.skBorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash;
            this._picturebox_selected_icon.skBorderFillColor = System.Drawing.Color.Empty;
            this._picturebox_selected_icon.skBorderFillColorDown = System.Drawing.Color.Empty;
            this._picturebox_selected_icon.skBorderFillColorHover = System.Drawing.Color.Empty;
            this._picturebox_selected_icon.skBorderPadding = new System.Windows.Forms.Padding(0);
            this._picturebox_selected_icon.skBorderStrokeColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(192)))), ((int)(((byte)(192)))));
            this._picturebox_selected_icon.skBorderStrokeColorDown = System.Drawing.Color.Empty;
            this._picturebox_selected_icon.skBorderStrokeColorHover = System.Drawing.Color.Empty;
            this._picturebox_selected_icon.skBorderType = skBorderType.None;
            this._picturebox_selected_icon.skBorderWidth = 1;
            this._picturebox_selected_icon.skCanAction = true;
            this._picturebox_selected_icon.skCaretLocation = new System.Drawing.Point(0, 0);
            this._picturebox_selected_icon.skCaretSize = new System.Drawing.Size(0, 0);
            this._picturebox_selected_icon.skDescription = null;
            this._picturebox_selected_icon.skLineBreakMode = skLineBreakMode.TailTruncation;
            this._picturebox_selected_icon.skMouseStateCustom = skMouseState.MouseLeave;
            this._picturebox_selected_icon.skReplaceToolTip = true;
            this._picturebox_selected_icon.skShowCaret = false;
            this._picturebox_selected_icon.skShowToolTip = true;
            this._picturebox_selected_icon.skSplitString = ";";
            this._picturebox_selected_icon.skSuperviewReceiveMessage = true;
            this._picturebox_selected_icon.skTag = null;
            this._picturebox_selected_icon.skTagEx = null;
            this._picturebox_selected_icon.skToolTip = "";
            this._picturebox_selected_icon.skToolTipStyle = null;
            this._picturebox_selected_icon.skTriangleHeight = 5;
            this._picturebox_selected_icon.skTrianglePlaceCorner = 15;
            this._picturebox_selected_icon.skTrianglePosition = skTrianglePosition.None;
            this._picturebox_selected_icon.skTriangleWidth = 12;
            this._picturebox_selected_icon.skViewParas = null;
            this._picturebox_selected_icon.skViewTypes = null;
            this._picturebox_selected_icon.TabIndex = 2;
            this._picturebox_selected_icon.Visible = false;
            this._picturebox_selected_icon.Text = "";
            this._button_title.Anchor = (System.Windows.Forms.AnchorStyles.Top | (System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right));
            this._button_title.BackColor = System.Drawing.Color.Transparent;
            this._button_title.Frame = new System.Drawing.Rectangle(25, 15, 290, 30);
            this._button_title.IsSuspendLayout = false;
            this._button_title.Location = new System.Drawing.Point(25, 15);
            this._button_title.Name = "_button_title";
            this._button_title.Size = new System.Drawing.Size(290, 30);
            this._button_title.skAdriftIconWhenHover = false;
            this._button_title.skAutoHeight = false;
            this._button_title.skAutoSize = false;
            this._button_title.skAutoSizeByBackgroudImage = false;
            this._button_title.skBackgroundColor = System.Drawing.Color.Transparent;
            this._button_title.skBackgroundColorCheck = System.Drawing.Color.White;
            this._button_title.skBackgroundColorShadow = System.Drawing.Color.Empty;
            this._button_title.skBackgroundImage = null;
            this._button_title.skBackgroundImageAlign = skImageAlignment.None;
            this._button_title.skBackgroundImageCheck = null;
            this._button_title.skBackgroundImageCheckDown = null;
            this._button_title.skBackgroundImageCheckHover = null;
            this._button_title.skBackgroundImageCheckLeave = null;
            this._button_title.skBackgroundImageDown = null;
            this._button_title.skBackgroundImageHover = null;
            this._button_title.skBackgroundImageLeave = null;
            this._button_title.skBackgroundImageState = skImageState.OneState;
            this._button_title.skBackgroundImageStretch = false;
            this._button_title.skBadgeBackgroundColor = System.Drawing.Color.Empty;
            this._button_title.skBadgeBackgroundColorSelect = System.Drawing.Color.Empty;
            this._button_title.skBadgeBackgroundDiff = 3;
            this._button_title.skBadgeColor = System.Drawing.Color.Black;
            this._button_title.skBadgeColorSelect = System.Drawing.Color.Empty;
            this._button_title.skBadgeFont = new System.Drawing.Font("微软雅黑", 10F);
            this._button_title.skBadgeImage = null;
            this._button_title.skBadgeNumber = 0;
            this._button_title.skBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this._button_title.skBadgeNumberString = "";
            this._button_title.skBorderCornerColor = System.Drawing.Color.Empty;
            this._button_title.skBorderDashLine = null;
            this._button_title.skBorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash;
            this._button_title.skBorderFillColor = System.Drawing.Color.Empty;
            this._button_title.skBorderFillColorDown = System.Drawing.Color.Empty;
            this._button_title.skBorderFillColorHover = System.Drawing.Color.Empty;
            this._button_title.skBorderPadding = new System.Windows.Forms.Padding(0);
            this._button_title.skBorderStrokeColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(192)))), ((int)(((byte)(192)))));
            this._button_title.skBorderStrokeColorDown = System.Drawing.Color.Empty;
            this._button_title.skBorderStrokeColorHover = System.Drawing.Color.Empty;
            this._button_title.skBorderType = skBorderType.None;
            this._button_title.skBorderWidth = 1;
            this._button_title.skButtonStyle = skButtonStyle.Normal;
            this._button_title.skButtonType = skButtonType.None;
            this._button_title.skCanAction = true;
            this._button_title.skCanCheckedCancel = true;
            this._button_title.skCaretLocation = new System.Drawing.Point(0, 0);
            this._button_title.skCaretSize = new System.Drawing.Size(0, 0);
            this._button_title.skChecked = false;
            this._button_title.skDescription = null;
            this._button_title.skEndEllipsis = false;
            this._button_title.skGroupName = "";
            this._button_title.skIcon = null;
            this._button_title.skIconAlign = skImageAlignment.Center;
            this._button_title.skIconBeforeText = true;
            this._button_title.skIconBorderFillColor = System.Drawing.Color.Empty;
            this._button_title.skIconBorderFillColorDown = System.Drawing.Color.Empty;
            this._button_title.skIconBorderFillColorHover = System.Drawing.Color.Empty;
            this._button_title.skIconBorderStrokeColor = System.Drawing.Color.Gray;
            this._button_title.skIconBorderStrokeColorDown = System.Drawing.Color.Empty;
            this._button_title.skIconBorderStrokeColorHover = System.Drawing.Color.Empty;
            this._button_title.skIconCheck = null;
            this._button_title.skIconCheckDown = null;
            this._button_title.skIconCheckHover = null;
            this._button_title.skIconCheckLeave = null;
            this._button_title.skIconClose = null;
            this._button_title.skIconCloseSize = new System.Drawing.Size(0, 0);
            this._button_title.skIconCloseState = skImageState.OneState;
            this._button_title.skIconCorner = null;
            this._button_title.skIconCornerAlign = skImageAlignment.BottomRight;
            this._button_title.skIconCornerOffset = new System.Drawing.Point(0, 0);
            this._button_title.skIconCornerSize = new System.Drawing.Size(0, 0);
            this._button_title.skIconDown = null;
            this._button_title.skIconHover = null;
            this._button_title.skIconLeave = null;
            this._button_title.skIconMore = null;
            this._button_title.skIconMoreAfterText = false;
            this._button_title.skIconMoreAlign = skImageAlignment.Right;
            this._button_title.skIconMoreDashLine = null;
            this._button_title.skIconMoreExpand = null;
            this._button_title.skIconMoreLineColor = System.Drawing.Color.Empty;
            this._button_title.skIconMoreLineColorHover = System.Drawing.Color.Empty;
            this._button_title.skIconMoreLineStyle = skLineStyle.None;
            this._button_title.skIconMoreLineWidth = 1;
            this._button_title.skIconMoreSize = new System.Drawing.Size(8, 14);
            this._button_title.skIconMoreState = skImageState.OneState;
            this._button_title.skIconOffset = new System.Drawing.Point(0, 0);
            this._button_title.skIconPlaceText = 2;
            this._button_title.skIconReadOnly = null;
            this._button_title.skIconReadOnlyShadow = null;
            this._button_title.skIconShadow = null;
            this._button_title.skIconShadowOffset = new System.Drawing.Point(0, 0);
            this._button_title.skIconShadowSize = new System.Drawing.Size(0, 0);
            this._button_title.skIconShadowSplit = ";";
            this._button_title.skIconSize = new System.Drawing.Size(0, 0);
            this._button_title.skIconState = skImageState.OneState;
            this._button_title.skIconToolTip = null;
            this._button_title.skIconToolTipPlaceText = 3;
            this._button_title.skIconToolTipSize = new System.Drawing.Size(0, 0);
            this._button_title.skIsLinkLabel = false;
            this._button_title.skLineBreakMode = skLineBreakMode.TailTruncation;
            this._button_title.skLineColor = System.Drawing.Color.Empty;
            this._button_title.skLineHeight = 6;
            this._button_title.skLineWidth = 30;
            this._button_title.skMorePlaceText = 5;
            this._button_title.skMouseStateCustom = skMouseState.MouseLeave;
            this._button_title.skMultiLine = false;
            this._button_title.skReadOnly = false;
            this._button_title.skReplaceToolTip = true;
            this._button_title.skShadow = false;
            this._button_title.skShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this._button_title.skShadowOffset = new System.Drawing.Point(1, 1);
            this._button_title.skShowCaret = false;
            this._button_title.skShowIcon = true;
            this._button_title.skShowIconClose = false;
            this._button_title.skShowIconMore = false;
            this._button_title.skShowIconShadow = false;
            this._button_title.skShowLineWhenCheck = false;
            this._button_title.skShowNew = false;
            this._button_title.skShowRedDot = false;
            this._button_title.skShowToolTip = true;
            this._button_title.skShowToolTipOnButton = false;
            this._button_title.skSplitString = ";";
            this._button_title.skSuperviewReceiveMessage = true;
            this._button_title.skTag = null;
            this._button_title.skTagEx = null;
            this._button_title.skText = "标题";
            this._button_title.skTextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this._button_title.skTextColor = System.Drawing.Color.White;
            this._button_title.skTextColorCheck = System.Drawing.Color.Black;
            this._button_title.skTextColorCheckDisable = System.Drawing.Color.Gray;
            this._button_title.skTextColorCheckDown = System.Drawing.Color.Black;
            this._button_title.skTextColorCheckHover = System.Drawing.Color.Black;
            this._button_title.skTextColorDisable = System.Drawing.Color.Gray;
            this._button_title.skTextColorDown = System.Drawing.Color.White;
            this._button_title.skTextColorHover = System.Drawing.Color.White;
            this._button_title.skTextFont = new System.Drawing.Font("微软雅黑", 9F);
            this._button_title.skTextMouseDownPlace = 0;
            this._button_title.skTextPlaceTip = 3;
            this._button_title.skTextTemp = null;
            this._button_title.skTheSameWidthOfTextAndIcon = false;
            this._button_title.skTimerCountdownNumber = 0;
            this._button_title.skToolTip = "";
            this._button_title.skToolTipAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this._button_title.skToolTipBackgroundColor = System.Drawing.Color.Empty;
            this._button_title.skToolTipCheck = "";
            this._button_title.skToolTipColor = System.Drawing.Color.Gray;
            this._button_title.skToolTipCustom = false;
            this._button_title.skToolTipFont = new System.Drawing.Font("微软雅黑", 7F);
            this._button_title.skToolTipStyle = null;
            this._button_title.skTriangleHeight = 5;
            this._button_title.skTrianglePlaceCorner = 15;
            this._button_title.skTrianglePosition = skTrianglePosition.None;
            this._button_title.skTriangleWidth = 12;
            this._button_title.skUpToDownWhenCenter = true;
            this._button_title.skUseDefaultIcon = false;
            this._button_title.skViewParas = null;
            this._button_title.skViewTypes = null;
            this._button_title.TabIndex = 1;
            this._button_title.Text = "标题";
            this._picturebox_icon.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this._picturebox_icon.BackColor = System.Drawing.Color.Transparent;
            this._picturebox_icon.Frame = new System.Drawing.Rectangle(25, 45, 290, 160);
            this._picturebox_icon.Image = null;
            this._picturebox_icon.IsSuspendLayout = false;
            this._picturebox_icon.Location = new System.Drawing.Point(25, 45);
            this._picturebox_icon.Name = "_picturebox_icon";
            this._picturebox_icon.Size = new System.Drawing.Size(290, 160);
            this._picturebox_icon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this._picturebox_icon.skAutoSize = false;
            this._picturebox_icon.skAutoSizeByBackgroudImage = false;
            this._picturebox_icon.skBackgroundColor = System.Drawing.Color.Transparent;
            this._picturebox_icon.skBackgroundColorShadow = System.Drawing.Color.Empty;
            this._picturebox_icon.skBackgroundImage = null;
            this._picturebox_icon.skBackgroundImageAlign = skImageAlignment.None;
            this._picturebox_icon.skBackgroundImageState = skImageState.OneState;
            this._picturebox_icon.skBackgroundImageStretch = false;
            this._picturebox_icon.skBorderCornerColor = System.Drawing.Color.Empty;
            this._picturebox_icon.skBorderDashLine = null;
            this._picturebox_icon.skBorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash;
            this._picturebox_icon.skBorderFillColor = System.Drawing.Color.Empty;
            this._picturebox_icon.skBorderFillColorDown = System.Drawing.Color.Empty;
            this._picturebox_icon.skBorderFillColorHover = System.Drawing.Color.Empty;
            this._picturebox_icon.skBorderPadding = new System.Windows.Forms.Padding(0);
            this._picturebox_icon.skBorderStrokeColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(192)))), ((int)(((byte)(192)))));
            this._picturebox_icon.skBorderStrokeColorDown = System.Drawing.Color.Empty;
            this._picturebox_icon.skBorderStrokeColorHover = System.Drawing.Color.Empty;
            this._picturebox_icon.skBorderType = skBorderType.None;
            this._picturebox_icon.skBorderWidth = 1;
            this._picturebox_icon.skCanAction = true;
            this._picturebox_icon.skCaretLocation = new System.Drawing.Point(0, 0);
            this._picturebox_icon.skCaretSize = new System.Drawing.Size(0, 0);
            this._picturebox_icon.skDescription = null;
            this._picturebox_icon.skLineBreakMode = skLineBreakMode.TailTruncation;
            this._picturebox_icon.skMouseStateCustom = skMouseState.MouseLeave;
            this._picturebox_icon.skReplaceToolTip = true;
            this._picturebox_icon.skShowCaret = false;
            this._picturebox_icon.skShowToolTip = true;
            this._picturebox_icon.skSplitString = ";";
            this._picturebox_icon.skSuperviewReceiveMessage = true;
            this._picturebox_icon.skTag = null;
            this._picturebox_icon.skTagEx = null;
            this._picturebox_icon.skToolTip = "";
            this._picturebox_icon.skToolTipStyle = null;
            this._picturebox_icon.skTriangleHeight = 5;
            this._picturebox_icon.skTrianglePlaceCorner = 15;
            this._picturebox_icon.skTrianglePosition = skTrianglePosition.None;
            this._picturebox_icon.skTriangleWidth = 12;
            this._picturebox_icon.skViewParas = null;
            this._picturebox_icon.skViewTypes = null;
            this._picturebox_icon.TabIndex = 0;
            this._picturebox_icon.Text = "";
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(24)))), ((int)(((byte)(24)))), ((int)(((byte)(24)))));
            this.Controls.Add(this._button_title);
            this.Controls.Add(this._picturebox_selected_icon);
            this.Controls.Add(this._picturebox_icon);
            this.Margin = new System.Windows.Forms.Padding(0);
            this.Name = "skControlDevice";
            this.Size = new System.Drawing.Size(340, 220);
            ((System.ComponentModel.ISupportInitialize)(this._picturebox_selected_icon)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this._picturebox_icon)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion
    }
}
