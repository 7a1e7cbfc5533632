using quameVik.Android;
using quameVik.Properties;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Security.Permissions;
using System.Timers;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    /// <summary>
    /// 文本框
    /// </summary>
    public class skTextBox : skControlBorder
    {
        private EventHandler mGotFocusHandler;
        private EventHandler mLostFocusHandler;
        private EventHandler<KeyPressEventArgs> mKeyPressHandler;
        private EventHandler<KeyEventArgs> mKeyDownHandler;
        private EventHandler<KeyEventArgs> mKeyUpHandler;
        private EventHandler<MouseEventArgs> mMouseDownHandler;
        private EventHandler<CancelEventArgs> mValidatingHandler;
        private EventHandler mTextChangedHandler;
        private EventHandler mValidatedHandler;
        private EventHandler mVisibleChangedHandler;
        private EventHandler mDoubleClickHandler;

        public event EventHandler GotFocus
        {
            add
            {
            }
            remove
            {
            }
        }

        public event EventHandler LostFocus
        {
            add
            {
            }
            remove
            {
            }
        }

        public event EventHandler<KeyPressEventArgs> KeyPress
        {
            add
            {
            }
            remove
            {
            }
        }

        public event EventHandler<KeyEventArgs> KeyDown
        {
            add
            {
            }
            remove
            {
            }
        }

        public event EventHandler<KeyEventArgs> KeyUp
        {
            add
            {
            }
            remove
            {
            }
        }

        public event EventHandler<MouseEventArgs> MouseDown
        {
            add
            {
            }
            remove
            {
            }
        }
        public event EventHandler<CancelEventArgs> Validating
        {
            add
            {
            }
            remove
            {
            }
        }
        public event EventHandler TextChanged
        {
            add
            {
            }
            remove
            {
            }
        }
        public event EventHandler Validated
        {
            add
            {
            }
            remove
            {
            }
        }
        public event EventHandler VisibleChanged
        {
            add
            {
            }
            remove
            {
            }
        }
        public event EventHandler DoubleClick
        {
            add
            {
            }
            remove
            {
            }
        }
        /// <summary>
        /// The wrapped standard text field. It is protected so that derived controls can reach it
        /// directly.
        /// </summary>
        protected TextBox mTextBox;
        private string mText = "";
        /// <summary>
        /// System.Timers.Timer raises Elapsed on a thread-pool thread, not the UI thread. Any code
        /// in mCaretTimer_Elapsed that touches a control must marshal back through Invoke or
        /// BeginInvoke.
        /// </summary>
        private System.Timers.Timer mCaretTimer = new System.Timers.Timer();
        private DateTime mLastKeyTime = DateTime.Now;
        public override bool skShowCaret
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
        /// 定时器
        /// </summary>
        private void mCaretTimer_Elapsed(object sender, ElapsedEventArgs e)
        {

        }

        private skTextFormat mTextFormat = null;
        /// <summary>
        /// 文本格式
        /// </summary>
        [Description("文本格式")]
        public skTextFormat TextFormat
        {
            get
            {
                return mTextFormat;
            }
            set
            {
            }
        }

        /// <summary>
        /// Padding(2) puts 2 pixels on each of the four sides.
        /// </summary>
        private Padding mTextPadding = new Padding(2);

        public ImeMode TextImeMode
        {
            get
            {
                return ImeMode.NoControl;
            }
            set
            {
            }
        }

        void mTextBox_MouseDown(object sender, MouseEventArgs e)
        {

        }

        /// <summary>
        /// DefaultValue only tells the designer when it can skip writing the property into form
        /// code. It does not set the value at runtime.
        /// </summary>
        [Category("Behavior")]
        [DefaultValue(true)]
        public bool AutoSize { get { return true; } set { } }
        public override bool Focused
        {
            get
            {
                return true;
            }
        }

        public TextBox InnerTextBox
        {
            get
            {
                return null;
            }
        }

        public string[] Lines
        {
            get
            {
                return null;
            }
        }

        [Category("Behavior")]
        [Description("控制编辑控制项的文字是否可以扩展成ㄧ行以上。")]
        [DefaultValue(false)]
        public bool Multiline
        {
            get
            {
                return true;
            }
            set
            {
            }
        }
        [Category("Behavior")]
        [DefaultValue((char)0)]
        public char PasswordChar
        {
            get
            {
                return '\0';
            }
            set
            {
            }
        }
        [Category("Behavior")]
        [DefaultValue(false)]
        public bool ReadOnly
        {
            get
            {
                return true;
            }
            set
            {
            }
        }
        [Category("Appearance")]
        [DefaultValue(ScrollBars.None)]
        public ScrollBars ScrollBars
        {
            get
            {
                return ScrollBars.None;
            }
            set
            {
            }
        }
        /// <summary>
        /// Browsable(false) and Hidden serialization keep this runtime-only value out of the
        /// property grid. The designer then never writes a selection into a form's generated code.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string SelectedText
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
        /// Hidden from the designer for the same reason as SelectedText: selection state only has
        /// meaning at runtime.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int SelectionLength
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }
        /// <summary>
        /// Hidden from the designer for the same reason as SelectedText: selection state only has
        /// meaning at runtime.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int SelectionStart
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }

        /// <summary>
        /// Visible serialization makes the designer write the assigned text into the form's
        /// generated code.
        /// </summary>
        [Category("Appearance")]
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [Description("控制项中包含的文字。")]
        public override string Text
        {
            get
            {
                return null;
            }
            set
            {
            }
        }
        [Category("Appearance")]
        [DefaultValue(HorizontalAlignment.Left)]
        [Description("表示如何对齐编辑控制项的文字。")]
        public HorizontalAlignment TextAlign
        {
            get
            {
                return HorizontalAlignment.Left;
            }
            set
            {
            }
        }
        [Browsable(false)]
        public int TextLength
        {
            get
            {
                return 0;
            }
        }
        [Browsable(false)]
        public int MaxLength
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }
        [Category("Behavior")]
        [DefaultValue(true)]
        [Description("表示多行编辑控制项是否自动换行。")]
        public bool WordWrap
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
        /// With no DefaultValue-style reset support beyond the attribute, the designer compares
        /// against false to decide whether to serialize this property.
        /// </summary>
        [Category("Behavior")]
        [Description("表示编辑控制项是否为只能输入数字。")]
        [DefaultValue(false)]
        public bool NumberOnly
        {
            get
            {
                return true;
            }
            set
            {
            }
        }

        [Category("Behavior")]
        [Description("提示文本")]
        public string PlaceHolder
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
        /// The new modifier hides Control.ForeColor rather than overriding it. Code that holds this
        /// control as a Control or skControlBorder reference reads and writes the base property,
        /// not this one.
        /// </summary>
        [Category("Behavior")]
        [Description("背景色")]
        public new Color ForeColor
        {
            get
            {
                return Color.Empty;
            }
            set
            {
            }
        }

        public skTextBox()
        {
        }
        private void skTextBox_EnabledChanged(object sender, EventArgs e)
        {

        }
        private void skTextBox_MouseDown(object sender, MouseEventArgs e)
        {

        }
        void mTextBox_GotFocus(object sender, EventArgs e)
        {

        }

        void mTextBox_LostFocus(object sender, EventArgs e)
        {

        }

        void mTextBox_KeyUp(object sender, KeyEventArgs e)
        {

        }

        void mTextBox_KeyDown(object sender, KeyEventArgs e)
        {

        }

        void mTextBox_KeyPress(object sender, KeyPressEventArgs e)
        {

        }

        void mTextBox_VisibleChanged(object sender, EventArgs e)
        {

        }

        void mTextBox_DoubleClick(object sender, EventArgs e)
        {

        }

        void mTextBox_Validating(object sender, CancelEventArgs e)
        {

        }

        void mTextBox_TextChanged(object sender, EventArgs e)
        {

        }

        void mTextBox_Validated(object sender, EventArgs e)
        {

        }
        private void skImeModeChanged(bool a)
        {

        }
        public void Clear()
        {
        }


        public void ClearUndo()
        {
        }
        public void ScrollToCaret()
        {
        }
        public void SelectAll()
        {
        }
        public void Undo()
        {
        }
        [SecurityPermission(SecurityAction.LinkDemand, Flags = SecurityPermissionFlag.UnmanagedCode)]
        protected override void Dispose(bool disposing)
        {
        }
        public override ContextMenu ContextMenu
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
        /// Overriding OnBackColorChanged without calling base.OnBackColorChanged means
        /// BackColorChanged subscribers are not raised from here.
        /// </summary>
        protected override void OnBackColorChanged(EventArgs e)
        {

        }


        public override Color skBackgroundColor
        {
            get
            {
                return Color.Empty;
            }
            set
            {
            }
        }

        /// <summary>
        /// Overriding OnEnabledChanged without calling base.OnEnabledChanged means EnabledChanged
        /// subscribers are not raised from here.
        /// </summary>
        protected override void OnEnabledChanged(EventArgs e)
        {

        }
        /// <summary>
        /// Overriding OnForeColorChanged without calling base.OnForeColorChanged means
        /// ForeColorChanged subscribers are not raised from here.
        /// </summary>
        protected override void OnForeColorChanged(EventArgs e)
        {

        }
        /// <summary>
        /// Overriding OnSizeChanged without calling base.OnSizeChanged means SizeChanged
        /// subscribers and layout that depend on it are not triggered from here.
        /// </summary>
        protected override void OnSizeChanged(EventArgs e)
        {

        }
        protected override void CheckMouseLeave()
        {

        }
    }
}
