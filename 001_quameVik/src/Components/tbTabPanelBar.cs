/*
 * Provides a toolbar strip that hosts seven 32x32 buttons (previous, next, home, refresh, expand,
 * connect, setting) and paints the tab pages of its parent tbTabPanel. The constructor stores the
 * parent panel first, because painting and mouse handling reach the page container through it on
 * every call. Most properties only store style values, but the visibility setters also show, hide
 * and reposition buttons, and the scroll-enable setters reset the page offset and call
 * AftPaintBars. Mouse moves set hover states on the two scroll structures and on the container's
 * refresh-page button. A right click lazily builds a one-item context menu and shows it only when
 * a tab page is under the cursor.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using quameVik.App;
using System.ComponentModel;
using quameVik.Components.Controls;

namespace quameVik.Components
{
    /// <summary>
    /// Keeps the control out of the designer toolbox; it is built in code with its owning
    /// tbTabPanel passed to the constructor.
    /// </summary>
    [ToolboxItem(false)]
    public class tbTabPanelBar : tbToolBarPanel
    {
        /// <summary> 
        /// 父容器Panel
        /// </summary>
        private tbTabPanel _tbTabPanel;

        /// <summary>
        /// 定义WEB BAR上的关联按钮
        /// </summary>
        #region define WEBBar buttons

        private tbToolBarButton btnPrev;      // 上一页
        private tbToolBarButton btnNext;      // 下一页
        private tbToolBarButton btnHome;      // 首页
        private tbToolBarButton btnRefresh;   // 刷新
        private tbToolBarButton btnExpand;    // 展开
        private tbToolBarButton btnConnect;   // 按钮;手机连接按钮
        private tbToolBarButton btnNetWorkStatus;  // 链接状态
        private tbToolBarButton btnSetting;   // 设置状态

        #endregion


        /// <summary>
        /// fPageOffset is reset to 0 whenever either scroll-enable flag actually changes value.
        /// </summary>
        private int fTotalPageWidth = 0;
        private int fPageOffset = 0;
        /// <summary>
        /// Scroll structures used for hover hit tests through their ButtonRect in OnMouseMove and
        /// OnMouseLeave.
        /// </summary>
        private tbSplitStructure fLeftScrollButton;
        private tbSplitStructure fRightScrollButton;

        /// <summary>
        /// ToolBarPanel的背景色
        /// </summary>
        private Color fTBarColor;           // Bar bar color
        /// <summary>
        /// Set to the same RGB 61,63,64 as fTBarColor in the constructor, so all three start as one
        /// flat color.
        /// </summary>
        private Color fTBarColor1;
        private Color fTBarColor2;
        private Point fTBarShadowOffset;    // Bar font shadow

        /// <summary>
        /// 页面的样式和颜色
        /// </summary>
        private int fTBarPageSpace = 0;     // Page space
        /// <summary>
        /// Kept non-negative by the tbPageHeight setter.
        /// </summary>
        private int fTBarPageHeight = 0;    // Page height
        private int fTBarPageMargion = 0;   // Page margion
        private bool fTBarPageOnCenter;     // 页面是否剧中显示
        private BarStyle fTBarPageStyle;    // Page Style
        private Color fTBarPageBorderColor; // Page border color
        private Font fTBarPageTextFont;
        private bool fTBarShowWebButtons;                 // Show Web Operator button
        private bool fTBarShowWebHomeButton;              // Web Home button
        private bool fTBWebPreviousEnable = false;        // Web previous page
        private bool fTBWebNextEnable = false;
        private bool fTBWebHomeEnable = false;
        /// <summary>
        /// Starts as Stop, the first member of BarRefreshButtonStatus, until
        /// tbBarWebButtonsRefreshStatus is set.
        /// </summary>
        private BarRefreshButtonStatus fTBWebRefreshState;          // web refresh button
        private bool fTBWebRefreshEnable = false;

        #region 手机连接服务

        /// <summary>
        /// 是否通过网络发现服务搜索到了手机
        /// </summary>
        private bool _isFindDevice = false;
        /// <summary>
        /// 界面右上角按钮
        /// </summary>
        private tbBarDeviceButtonStatus fTbBarDeviceButtonStatus;
        #endregion




        #region Images

        /// <summary>
        /// Button images; imgConnect and imgConnectHover are swapped onto btnConnect by
        /// tbBarShowDeviceButtons and SetDeviceExpand.
        /// </summary>
        private Image imgFoward;
        private ImageState imgFowardState;
        private Image imgBackWard;
        private ImageState imgBackWardState;
        private Image imgScrollLeft;
        private Image imgScrollRight;

        private Image imgHomeNormal;    //home button normal image
        private Image imgHomeHover;     //home button hover image
        private Image imgHomeDown;      //home button down image
        private Image imgHomeDisabled;  //home button disable image

        private Image imgFreshStop;     //refresh button stop
        private Image imgFreshRefresh;  //refresh button refresh
        private Image imgFreshHover;
        private Image imgFreshDown;
        private Image imgFreshDisabled;

        private Image imgConnect;
        private Image imgConnectHover;
        #endregion



        /// <summary>
        /// 页面显示的样式,默认显示搜索样式的展示方式
        /// </summary>
        private tbBarPageDisplayMode _tbBarPageDisplayMode = tbBarPageDisplayMode.SearchMode;

        private System.Drawing.Rectangle fLastLocation;
        private int fCurPageOffsetWidth;      	// Page offset width
        private int fPageOffsetMax;           	// Page max width
        private int fCurPageIndex;            	// cur page index

        /// <summary>
        /// Starting width; SetDeviceExpand raises it to 155 when it is below fScrollWidthMin.
        /// </summary>
        private int fScrollWidth = 49;
        /// <summary>
        /// Null until the first right click, when OnMouseDown builds it once and keeps it for later
        /// clicks.
        /// </summary>
        private ContextMenuStrip fpmPageList;
        /// <summary>
        /// Created here so tbPageMenuItemCloseText works before any right click has built the
        /// context menu.
        /// </summary>
        private ToolStripMenuItem fpmiPageList = new ToolStripMenuItem();            //Page Menu item



        /// <summary>
        /// 构造初始化
        /// </summary>
        /// <param name="tbTabPanel"></param>

        public tbTabPanelBar(tbTabPanel tbTabPanel)
        {
            // Must come first: _tbTabPanelPageContains dereferences this field, and a null parent
            // makes that property throw a NullReferenceException.
            this._tbTabPanel = tbTabPanel;

            //初始化绘制背景色样式
            this.fTBarColor = Color.FromArgb(61, 63, 64);
            this.fTBarColor1 = Color.FromArgb(61, 63, 64);
            this.fTBarColor2 = Color.FromArgb(61, 63, 64);

            // Both scroll structures start in MouseLeave, so neither is drawn as hovered until the
            // mouse enters its rectangle.
            this.fLeftScrollButton = new tbSplitStructure(tbBorderStyle.Status2);
            this.fLeftScrollButton.MouseState = MouseStates.MouseLeave;
            this.fRightScrollButton = new tbSplitStructure(tbBorderStyle.Status2);
            this.fRightScrollButton.MouseState = MouseStates.MouseLeave;

            // Runs after the colors and scroll structures are set, so the buttons are added to an
            // already configured bar.
            InitializeButtons();
        }

        /// <summary>
        /// TabPageContains
        /// </summary>
        private tbTabPanelPageContains _tbTabPanelPageContains
        {
            get
            {
                // Looked up on every access rather than cached, so if the parent's container
                // object is replaced, the new one is used.
                return this._tbTabPanel.tbTabPanelPageContains;
            }
        }
        /// <summary>
        /// Creates, sizes, places and styles the seven buttons, then adds them as child controls of
        /// the bar.
        /// </summary>
        private void InitializeButtons()
        {
            this.btnPrev = new tbToolBarButton();
            this.btnNext = new tbToolBarButton();
            this.btnHome = new tbToolBarButton();
            this.btnRefresh = new tbToolBarButton();
            this.btnExpand = new tbToolBarButton();
            this.btnConnect = new tbToolBarButton();
            this.btnSetting = new tbToolBarButton();

            this.btnPrev.Size = new System.Drawing.Size(32, 32);
            this.btnNext.Size = new System.Drawing.Size(32, 32);
            this.btnHome.Size = new System.Drawing.Size(32, 32);
            this.btnRefresh.Size = new System.Drawing.Size(32, 32);
            this.btnExpand.Size = new System.Drawing.Size(32, 32);
            this.btnConnect.Size = new System.Drawing.Size(32, 32);
            this.btnSetting.Size = new System.Drawing.Size(32, 32);

            // All buttons sit at y = 41; the web buttons start 45 px apart (15, 60, 105, 150), the
            // same step tbBarShowWebHomeButton uses when it moves them.
            this.btnPrev.Location = new System.Drawing.Point(15, 41);
            this.btnNext.Location = new System.Drawing.Point(60, 41);
            this.btnHome.Location = new System.Drawing.Point(105, 41);
            this.btnRefresh.Location = new System.Drawing.Point(150, 41);
            this.btnExpand.Location = new System.Drawing.Point(49, 41);
            // Connect and setting use fixed x positions (440 and 486) and the default top-left
            // anchoring, so resizing the bar does not move them.
            this.btnConnect.Location = new System.Drawing.Point(440, 41);
            this.btnSetting.Location = new System.Drawing.Point(486, 41);

            this.btnPrev.BackgroundImage = global::quameVik.Properties.Resources.btn_previous_normal;
            this.btnNext.BackgroundImage = global::quameVik.Properties.Resources.btn_forward_normal;
            this.btnHome.BackgroundImage = global::quameVik.Properties.Resources.btn_home_up;
            this.btnRefresh.BackgroundImage = global::quameVik.Properties.Resources.btn_reload_stop;
            this.btnExpand.BackgroundImage = global::quameVik.Properties.Resources.btn_expand_normal;
            this.btnConnect.BackgroundImage = global::quameVik.Properties.Resources.btn_device_1;
            this.btnSetting.BackgroundImage = global::quameVik.Properties.Resources.btn_setting;

            // Toolbar buttons
            this.btnPrev.ActiveColorBar = System.Drawing.Color.Empty;
            this.btnNext.ActiveColorBar = System.Drawing.Color.Empty;
            this.btnHome.ActiveColorBar = System.Drawing.Color.Empty;
            this.btnRefresh.ActiveColorBar = System.Drawing.Color.Empty;
            this.btnExpand.ActiveColorBar = System.Drawing.Color.Empty;
            this.btnConnect.ActiveColorBar = System.Drawing.Color.Empty;
            this.btnSetting.ActiveColorBar = System.Drawing.Color.Empty;
            // Toolbar button text color
            this.btnPrev.ForeColor = System.Drawing.Color.Black;
            this.btnNext.ForeColor = System.Drawing.Color.Black;
            this.btnHome.ForeColor = System.Drawing.Color.Black;
            this.btnRefresh.ForeColor = System.Drawing.Color.Black;
            this.btnExpand.ForeColor = System.Drawing.Color.Black;
            this.btnConnect.ForeColor = System.Drawing.Color.Black;
            this.btnSetting.ForeColor = System.Drawing.Color.Black;

            this.btnPrev.ShowOurMutex = false;
            this.btnNext.ShowOurMutex = false;
            this.btnHome.ShowOurMutex = false;
            this.btnRefresh.ShowOurMutex = false;
            this.btnExpand.ShowOurMutex = false;
            this.btnConnect.ShowOurMutex = false;
            this.btnSetting.ShowOurMutex = false;

            // Added as child controls, so they sit on top of whatever OnPaint draws on the bar's
            // surface.
            Controls.Add(this.btnPrev);
            Controls.Add(this.btnNext);
            Controls.Add(this.btnHome);
            Controls.Add(this.btnRefresh);
            Controls.Add(this.btnExpand);
            Controls.Add(this.btnConnect);
            Controls.Add(this.btnSetting);

            fpmiPageList.Name = "fpmiPageList";
            // Initial menu item text; tbPageMenuItemCloseText can replace it.
            fpmiPageList.Text = "开始界面";

            #region 打开“开始界面”页签时先闪烁刷新
            FlashRefresh();
            #endregion    
        }

        #region Properties
        /// <summary>
        /// 页面与页面之间的距离
        /// </summary>
        [Category("界面样式")]
        [Description("标题栏 页签与页签之间的距离")]
        public int tbPageSpace
        {
            get { return fTBarPageSpace; }
            set { fTBarPageSpace = value; }
        }

        /// <summary>
        /// 页面的高度
        /// </summary>
        [Category("界面样式")]
        [Description("标题栏 页签的高度")]
        public int tbPageHeight
        {
            get { return fTBarPageHeight; }
            set
            {
                // Negative values are ignored and the old height is kept; for example, -5 leaves
                // it unchanged, while 0 is accepted.
                if (value >= 0)
                {
                    fTBarPageHeight = value;
                }
            }
        }

        [Category("界面样式"), Description("标题栏 页签的高度")]
        public int tbBarHeight
        {
            // Maps straight onto the control's Height; a changed height raises a resize, which
            // runs OnResize and AftPaintBars.
            get { return this.Height; }
            set { this.Height = value; }
        }

        /// <summary>
        /// 标题字距离
        /// </summary>
        [Category("界面样式"), Description("标题栏 页签 文字与边的距离")]
        public int tbPageMargion
        {
            get { return fTBarPageMargion; }
            set { fTBarPageMargion = value; }
        }

        /// <summary>
        /// 是否显示剧中
        /// </summary>
        [Category("界面样式"), Description("是否显示页签 剧中显示")]
        public bool tbPageOnCenter
        {
            get { return fTBarPageOnCenter; }
            set { fTBarPageOnCenter = value; }
        }

        /// <summary>
        /// 页面的样式
        /// </summary>
        public BarStyle tbPageStyle
        {
            get { return fTBarPageStyle; }
            set { fTBarPageStyle = value; }
        }

        /// <summary>
        /// 设置画图背景色
        /// </summary>
        [Category("界面样式"), Description("标题栏 背景色")]
        public Color tbBarColor
        {
            get { return fTBarColor; }
            set
            {
                fTBarColor = value;
            }
        }

        /// <summary>
        /// 显示RES左侧的按钮
        /// </summary>
        [Category("界面样式"), Description("标题栏 是否显示左侧的web相关按钮")]
        public bool tbBarShowWebButtons
        {
            get { return fTBarShowWebButtons; }
            set
            {
                // Shows or hides all four web buttons, home included. If home should stay hidden,
                // set this before tbBarShowWebHomeButton.
                fTBarShowWebButtons = value;

                this.btnNext.Visible = value;
                this.btnPrev.Visible = value;
                this.btnHome.Visible = value;
                this.btnRefresh.Visible = value;

            }
        }

        /// <summary>
        /// 首页设置
        /// </summary>
        [Category("界面样式"), Description("标题栏 是否显示左侧的 web Home 按钮")]
        public bool tbBarShowWebHomeButton
        {
            get { return fTBarShowWebHomeButton; }
            set
            {
                fTBarShowWebHomeButton = value;
                this.btnHome.Visible = value;
                // With home shown, prev, next, home and refresh move to x = 60, 105, 150, 195.
                // Without it, prev, next and refresh move back to 15, 60, 105, and the hidden home
                // button keeps its last Left.
                if (value == true)
                {
                    btnPrev.Left = 60;
                    btnNext.Left = 105;
                    btnHome.Left = 150;
                    btnRefresh.Left = 195;
                }
                else
                {
                    btnPrev.Left = 15;
                    btnNext.Left = 60;
                    btnRefresh.Left = 105;
                }
            }
        }

        /// <summary>
        /// web前进/后退按钮的状态控制
        /// </summary>
        #region 按钮的状态
        [Category("界面样式"), Description("标题栏 web后退按钮的状态")]
        public bool tbBarWebButtonsPreviousEnable
        {
            // These four enable flags are only stored here; none of the setters touches a button's
            // Enabled property.
            get { return fTBWebPreviousEnable; }
            set { fTBWebPreviousEnable = value; }
        }
        [Category("界面样式"), Description("标题栏 web前进按钮的状态")]
        public bool tbBarWebButtonsNextEnable
        {
            get { return fTBWebNextEnable; }
            set { fTBWebNextEnable = value; }
        }
        [Category("界面样式"), Description("标题栏 web首页按钮的状态")]
        public bool tbBarWebButtonsHomeEnable
        {
            get { return fTBWebHomeEnable; }
            set { fTBWebHomeEnable = value; }
        }
        [Category("界面样式"), Description("标题栏 web刷新按钮的状态")]
        public bool tbBarWebButtonsRefreshEnable
        {
            get { return fTBWebRefreshEnable; }
            set { fTBWebRefreshEnable = value; }
        }
        #endregion

        /// <summary>
        /// Refresh
        /// </summary>
        [Category("界面样式"), Description("标题栏 控制刷新按钮显示刷新状态还是停止状态")]
        public BarRefreshButtonStatus tbBarWebButtonsRefreshStatus
        {
            // Only stored; no setter here changes btnRefresh's image to match.
            get { return fTBWebRefreshState; }
            set { fTBWebRefreshState = value; }
        }

        #region 底部状态栏(手机连接状态显示和通知图标)

        public tbBarDeviceButtonStatus tbBarDeviceButtonStatus
        {
            // The getter returns the stored value, so reading right after a set returns what was
            // assigned.
            get { return fTbBarDeviceButtonStatus; }
            set
            {
                // Assigning here changes no button visibility, unlike tbBarShowDeviceButtons.
                fTbBarDeviceButtonStatus = value;
            }

        }


        /// <summary>
        /// 右侧图标的展示
        /// </summary>
        [Category("界面样式"), Description("标题栏 是否显示右侧的设备相关按钮")]
        public bool tbBarShowDeviceButtons
        {
            // Derived from the stored status: true only when it equals Visible, so any other
            // status reads as false.
            get { return fTbBarDeviceButtonStatus == tbBarDeviceButtonStatus.Visible; }
            set
            {
                if (value)
                {
                    fTbBarDeviceButtonStatus = tbBarDeviceButtonStatus.Visible;
                }
                else
                {
                    fTbBarDeviceButtonStatus = tbBarDeviceButtonStatus.InVisible;
                }

                // Expand, connect and setting follow the flag together. Connect shows imgConnect
                // when visible and imgConnectHover when hidden.
                btnExpand.Visible = value;
                btnConnect.Visible = value;
                btnConnect.Image = value ? imgConnect : imgConnectHover;
                btnSetting.Visible = value;
            }
        }

        #endregion

        /// <summary>
        /// 阴影
        /// </summary>
        [Category("界面样式"), Description("标题栏 文字阴影的颜色")]
        public Color tbBarShadowColor
        {
            // Backed by the control's BackColor, so setting the shadow color also changes the
            // bar's background color.
            get { return this.BackColor; }
            set { this.BackColor = value; }
        }

        /// <summary>
        /// 阴影
        /// </summary>
        [Category("界面样式"), Description("标题栏 文字阴影的颜色")]
        public Point tbBarShadowOffset
        {
            get { return fTBarShadowOffset; }
            set { fTBarShadowOffset = value; }
        }

        public bool tbPagePrevButtonEnable
        {
            // The setter acts only on a real change: it stores the flag, resets fPageOffset to 0
            // and recomputes through AftPaintBars. Assigning the current value again does nothing.
            get { return fScrollLeftButtonEnable; }
            set
            {
                if (value != fScrollLeftButtonEnable)
                {
                    fScrollLeftButtonEnable = value;
                    fPageOffset = 0;
                    AftPaintBars();

                }
            }
        }

        public bool tbPageNextButtonEnable
        {
            get { return fScrollRightButtonEnable; }
            set
            {
                if (value != fScrollRightButtonEnable)
                {
                    // Same change-only rule as tbPagePrevButtonEnable: store, reset the page
                    // offset to 0, recompute.
                    fScrollRightButtonEnable = value;
                    fPageOffset = 0;
                    AftPaintBars();
                }
            }
        }

        /// <summary>
        /// 设置页面关闭的文本
        /// </summary>
        public string tbPageMenuItemCloseText
        {
            // Reads and writes whichever fpmiPageList instance is current, including the one
            // OnMouseDown creates on the first right click.
            get { return fpmiPageList.Text; }
            set { fpmiPageList.Text = value; }
        }

        #endregion


        #region Method


        /// <summary>
        /// Returns true unconditionally; it does not inspect any expand state.
        /// </summary>
        internal bool GetDeviceExpand()
        {
            return true;
        }

        internal void SetDeviceExpand(bool value)
        {
            // On expand it enables fTimerResize. If fScrollWidth is below fScrollWidthMin, it
            // jumps to 155 with a step of 6; a width already at or above the minimum is left
            // alone. Expanding shows the hover connect image.
            if (value)
            {
                fTimerResize.Enabled = true;
                if (fScrollWidth < fScrollWidthMin)
                {
                    fScrollWidth = 155;
                    fScrollWidthStep = 6;
                }
                this.btnConnect.Image = imgConnectHover;
            }
            else
            {
                // Collapsing only restores the normal connect image; the timer and scroll width
                // are left as they are.
                this.btnConnect.Image = imgConnect;
            }

        }

        /// <summary>
        ///搜索与历史记录模式展示
        /// </summary>
        [Description("页面标签展示样式"), Category("界面样式")]
        internal tbBarPageDisplayMode PageDisplayMode
        {
            // Defaults to SearchMode from the field initializer; the setter stores the value
            // without repainting.
            get { return this._tbBarPageDisplayMode; }
            set
            {
                this._tbBarPageDisplayMode = value;
            }
        }

        internal void FlashRefresh()
        {
        }

        #endregion


        internal void UpdateState(int state)
        {
        }




        internal void UpdateStatus(int status)
        {

        }

        private void StartResizeTimer(bool force = true)
        {
        }


        #region Override Methods

        /// <summary>
        /// 重绘后处理
        /// </summary>
        /// <param name="eventargs"></param>
        protected override void OnResize(EventArgs eventargs)
        {
            // The base call runs first so the new size is in place before AftPaintBars recomputes
            // the layout.
            base.OnResize(eventargs);
            AftPaintBars();
        }

        /// <summary>
        /// 鼠标按下事件
        /// </summary>
        /// <param name="e"></param>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            // Any mouse button pressed inside the container's refresh-page button performs its
            // click; the right-button handling below still runs afterward for the same press.
            if (tbDrawing.PointInRect(_tbTabPanelPageContains.fRefreshPage, e.X, e.Y))
            {
                _tbTabPanelPageContains.fRefreshPage.PerformClick();
            }

            // Click right
            if (e.Button == MouseButtons.Right)
            {
                // Built on the first right click only and reused after that.
                if (fpmPageList == null)
                {
                    fpmPageList = new ContextMenuStrip();
                    // Replaces the item made at field initialization. From here on,
                    // tbPageMenuItemCloseText reads and writes this new item.
                    fpmiPageList = new ToolStripMenuItem();

                    fpmPageList.BackColor = System.Drawing.SystemColors.Control;
                    fpmPageList.Font = new System.Drawing.Font("Arial", 8.25F);
                    fpmPageList.ForeColor = System.Drawing.Color.Black;

                    fpmiPageList.Name = "fpmiPageList";
                    // The item text comes from Lang._ with the bracketed key.
                    fpmiPageList.Text = Lang._("[Close Page]");

                    fpmPageList.Items.AddRange(new ToolStripItem[] { fpmiPageList });

                    fpmPageList.ShowImageMargin = false;
                    fpmPageList.Size = new System.Drawing.Size(130, 26);
                }

                // The menu opens at the cursor only when the container reports a tab page under
                // that point. Otherwise any menu already showing is hidden.
                if (this._tbTabPanelPageContains.GetTabPageOnMousePoint(e.X, e.Y) != null)
                {
                    fpmPageList.Show(this, e.X, e.Y);
                }
                else
                {
                    fpmPageList.Hide();
                }
            }
        }

        /// <summary>
        /// 鼠标移动
        /// </summary>
        /// <param name="e"></param>
        protected override void OnMouseMove(MouseEventArgs e)
        {
            // cur mouse hower on scroll left button?
            if (tbDrawing.PointInRect(this.fLeftScrollButton.ButtonRect, e.X, e.Y))
            {
                // Checks run in order (left scroll, right scroll, refresh page) and the first
                // match wins. Matching one does not reset the others; all three return to
                // MouseLeave only in the final branch.
                this.fLeftScrollButton.MouseState = MouseStates.MouseHover;
            }
            // cur mouse hower on scroll right button?
            else if (tbDrawing.PointInRect(fRightScrollButton.ButtonRect, e.X, e.Y))
            {
                this.fRightScrollButton.MouseState = MouseStates.MouseHover;
            }
            else if (tbDrawing.PointInRect(_tbTabPanelPageContains.fRefreshPage.ButtonRect, e.X, e.Y))
            {
                this._tbTabPanelPageContains.fRefreshPage.MouseState = MouseStates.MouseHover;
            }
            else
            {
                this.fLeftScrollButton.MouseState = MouseStates.MouseLeave;
                this.fRightScrollButton.MouseState = MouseStates.MouseLeave;
                this._tbTabPanelPageContains.fRefreshPage.MouseState = MouseStates.MouseLeave;
            }
        }

        /// <summary>
        /// 鼠标离开
        /// </summary>
        /// <param name="e"></param>
        protected override void OnMouseLeave(EventArgs e)
        {
            // Leaving the bar clears the hover state of all three hit areas, since OnMouseMove
            // stops firing once the cursor is outside.
            this.fLeftScrollButton.MouseState = MouseStates.MouseLeave;
            this.fRightScrollButton.MouseState = MouseStates.MouseLeave;
            this._tbTabPanelPageContains.fRefreshPage.MouseState = MouseStates.MouseLeave;
        }

        /// <summary>
        /// 重绘（设置前景内容）
        /// </summary>
        /// <param name="e"></param>
        protected override void OnPaint(PaintEventArgs e)
        {
            // The page container draws the pages onto this bar's Graphics for both BarStyle
            // values.
            if (tbPageStyle == BarStyle.Customer)
                this._tbTabPanelPageContains.DrawPages(e.Graphics);
            else
                this._tbTabPanelPageContains.DrawPages(e.Graphics);
        }

        #endregion

        #region 事件方法

        private void btnPrev_Click(object sender, EventArgs e)
        {
        }
        private void btnNext_Click(object sender, EventArgs e)
        {
        }
        private void btnHome_Click(object sender, EventArgs e)
        {
        }
        private void btnRefresh_Click(object sender, EventArgs e)
        {
        }
        private void btnExpand_Click(object sender, EventArgs e)
        {
        }
        private void btnConnect_Click(object sender, EventArgs e)
        {
        }
        private void btnSetting_Click(object sender, EventArgs e)
        {
        }
        private void btnAddPage_Click(object sender, EventArgs e)
        {
        }
        private void btnMenu_Click(object sender, EventArgs e)
        {
        }

        private void fpmiClosePage_Click(object sender, EventArgs e)
        {
        }

        #endregion


        /// <summary>
        /// 释放tbTabPanelBar
        /// </summary> 
        protected override void Dispose(bool disposing)
        {
            // Disposal is handed entirely to the base class; the lazily created context menu and
            // its font are not released here.
            base.Dispose(disposing);
        }

        #region Nested Types

		/// <summary>
		/// 刷新按钮的状态
		/// </summary>
		public enum BarRefreshButtonStatus
		{
			/// <summary>
			/// Stop is the first member, so an unassigned refresh-state field reads as Stop.
			/// </summary>
			Stop,
			Refresh
		}
		public enum BarStyle
		{
			/// <summary>
			/// iTunes is the first member and therefore the default of fTBarPageStyle; OnPaint
			/// compares against Customer.
			/// </summary>
			iTunes,
			Customer
		}

		/// <summary>
		/// A nested set of mouse states, separate from the MouseStates type assigned to the scroll
		/// structures and the refresh-page button in the mouse handlers.
		/// </summary>
		public enum tbMouseState
		{
			MouseDown,
			MouseLeave,
			MouseHover,
			MouseMove,
			MouseEnter,
			MouseUp
		}

		#endregion

	}
}
