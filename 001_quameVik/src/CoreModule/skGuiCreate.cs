/*
 * Collects shared WinForms building blocks: comparers for sorting tree nodes and tree buttons,
 * cancellable event-argument classes, two form bases that handle see-through drawing, an
 * INI-backed language setting, and plain data holders that describe message boxes and splash
 * popups. skContainForm owns a second, owned overlay form built from an image and padding, and
 * keeps that overlay aligned with its own position. The message-box holders nest inside each
 * other: skMsgInfoNew builds one instance of each button, input, text, picture and checkbox
 * descriptor, and every descriptor starts from the defaults set in skMsgControl and skMsgTextBase.
 */
using System;
using System.Collections.Generic;
using System.Drawing.Drawing2D;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using quameVik.CoreFoundation;
using Microsoft.Win32;
using NLog;
namespace quameVik.CoreModule
{
    /// <summary>
    /// 树根节点的比较函数
    /// </summary>
    public class skTreeNodeCompare : IComparer<skTreeNode>
    {
        public int Compare(skTreeNode x, skTreeNode y)
        {
            // Subtraction gives the sort order directly: TabIndex 3 against 5 returns -2, so x
            // sorts before y, and equal indexes return 0.
            return x.TabIndex - y.TabIndex;
        }
    }
    /// <summary>
    /// 树结构按钮的比较函数
    /// </summary>
    public class skTreeButtonCompare : IComparer<skControlBorder>
    {
        int IComparer<skControlBorder>.Compare(skControlBorder x, skControlBorder y)
        {
            // A null entry, or one whose tag is missing or not an skTreeButton, keeps the value 0,
            // so it sorts as if its tag converted to 0.
            int tx = 0, ty = 0;
            if (x != null && x.skTagEx != null && x.skTagEx is skTreeButton)
            {
                // The tag is converted to int with an explicit cast, so ordering follows the
                // numeric value of the button tag.
                tx = (int)((skTreeButton)(x.skTagEx));
            }
            if (y != null && y.skTagEx != null && y.skTagEx is skTreeButton)
            {
                ty = (int)((skTreeButton)(y.skTagEx));
            }
            // For example, tags converting to 2 and 5 give -3, so x is placed first.
            return tx - ty;
        }
    }
    /// <summary>
    /// 树结构事件的参数结构
    /// </summary>
    public class skTreeViewArgs : CancelEventArgs
    {
        private string strNewText;
        private string strOldText;
        private skTreeNode Org;
        private skTreeButton objButton;
        public skTreeViewArgs()
        {
            strNewText = string.Empty;
            strOldText = string.Empty;
        }
        public skTreeViewArgs(skTreeNode node)
        {
            strNewText = string.Empty;
            strOldText = string.Empty;
            Org = node;
        }
        public skTreeViewArgs(skTreeNode node, bool cancel)
        {
            strNewText = string.Empty;
            strOldText = string.Empty;
            Org = node;
            Cancel = cancel;
        }
        /// <summary>
        /// The passed values replace the empty defaults, so a null argument leaves NewText or
        /// OldText null rather than empty.
        /// </summary>
        public skTreeViewArgs(string strNewText, string strOldText, skTreeNode node)
        {
            this.strNewText = string.Empty;
            this.strOldText = string.Empty;
            this.strNewText = strNewText;
            this.strOldText = strOldText;
            Org = node;
        }
        public string NewText
        {
            get { return this.strNewText; }
            set { this.strNewText = value; }
        }
        public string OldText
        {
            get { return this.strOldText; }
            set { this.strOldText = value; }
        }
        public skTreeNode Node
        {
            get { return this.Org; }
            set { this.Org = value; }
        }
        public skTreeButton Button
        {
            get { return this.objButton; }
            set { this.objButton = value; }
        }
    }
    public class skBaseGuiForm : skFormBase
    {
        private System.ComponentModel.IContainer components = null;
        public skBaseGuiForm()
        {
            InitializeComponent();
        }
        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            // Styles are applied in OnLoad, once the form is loading, and UpdateStyles makes them
            // take effect; double buffering and UserPaint route all drawing through the OnPaint
            // override below.
            this.SetStyle(
                ControlStyles.AllPaintingInWmPaint |
                ControlStyles.ResizeRedraw |
                ControlStyles.DoubleBuffer |
                ControlStyles.OptimizedDoubleBuffer |
                ControlStyles.UserPaint, true);
            this.SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            UpdateStyles();
            // The back color is also used as the transparency key, so every pixel still painted in
            // exactly this color becomes see-through; only the pixels the image covers with other
            // colors stay visible.
            this.BackColor = Color.FromArgb(255, 106, 106, 106);
            this.TransparencyKey = this.BackColor;
        }
        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            g.InterpolationMode = InterpolationMode.HighQualityBilinear;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            // The background is painted first so the image is drawn on top of the key-colored fill
            // rather than under it.
            this.OnPaintBackground(new PaintEventArgs(g, new Rectangle(0, 0, Size.Width, Size.Height)));
            // Only the 10x10 pixel region of the resource image that starts at (10,10) is read,
            // and it is stretched across the whole form size.
            g.DrawImage(MyResource.GetImage("Form/MainForm/MainFormTransparent", RotateFlipType.RotateNoneFlipNone, false),
                new Rectangle(0, 0, Size.Width, Size.Height),
                new Rectangle(10, 10, 10, 10),
                GraphicsUnit.Pixel);
        }
        protected override void Dispose(bool disposing)
        {
            // The container exists only when InitializeComponent has run, so it is disposed only
            // on an explicit dispose, not from a finalizer.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        #region 窗体基类的封装内容
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(800, 450);
            this.Text = "Base";
        }
        #endregion
    }
    public class skContainForm : Form
    {
        protected System.Drawing.Image mTransparentImage = null;
        private Padding iTransparentImagePadding = new Padding();
        /// <summary>
        /// Split value handed to the overlay form whenever SetTransparent creates it; changing it
        /// later affects only the next overlay.
        /// </summary>
        protected skSplit mTransparentImageSplit = new skSplit(15);
        private skTransparentForm mTransparentForm;
        private System.ComponentModel.IContainer components = null;
        public virtual System.Drawing.Image skTransparentImage
        {
            get { return mTransparentImage; }
            set
            {
                this.mTransparentImage = value;
                this.Invalidate();
            }
        }
        /// <summary>
        /// Padding is added to this form's size to size the overlay, and its left and top values
        /// are subtracted from this form's position to place it.
        /// </summary>
        [Description("透明窗口基于主窗口上下左右的边距")]
        public virtual Padding skTransparentImagePadding
        {
            get { return iTransparentImagePadding; }
            set { this.iTransparentImagePadding = value; }
        }
        public virtual skSplit skTransparentImageSplit
        {
            get { return mTransparentImageSplit; }
            set
            {
                this.mTransparentImageSplit = value;
                this.Invalidate();
            }
        }
        public skContainForm()
        {
            this.InitializeComponent();
        }
        /// <summary>
        /// Does nothing without an image. Any earlier overlay is closed before a new one is
        /// created, so this form keeps at most one overlay reference; passing formLocation places
        /// the overlay at that point instead of aligning it by padding.
        /// </summary>
        public virtual void SetTransparent(Point? formLocation = null)
        {
            if (skTransparentImage != null)
            {
                if (mTransparentForm != null)
                    mTransparentForm.Close();
                mTransparentForm = new skTransparentForm(skTransparentImage, skTransparentImageSplit);
                // Making this form the owner ties the overlay's minimize and z-order to this form,
                // as WinForms does for owned forms.
                mTransparentForm.Owner = this;
                if (formLocation != null)
                    mTransparentForm.Location = (Point)formLocation;
                else
                    this.SetTransparentFormLocation();
                // Example: a 400x300 form with padding 4 on every side gives a 408x308 overlay,
                // which SetTransparentFormLocation places at (X-4, Y-4) so the form sits centered
                // inside it.
                this.mTransparentForm.Size = new Size(
                    (this.Size.Width + this.skTransparentImagePadding.Left + this.skTransparentImagePadding.Right),
                    (this.Size.Height + this.skTransparentImagePadding.Top + this.skTransparentImagePadding.Bottom));
                this.mTransparentForm.SetPngBackground(null, null);
                this.mTransparentForm.Show();
            }
        }
        /// <summary>
        /// Closes the overlay but leaves the reference in place; only a later SetTransparent
        /// replaces it.
        /// </summary>
        public virtual void CloseTransparent()
        {
            if (this.skTransparentImage != null && mTransparentForm != null)
            {
                mTransparentForm.Close();
            }
        }
        protected override void OnLocationChanged(EventArgs e)
        {
            base.OnLocationChanged(e);
            // Keeps the overlay following the form while it moves, as long as an image and an
            // overlay exist.
            if (this.skTransparentImage != null && mTransparentForm != null)
                this.SetTransparentFormLocation();
        }
        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            // Only the position is recomputed on resize; the overlay's size is set once, in
            // SetTransparent.
            if (this.skTransparentImage != null && mTransparentForm != null)
                this.SetTransparentFormLocation();
        }
        protected virtual void SetTransparentFormLocation()
        {
            if (this.mTransparentForm == null)
                return;
            // Shifts the overlay up and left by the top and left padding so its extra margin
            // surrounds this form.
            this.mTransparentForm.Location = new Point(this.Location.X - this.skTransparentImagePadding.Left,
                this.Location.Y - this.skTransparentImagePadding.Top);
        }
        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            // The overlay is closed together with this form unless the close is already cancelled
            // when this override runs.
            if (!e.Cancel && mTransparentForm != null)
                mTransparentForm.Close();
            base.OnFormClosing(e);
        }
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(800, 450);
            this.Text = "Base";
        }
    }

    public class IniSetting
    {
        /// <summary>
        /// Reads the Language_Type key of the Language section in the config INI file, passing
        /// CommonLanguage.ENG as the final argument.
        /// </summary>
        public static string GetLanguage()
        {
            return IniClass.GetIniSectionKey(BaseInfoKey.Language, BaseInfoKey.Language_Type, Folder.ConfigIniFile, quameVik.CoreFoundation.CommonLanguage.ENG);
        }
        /// <summary>
        /// Writes to the same section, key and file that GetLanguage reads, so the stored value is
        /// what later reads return.
        /// </summary>
        public static void SetLanguage(string strLangKey)
        {
            IniClass.SetIniSectionKey(BaseInfoKey.Language, BaseInfoKey.Language_Type, strLangKey, Folder.ConfigIniFile);
        }
    }
    /// <summary>
    /// Windows消息参数
    /// </summary>
    public class WinMsg : CancelEventArgs
    {
        /// <summary>
        /// Message is a struct, so reading m returns a copy; a change to the copy has no effect
        /// until it is assigned back through the setter.
        /// </summary>
        private System.Windows.Forms.Message mm; //Windows 消息
        /// <summary>
        /// windows 消息参数Message
        /// </summary>
        public System.Windows.Forms.Message m
        {
            get { return mm; }
            set { this.mm = value; }
        }
    }
    /// <summary>
    /// 转换颜色
    /// </summary>
    public static class skColor
    {
        public static Color Empty
        {
            get { return Color.Empty; }
        }
        public static Color Transparent
        {
            get { return Color.Transparent; }
        }
        public static Color DodgerBlue
        {
            get { return Color.DodgerBlue; }
        }
        /// <summary>
        /// Forwards to Color.FromArgb with alpha fixed at 255; a component outside 0-255 makes
        /// Color.FromArgb throw ArgumentException.
        /// </summary>
        public static Color FromArgb(int r, int g, int b)
        {
            return System.Drawing.Color.FromArgb(r, g, b);
        }
        public static Color FromArgb(int a, int r, int g, int b)
        {
            return System.Drawing.Color.FromArgb(a, r, g, b);
        }
    }

    public class skMsgControl
    {
        public Size Size;
        public Point Location;
        public Padding Padding;
        public Padding Margin;
        public bool Visible;
        public Image skBackgroundImage;
        public skImageState skBackgroundImageState;
        public skBorderType skBorderType;
        public Color skBorderStrokeColor;
        public skBorderRadius skBorderRadius;

        /// <summary>
        /// Shared defaults for every message-box element: empty size, position and spacing,
        /// visible, a single-state background image, and no border radius.
        /// </summary>
        public skMsgControl()
        {
            Size = Size.Empty;
            Location = Point.Empty;
            Padding = Padding.Empty;
            Margin = Padding.Empty;
            Visible = true;
            skBackgroundImageState = skImageState.OneState;
            skBorderStrokeColor = skColor.FromArgb(220, 224, 228);
            skBorderRadius = quameVik.CoreModule.skBorderRadius.Empty;
        }
    }
    public class skMsgTextBase : skMsgControl
    {
        public string skText;
        public Font skTextFont;
        public Color skTextColor;
        public ContentAlignment skTextAlign;
        /// <summary>
        /// Text elements start with empty text, the default font, white text and centered
        /// alignment; subclasses override the color and font where dark text is needed.
        /// </summary>
        public skMsgTextBase()
        {
            skText = string.Empty;
            skTextFont = MyFont.DefaultFont;
            skTextColor = Color.White;
            skTextAlign = ContentAlignment.MiddleCenter;
        }
    }
    /// <summary>
    /// 消息框中的图片信息
    /// </summary>
    public class skMsgPicture : skMsgControl
    {
        public Image Image;
        public skMsgPicture()
        {
            // Pictures default to 56x56 unless the caller sets another size.
            Size = new Size(56, 56);
        }
    }
    /// <summary>
    /// 消息框中按钮的属性
    /// </summary>
    public class skMsgButton : skMsgTextBase
    {
        public Size skIconSize;
        public Image skIcon;
        public skImageState skIconState;
        public int ClickTime;
        public int EnableTime;
        public bool IsTimeout;
        public Action Click;
        /// <summary>
        /// Buttons default to 120x32 with 10 pixels of left padding; the icon size stays empty
        /// until the caller sets one.
        /// </summary>
        public skMsgButton()
        {
            this.skIconSize = System.Drawing.Size.Empty;
            skIconState = skImageState.OneState;
            Size = new Size(120, 32);
            Padding = new Padding(10, 0, 0, 0);
        }
    }

    public class skMsgCheckBoxInfo : skMsgButton
    {
        public Image skIconCheck;
        public bool skChecked;
        public skMsgCheckBoxInfo()
        {
            // The checkbox starts checked.
            skChecked = true;
        }
    }

    public class skMsgPwdButton : skMsgButton
    {
        public Image skIconForHide;
        public Image skIconForShow;
        public skMsgPwdButton()
        {
        }
    }

    public class skMsgInput : skMsgTextBase
    {
        public skMsgButton ButtonClear;
        public skMsgPwdButton ButtonPassword;
        public bool IsPasswordMode;
        public char PasswordChar;
        public int MaxLength;
        public int MinLength;
        public Color skBorderStrokeColorFocus;
        public string PlaceHolder = string.Empty;
        /// <summary>
        /// MaxLength and MinLength start at -1, and the input is hidden by default, so a caller
        /// must set Visible to show an input box.
        /// </summary>
        public skMsgInput()
        {
            PasswordChar = '*';
            MaxLength = -1;
            MinLength = -1;
            skBorderStrokeColorFocus = skColor.FromArgb(60, 119, 255);
            PlaceHolder = string.Empty;
            Visible = false;
            // Replaces the default font inherited from skMsgTextBase, and the text color is set
            // darker than the inherited white.
            skTextFont = MyFont.CreateFont(@"Microsoft YaHei", 10, false, false, false, "");
            skTextColor = skColor.FromArgb(51, 55, 59);
            skBorderStrokeColor = skColor.FromArgb(220, 224, 228);
            skBorderStrokeColorFocus = skColor.FromArgb(60, 119, 255);
        }
    }
    /*----------------------------------消息框的文字内容------------------------------------*/
    /// <summary>
    /// 消息框中的文字内容的属性
    /// </summary>
    public class skMsgText : skMsgTextBase
    {
        public skMsgLinkText skMsgLinkInfo;
        public bool skWordWrapping;
        public int skLineSpace;
        public skMsgText()
        {
            // Each text element gets its own link descriptor, and its text is switched from the
            // inherited white to black.
            skMsgLinkInfo = new skMsgLinkText();
            skTextColor = Color.Black;
            skTextFont = MyFont.CreateFont(@"Microsoft YaHei", 10, false, false, false, "");
        }
    }
    /// <summary>
    /// 讯息框中的文字连结信息
    /// </summary>
    public class skMsgLinkText : skMsgTextBase
    {
        public Image skTextInsideIcon;
        public Size skTextInsideIconSize;
        public string skTextInsideIconStrPlace;
        public bool skWordWrapping;
        public int skLineSpace;
        public skMsgLinkText()
        {
            // The inline icon starts with zero size and an empty placement string, and the text is
            // black instead of the inherited white.
            skTextInsideIconSize = new Size(0, 0);
            skTextInsideIconStrPlace = "";
            skTextColor = Color.Black;
            skTextFont = MyFont.CreateFont(@"Microsoft YaHei", 10, false, false, false, "");
        }
    }
    /// <summary>
    /// 消息框属性
    /// </summary>
    public class skMsgInfoNew : skMsgInfo
    {
        public Guid MsgGuid;
        public skMsgButton FirstButton;
        public skMsgButton SecondButton;
        public skMsgButton ThreeButton;
        public skMsgInput InputBoxInfo;
        public skMsgText MessageInfo;
        public skMsgText DescriptionInfo;
        public skMsgPicture PictureInfo;
        public skMsgCheckBoxInfo CheckBoxInfo;
        public skMsgText ErrorInfo;
        public int DiffX;
        /// <summary>
        /// DiffX is the X-direction counterpart of DiffY.
        /// </summary>
        public int DiffY;                           //主界面的X Y 方向上的间距
        public int DiffButton;                      //按钮之间的间距
        public MessageBoxButtons Buttons;            //消息框要显示的按钮种类
        public Padding ButtonPadding;                   //按钮方框的内边界矩离
        public string skTitle;
        public Color skTitleBackgroundColor;
        public Color skTitleColor;
        public Font skTitleFont;
        public int skTitleBarHeight;
        public Size FormMinSize;                     //窗口要显示的最小尺寸
        public bool FormDialog;                     //窗体的显示模式
        public bool FormTopMost;                    //窗体的TopMost模式
        public Image FormTranslateImage;            //窗体的TranslateKey信息
        public Padding FormTransparentImagePadding;
        public Action FormClose;                   //窗体的事件
        public Padding FormPadding;
        public Action EventCallBack;
        public skMsgInfoNew()
        {
            // Each message-box description gets a new Guid when it is constructed.
            this.MsgGuid = Guid.NewGuid();
            // FirstButton keeps the inherited white text, while the second and third buttons
            // switch to black; ErrorInfo is not created here and stays null until a caller assigns
            // it.
            FirstButton = new skMsgButton();
            SecondButton = new skMsgButton() { skTextColor = Color.Black };
            ThreeButton = new skMsgButton() { skTextColor = Color.Black };
            InputBoxInfo = new skMsgInput();
            MessageInfo = new skMsgText();
            DescriptionInfo = new skMsgText();
            PictureInfo = new skMsgPicture();
            CheckBoxInfo = new skMsgCheckBoxInfo();
            // Default spacing is 20 pixels horizontally, 10 vertically and 10 between buttons; the
            // default button set is OK and Cancel.
            DiffX = 20;
            DiffY = 10;
            DiffButton = 10;
            Buttons = MessageBoxButtons.OKCancel;
            ButtonPadding = new Padding(10, 0, 10, 0);
            skTitle = string.Empty;
            skTitleBackgroundColor = Color.White;
            skTitleColor = Color.White;
            skTitleFont = MyFont.DefaultFont;
            // A box is described as at least 432x184, shown as a dialog, with a 4-pixel overlay
            // margin and a 25/15 pixel inner padding.
            FormMinSize = new Size(432, 184);
            FormDialog = true;
            FormTransparentImagePadding = new Padding(4);
            FormPadding = new Padding(25, 15, 25, 15);
        }
    }
    public class skSplashInfo
    {
        public int ShowTime;
        public int MaxWidth;
        public int MinWidth;
        public Padding Padding;
        public skSplit skSplit;
        public Image skBackgroundImage;
        public skImageState skBackgroundImageState;
        public skImageAlignment skLocationAlignment;
        public bool IsWordWrap;
        public string skText;
        public Font skTextFont;
        public int LineSpacing;
        public bool TopMost;
        public Color skTextColor;
        public Color skBackgroundColor;
        public ContentAlignment skTextAlign;


        /// <summary>
        /// Splash popup description whose settings come entirely from the caller; the constructor
        /// only fills in defaults.
        /// </summary>
        public skSplashInfo()
        {
            // ShowTime, MaxWidth and MinWidth start at -1, while the other fields receive concrete
            // defaults below.
            ShowTime = -1;
            MaxWidth = -1;
            MinWidth = -1;
            Padding = Padding.Empty;
            skSplit = quameVik.CoreModule.skSplit.Empty;
            skBackgroundImageState = skImageState.OneState;
            // The splash is aligned to the bottom by default, with word wrapping on, 2 pixels of
            // line spacing and white text anchored at the top left.
            skLocationAlignment = skImageAlignment.Bottom;
            IsWordWrap = true;
            skText = string.Empty;
            skTextFont = MyFont.DefaultFont;
            LineSpacing = 2;
            skTextColor = Color.White;
            skBackgroundColor = Color.Empty;
            skTextAlign = ContentAlignment.TopLeft;
        }
    }
}
