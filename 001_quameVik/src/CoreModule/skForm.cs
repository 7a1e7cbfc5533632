/*
 * A borderless-style skinned base window that subclasses specialize through virtual hooks. The
 * static constructor picks the UI language from the skin's "Global"/"Language" setting, and each
 * instance binds its Language from that choice. On first show, OnShown calls SetSkin (a repaint)
 * and then LoadForm, which runs InitControls exactly once to assign default look values and then
 * call the SetInterface hook. ResetFormInfo and CheckForm place, show and feed a window through
 * LoadData. OnFormClosing can turn a user close into a hide, and OnPaint draws a hatched band at
 * the top and a row of footer images along the bottom.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Drawing.Drawing2D;
using quameVik.CoreFoundation;

namespace quameVik.CoreModule
{
    public class skForm : skFormBase
    {
        protected int mBorderWidth;
        protected skBorderType mBorderType;
        protected skBorderRadius mBorderRadius;
        protected Color mStatusBarBackgroundColor;

        protected Font mTitleFont;
        protected Color mTitleColor;
        protected Color mTitleBackgroundColor;
        protected bool mShowTitle;
        protected string mTitle;

        protected Image mIcon;
        protected Size mIconSize;
        protected int mIconPlaceTitle;
        protected Padding mIconPadding;

        protected Padding mButtonPadding;
        protected int mButtonDiff;
        protected Size mButtonSize;

        protected bool mShowButtonClose;
        protected bool mShowButtonMin;
        protected bool mShowButtonMax;
        protected skButton btnClose;
        protected skButton btnMax;
        protected skButton btnMin;

        /// <summary>
        /// Icon that GetImage turns into bitmaps; it is set to the system application icon on the
        /// first cache miss and kept from then on.
        /// </summary>
        protected Icon mIconClone;
        /// <summary>
        /// Per-name image cache filled by GetImage; InitControls creates it, so GetImage needs
        /// LoadForm to have run first.
        /// </summary>
        protected Dictionary<string, Image> mDictImageClone;

        /// <summary>
        /// Set by LoadForm so that InitControls runs once per instance, even when a hidden window
        /// is shown again.
        /// </summary>
        protected bool mHasLoadForm;
        private LanguageInterface _Language;
        private FunctionKey _FuncKey;
        protected bool mShowStatusBar;
        protected string mStatusBarLableText;
        protected Color mStatusBarLableTextColor;
        protected Font mStatusBarLableTextFont;
        protected ContentAlignment mStatusBarLableTextAlign;
        protected Padding mStatusBarLableTextPadding;
        protected Color mBackgroundColor;
        protected Color mBorderStrokeColor;
        protected Padding mBorderPadding;

        /// <summary>
        /// If the configured name is empty or not a valid culture, the CultureInfo constructor's
        /// exception is written to the console and the current culture is kept, so a bad setting
        /// never stops the type from loading.
        /// </summary>
        static skForm()
        {
            System.Globalization.CultureInfo LCID = System.Globalization.CultureInfo.CurrentCulture;
            string language = PlugInTool.SkinService.GetValue("Global", "Language");
            if (!string.IsNullOrEmpty(language))
            {
                try
                {
                    LCID = new System.Globalization.CultureInfo(language);
                }
                catch (Exception ex)
                {
                    Console.WriteLine(ex.ToString());
                }
            }

            // The resolved language name is stored in shared static state, so every skForm created
            // later starts from the same language.
            skLanguage.CurrentLanguage = LanguageInterface.Instance(LCID).CurrentLanguage.LangName;
        }

        public skForm()
        {
            Language = LanguageInterface.Instance(skLanguage.LCID);
        }

        public virtual LanguageInterface Language
        {
            get => _Language;
            set => _Language = value;
        }

        public virtual FunctionKey FuncKey
        {
            get => _FuncKey;
            set => _FuncKey = value;
        }

        /// <summary>
        /// Derived from border width and title font size: with the defaults of border 2 and font
        /// 14, this is 2 + Convert.ToInt32(18.2) = 18 + 8 = 28. It reads mTitleFont, which is only
        /// assigned in InitControls, so it needs LoadForm to have run.
        /// </summary>
        public virtual int skTitleBarHeight => mBorderWidth + Convert.ToInt32(1.3 * mTitleFont.Size) + 4 * mBorderWidth;

        /// <summary>
        /// Builds a throwaway skButton on every read and returns the height it reports for the
        /// "skStatusBarBg" image taken from skIcon; OnPaint uses it to size the top band.
        /// </summary>
        public virtual int skStatusBarHeight
        {
            get
            {
                skButton btn = new skButton();
                btn.skIconName = "skStatusBarBg";
                btn.skIconSource = this.skIcon;
                var height = btn.skIconSize.Height;
                return height;
            }
        }

        public bool skShowStatusBar
        {
            get => mShowStatusBar;
            set => mShowStatusBar = value;
        }

        public string skStatusBarLableText
        {
            get => mStatusBarLableText;
            set => mStatusBarLableText = value;
        }

        public Color skStatusBarLableTextColor
        {
            get => mStatusBarLableTextColor;
            set => mStatusBarLableTextColor = value;
        }

        public Font skStatusBarLableTextFont
        {
            get => mStatusBarLableTextFont;
            set => mStatusBarLableTextFont = value;
        }

        public ContentAlignment skStatusBarLableTextAlign
        {
            get => mStatusBarLableTextAlign;
            set => mStatusBarLableTextAlign = value;
        }

        public Padding skStatusBarLableTextPadding
        {
            get => mStatusBarLableTextPadding;
            set => mStatusBarLableTextPadding = value;
        }

        public Color skBackgroundColor
        {
            get => mBackgroundColor;
            set => mBackgroundColor = value;
        }

        public Color skBorderStrokeColor
        {
            get => mBorderStrokeColor;
            set => mBorderStrokeColor = value;
        }

        public Padding skBorderPadding
        {
            get => mBorderPadding;
            set => mBorderPadding = value;
        }

        public skBorderType skBorderType
        {
            get => mBorderType;
            set => mBorderType = value;
        }

        public skBorderRadius skBorderRadius
        {
            get => mBorderRadius;
            set => mBorderRadius = value;
        }

        public int skBorderWidth
        {
            get => mBorderWidth;
            set => mBorderWidth = value;
        }

        public Color skStatusBarBackgroundColor
        {
            get => mStatusBarBackgroundColor;
            set => mStatusBarBackgroundColor = value;
        }

        public Font skTitleFont
        {
            get => mTitleFont;
            set => mTitleFont = value;
        }

        public Color skTitleColor
        {
            get => mTitleColor;
            set => mTitleColor = value;
        }

        public Color skTitleBackgroundColor
        {
            get => mTitleBackgroundColor;
            set => mTitleBackgroundColor = value;
        }

        public bool skShowTitle
        {
            get => mShowTitle;
            set => mShowTitle = value;
        }

        public string skTitle
        {
            get => mTitle;
            set => mTitle = value;
        }

        public Image skIcon
        {
            get => mIcon;
            set => mIcon = value;
        }

        public Size skIconSize
        {
            get => mIconSize;
            set => mIconSize = value;
        }

        public int skIconPlaceTitle
        {
            get => mIconPlaceTitle;
            set => mIconPlaceTitle = value;
        }

        public Padding skIconPadding
        {
            get => mIconPadding;
            set => mIconPadding = value;
        }

        public Padding skButtonPadding
        {
            get => mButtonPadding;
            set => mButtonPadding = value;
        }

        public int skButtonDiff
        {
            get => mButtonDiff;
            set => mButtonDiff = value;
        }

        /// <summary>
        /// OnResize can clamp the backing field to 30x30 when maximized. CreateButton copies this
        /// Size struct into each new button, so later changes do not reach buttons that already
        /// exist.
        /// </summary>
        public virtual Size skButtonSize
        {
            get => mButtonSize;
            set => mButtonSize = value;
        }

        /// <summary>
        /// 获取或设置对话框是否显示关闭按钮
        /// </summary>
        public virtual bool skShowButtonClose
        {
            get => mShowButtonClose;
            set => mShowButtonClose = value;
        }

        /// <summary>
        /// 获取或设置对话框是否显示最小化按钮
        /// </summary>
        public virtual bool skShowButtonMin
        {
            get => mShowButtonMin;
            set => mShowButtonMin = value;
        }

        /// <summary>
        /// 获取或设置对话框是否显示最大化按钮
        /// </summary>
        public virtual bool skShowButtonMax
        {
            get => mShowButtonMax;
            set => mShowButtonMax = value;
        }

        public virtual skButton skButtonClose
        {
            get => btnClose;
            set => btnClose = value;
        }

        public virtual skButton skButtonMax
        {
            get => btnMax;
            set => btnMax = value;
        }

        public virtual skButton skButtonMin
        {
            get => btnMin;
            set => btnMin = value;
        }

#region Creates

        /// <summary>
        /// Returns null when any setup step throws, for example when mIcon is null and the Bitmap
        /// copy fails. The exception text is shown in a message box and the button is neither wired
        /// nor added to Controls, so callers must check for null.
        /// </summary>
        protected skButton CreateButton(string btnName, string iconName, skImageState iconState)
        {
            skButton btn = new skButton();
            btn.Name = btnName;

            try
            {
                // ReSharper disable once AssignNullToNotNullAttribute
                btn.skIconSource = new Bitmap(mIcon);
                // The button draws only its icon: text is cleared, the background is transparent,
                // and hover and press borders are transparent, so the window's own painting shows
                // behind it.
                btn.skIconAlign = skImageAlignment.ImageAboveText;
                btn.skIconName = iconName;
                btn.Text = "";
                btn.skIconSize = mButtonSize;
                btn.skStateCommon = iconState;
                btn.skBackColor = Color.Transparent;
                btn.skStateBorder.Hover.Overall.Color1 = Color.Transparent;
                btn.skStateBorder.Press.Overall.Color1 = Color.Transparent;

                // Every button made here routes clicks to the single OnButtonClick hook, which can
                // tell buttons apart by the btnName given as Name.
                btn.Click += OnButtonClick;

                this.Controls.Add(btn);
            }
            catch (Exception ex)
            {
                skMessageBox.Show(ex.ToString());
                btn = null;
            }

            return btn;
        }

        protected virtual void OnButtonClick(object sender, EventArgs e)
        {
        }

        protected virtual void InitButtonLocation()
        {
        }
#endregion

        /// <summary>
        /// A name seen before returns the cached image. On a miss, every new name gets its own
        /// bitmap of the same icon, so distinct names hold equal but separate images.
        /// </summary>
        public virtual Image GetImage(string imgName, Image imgSource = null)
        {
            Image img = null;
            if (mDictImageClone.ContainsKey(imgName))
            {
                img = mDictImageClone[imgName];
            }
            else
            {
                mIconClone = mIconClone == null ? SystemIcons.Application : mIconClone;
                mDictImageClone[imgName] = mIconClone.ToBitmap();
                img = mDictImageClone[imgName];
            }

            return img;
        }
        
        protected override void OnClosed(EventArgs e)
        {
            base.OnClosed(e);
        }

        protected override void OnResize(EventArgs e)
        {
            switch (WindowState)
            {
                case FormWindowState.Maximized:
                    // Only the width is checked, but both sides are set: a 40x20 size becomes
                    // 30x30, while 30x40 is left as it is.
                    if (mButtonSize.Width > 30) mButtonSize = new Size(30, 30);
                    break;
                case FormWindowState.Minimized:
                    break;
                default:
                    // If the width is within 20 pixels of the working area, buttons are not
                    // repositioned here, but base.OnResize still runs.
                    if (this.Width > SystemInformation.WorkingArea.Width - 20) break;
                    // A no-op here; subclasses override it to lay out the title-bar buttons.
                    InitButtonLocation();
                    break;
            }

            base.OnResize(e);
        }

        // Form Load [ OnShown ]
        protected override void OnShown(EventArgs e)
        {
            // SetSkin refreshes before LoadForm assigns defaults, so the first repaint uses
            // whatever field values exist at that moment.
            SetSkin();
            LoadForm();
            base.OnShown(e);
        }

        // Form Border & Control
        protected override void OnLoad(EventArgs e)
        {
            if (skIcon != null)
            {
                // ReSharper disable once AssignNullToNotNullAttribute
                this.Icon = Icon.FromHandle(new Bitmap(skIcon).GetHicon());
            }

            // UserPaint plus OptimizedDoubleBuffer make OnPaint draw everything off-screen.
            // UpdateStyles applies the new styles to the existing window handle.
            DoubleBuffered = true;
            SetStyle(ControlStyles.UserPaint, true);
            SetStyle(ControlStyles.OptimizedDoubleBuffer, true);
            UpdateStyles();

            base.OnLoad(e);
        }

        /// <summary>
        /// Public and idempotent, so a caller may run it before the form is shown; OnShown will
        /// then skip InitControls.
        /// </summary>
        public void LoadForm()
        {
            if (!mHasLoadForm)
            {
                InitControls();
                mHasLoadForm = true;
            }
        }

        protected virtual void InitControls()
        {
            // The cache is created only when absent, so images cached by an earlier GetImage
            // survive.
            if (mDictImageClone == null)
                mDictImageClone = new Dictionary<string, Image>();

            // These defaults replace any values assigned through the sk properties before the
            // first show, so subclasses should set their own values in SetInterface.
            mBackgroundColor = Color.FromArgb(30, 30, 30);
            mShowStatusBar = true;
            mShowTitle = true;

            mBorderWidth = 2;
            mBorderType = skBorderType.RoundedRectangle;
            mBorderRadius = new skBorderRadius(5, 5, 0, 0);
            mStatusBarBackgroundColor = Color.FromArgb(133, 34, 44);

            mTitleFont = new Font("Calibri", 14f);
            mTitleColor = Color.Black;
            mTitleBackgroundColor = Color.Transparent;
            mTitle = skLanguage.skSuggestTip;

            mIconSize = new Size(50, 50);
            mIconPlaceTitle = 15;

            mShowButtonClose = true;
            mShowButtonMax = false;
            mShowButtonMin = false;

            // Called last so that overrides in a subclass win over the defaults above.
            SetInterface();
        }

        protected virtual void SetInterface()
        {
        }

        public virtual void LoadData(params object[] args)
        {
        }

        /// <summary>
        /// True for a window of which only one may be open at a time (MyForm keeps it).
        /// </summary>
        [Browsable(false)]
        public bool OpenOnlyOne { get; set; }

        /// <summary>
        /// True when the window is shown modal over its parent.
        /// </summary>
        [Browsable(false)]
        public bool IsModalForm { get; set; }

        /// <summary>
        /// True when closing the window only hides it, so it can be shown again.
        /// </summary>
        [Browsable(false)]
        public bool WhenCloseFormAsHide { get; set; }

        /// <summary>
        /// The arguments the window was opened with; LoadData receives them.
        /// </summary>
        [Browsable(false)]
        public object[] Args { get; set; }

        /// <summary>
        /// Hands an open window new arguments.
        /// </summary>
        public virtual void CheckForm(params object[] args)
        {
            // The arguments are stored before LoadData runs, so Args matches what LoadData is
            // working on.
            Args = args;
            LoadData(args);
        }

        /// <summary>
        /// Places the window over its parent and shows it: a new window loads its arguments first
        /// and is shown modal when IsModalForm says so; an open one is only brought forward.
        /// </summary>
        public virtual void ResetFormInfo(Form frmParent, bool isNew)
        {
            if (frmParent != null && !frmParent.IsDisposed)
            {
                StartPosition = FormStartPosition.Manual;
                // Centers over the parent: with a parent at Left 100 and Width 800 and a window
                // Width of 400, X = 100 + (800 - 400) / 2 = 300, and Y is worked out the same way.
                Location = new Point(frmParent.Left + (frmParent.Width - Width) / 2, frmParent.Top + (frmParent.Height - Height) / 2);
            }
            else
            {
                StartPosition = FormStartPosition.CenterScreen;
            }
            // An already open window is still moved over the parent before it is activated, and
            // its data is not reloaded.
            if (!isNew)
            {
                Activate();
                return;
            }
            LoadData(Args);
            if (IsModalForm)
            {
                // ShowDialog blocks until the dialog closes; it receives frmParent even when that
                // parent is null or disposed.
                ShowDialog(frmParent);
            }
            else if (frmParent != null && !frmParent.IsDisposed)
            {
                Show(frmParent);
            }
            else
            {
                Show();
            }
        }

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            // A window kept for reuse is hidden when the user closes it.
            if (WhenCloseFormAsHide && e.CloseReason == CloseReason.UserClosing)
            {
                e.Cancel = true;
                Hide();
                return;
            }
            // Other close reasons, such as application exit, owner closing or system shutdown, go
            // through to base and really close the window, even when WhenCloseFormAsHide is set.
            base.OnFormClosing(e);
        }

        #region Set Skins ===============================================

        public virtual void SetSkin()
        {
            Refresh();
        }

        #endregion Set Skins

#region Event ====================================================
        protected override void OnClosing(CancelEventArgs e)
        {
            // A property cannot be passed by ref, so the flag is copied to a local, handed to the
            // hook, and written back. The hook sees any earlier cancel and may set it or clear it.
            bool cancel = e.Cancel;
            BeforeFormClose(ref cancel);
            e.Cancel = cancel;
            base.OnClosing(e);
        }

        protected virtual void BeforeFormClose(ref bool pblnCancelClose)
        {
        }


        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;

            if (this.mShowStatusBar)
            {
                // With a status height of 30 and border 2, y2 = 28. The hatch fills the rows from
                // y = 2 to y = 31, inset 2 pixels on each side, and the gray line is drawn at y =
                // 30.
                int y1 = this.ClientRectangle.Y;
                int y2 = this.skStatusBarHeight - mBorderWidth;
                int width = ClientRectangle.Width;

                using (HatchBrush brush = new HatchBrush(HatchStyle.DottedGrid,
                        Color.FromArgb(255, 181, 181, 181),
                        Color.FromArgb(255, 255, 255, 255)))
                {
                    g.FillRectangle(brush, ClientRectangle.X + 2, y1 + 2, width - 4, y2 + 2);
                }

                using (Pen pen = new Pen(Color.FromArgb(255, 96, 96, 96)))
                    g.DrawLine(pen, new Point(ClientRectangle.X, y2 + 2), new Point(width, y2 + 2));
            }

            // A temporary skButton serves only as a painter: its Bounds are moved and Draw is
            // called for each footer tile, and it is never added to Controls.
            skButton btnFooterBg = new skButton();
            btnFooterBg.skIconName = "skStatusBarBg";
            btnFooterBg.skIconSource = this.skIcon;

            Padding padding = this.skIconPadding;
            // Left [1]
            Rectangle rectangle = new Rectangle(-ClientRectangle.X,
                -ClientRectangle.Y + ClientRectangle.Height - btnFooterBg.skIconSize.Height,
                btnFooterBg.skIconSize.Width, btnFooterBg.skIconSize.Height);
            btnFooterBg.Bounds = rectangle;
            btnFooterBg.Draw(g);

            // Center 
            rectangle = new Rectangle(btnFooterBg.Location.X + btnFooterBg.Size.Width + padding.Left + padding.Right,
                -ClientRectangle.Y + ClientRectangle.Height - btnFooterBg.skIconSize.Height,
                btnFooterBg.skIconSize.Width, btnFooterBg.skIconSize.Height);
            btnFooterBg.Bounds = rectangle;
            btnFooterBg.Draw(g);

            // The bound subtracts the image height from the client width. With 20x20 tiles, no
            // padding and a width of 200, i takes 2, 22, …, 162: nine more tiles starting at 40
            // through 200.
            for (int i = 2, width = ClientRectangle.Width - btnFooterBg.skIconSize.Height; i <= width;)
            {
                rectangle = new Rectangle(btnFooterBg.Location.X + btnFooterBg.Size.Width + padding.Left +
                                          padding.Right,
                    -ClientRectangle.Y + ClientRectangle.Height - btnFooterBg.skIconSize.Height,
                    btnFooterBg.skIconSize.Width, btnFooterBg.skIconSize.Height);
                btnFooterBg.Bounds = rectangle;
                btnFooterBg.Draw(g);
                i += btnFooterBg.skIconSize.Width + padding.Left + padding.Right;
            }

            // The tail image is drawn last at the right edge, so it paints over any tile that
            // reaches that edge. Its size is read after the name change, so it may differ from the
            // plain tile.
            btnFooterBg.skIconName = "skStatusBarBg-Tail";
            rectangle = new Rectangle(ClientRectangle.Width - btnFooterBg.skIconSize.Width,
                -ClientRectangle.Y + ClientRectangle.Height - btnFooterBg.skIconSize.Height,
                btnFooterBg.skIconSize.Width, btnFooterBg.skIconSize.Height);
            btnFooterBg.Bounds = rectangle;
            btnFooterBg.Draw(g);

            // Called after the custom drawing, so Paint event handlers draw on top of the bands
            // and footer.
            base.OnPaint(e);
        }
#endregion Event
    }
}
