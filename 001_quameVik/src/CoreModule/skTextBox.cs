/*
 * Hosts a borderless WinForms TextBox inside a bordered owner control and passes its state and
 * behaviour through to callers. The inner box's events are re-raised through events declared here
 * with the outer control as sender; within this class those names hide the Control events of the
 * same name. A grey place-holder is written into the inner box while it is empty and unfocused,
 * and mShowingPlaceHolder keeps that text out of Text, TextLength, mText and TextChanged.
 * LayoutTextBox fits the inner box inside the border and padding on every size change, and OnPaint
 * adds a red error message on top of the base drawing.
 */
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
        /// <summary>
        /// Handler lists behind the events below; each stays null until a handler is added and is
        /// invoked only from the matching mTextBox_ handler, always with this control as sender.
        /// </summary>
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
                mGotFocusHandler = (EventHandler)Delegate.Combine(mGotFocusHandler, value);
            }
            remove
            {
                mGotFocusHandler = (EventHandler)Delegate.Remove(mGotFocusHandler, value);
            }
        }

        public event EventHandler LostFocus
        {
            add
            {
                mLostFocusHandler = (EventHandler)Delegate.Combine(mLostFocusHandler, value);
            }
            remove
            {
                mLostFocusHandler = (EventHandler)Delegate.Remove(mLostFocusHandler, value);
            }
        }

        public event EventHandler<KeyPressEventArgs> KeyPress
        {
            add
            {
                mKeyPressHandler = (EventHandler<KeyPressEventArgs>)Delegate.Combine(mKeyPressHandler, value);
            }
            remove
            {
                mKeyPressHandler = (EventHandler<KeyPressEventArgs>)Delegate.Remove(mKeyPressHandler, value);
            }
        }

        public event EventHandler<KeyEventArgs> KeyDown
        {
            add
            {
                mKeyDownHandler = (EventHandler<KeyEventArgs>)Delegate.Combine(mKeyDownHandler, value);
            }
            remove
            {
                mKeyDownHandler = (EventHandler<KeyEventArgs>)Delegate.Remove(mKeyDownHandler, value);
            }
        }

        public event EventHandler<KeyEventArgs> KeyUp
        {
            add
            {
                mKeyUpHandler = (EventHandler<KeyEventArgs>)Delegate.Combine(mKeyUpHandler, value);
            }
            remove
            {
                mKeyUpHandler = (EventHandler<KeyEventArgs>)Delegate.Remove(mKeyUpHandler, value);
            }
        }

        public event EventHandler<MouseEventArgs> MouseDown
        {
            add
            {
                mMouseDownHandler = (EventHandler<MouseEventArgs>)Delegate.Combine(mMouseDownHandler, value);
            }
            remove
            {
                mMouseDownHandler = (EventHandler<MouseEventArgs>)Delegate.Remove(mMouseDownHandler, value);
            }
        }
        /// <summary>
        /// Handlers receive the inner box's own CancelEventArgs, so setting Cancel to true cancels
        /// the inner box's validation.
        /// </summary>
        public event EventHandler<CancelEventArgs> Validating
        {
            add
            {
                mValidatingHandler = (EventHandler<CancelEventArgs>)Delegate.Combine(mValidatingHandler, value);
            }
            remove
            {
                mValidatingHandler = (EventHandler<CancelEventArgs>)Delegate.Remove(mValidatingHandler, value);
            }
        }
        public event EventHandler TextChanged
        {
            add
            {
                mTextChangedHandler = (EventHandler)Delegate.Combine(mTextChangedHandler, value);
            }
            remove
            {
                mTextChangedHandler = (EventHandler)Delegate.Remove(mTextChangedHandler, value);
            }
        }
        public event EventHandler Validated
        {
            add
            {
                mValidatedHandler = (EventHandler)Delegate.Combine(mValidatedHandler, value);
            }
            remove
            {
                mValidatedHandler = (EventHandler)Delegate.Remove(mValidatedHandler, value);
            }
        }
        public event EventHandler VisibleChanged
        {
            add
            {
                mVisibleChangedHandler = (EventHandler)Delegate.Combine(mVisibleChangedHandler, value);
            }
            remove
            {
                mVisibleChangedHandler = (EventHandler)Delegate.Remove(mVisibleChangedHandler, value);
            }
        }
        public event EventHandler DoubleClick
        {
            add
            {
                mDoubleClickHandler = (EventHandler)Delegate.Combine(mDoubleClickHandler, value);
            }
            remove
            {
                mDoubleClickHandler = (EventHandler)Delegate.Remove(mDoubleClickHandler, value);
            }
        }
        /// <summary>
        /// The hosted editor; nearly every property below reads or writes it directly, and
        /// LayoutTextBox sets its bounds.
        /// </summary>
        protected TextBox mTextBox;
        /// <summary>
        /// Last real text typed or assigned; it is updated in mTextBox_TextChanged only while no
        /// place-holder is shown, and reset by Clear.
        /// </summary>
        private string mText = "";
        /// <summary>
        /// A System.Timers.Timer raises Elapsed on a thread-pool thread, so mCaretTimer_Elapsed
        /// must marshal its work to the UI thread.
        /// </summary>
        private System.Timers.Timer mCaretTimer = new System.Timers.Timer();
        private DateTime mLastKeyTime = DateTime.Now;
        /// <summary>
        /// The setter runs the blink timer only when the caret is wanted and either box has focus;
        /// mTextBox_LostFocus turns the timer off again.
        /// </summary>
        public override bool skShowCaret
        {
            get
            {
                return mShowCaret;
            }
            set
            {
                mShowCaret = value;
                mCaretTimer.Enabled = value && Focused;
            }
        }
        /// <summary>
        /// 定时器
        /// </summary>
        private void mCaretTimer_Elapsed(object sender, ElapsedEventArgs e)
        {
            // Runs on a pool thread: the caret blink is handed to the UI thread.
            if (IsDisposed || !IsHandleCreated)
                return;
            // BeginInvoke queues the repaint without blocking the timer thread; IsDisposed is
            // checked again because the control may be disposed before the queued delegate runs.
            BeginInvoke(new MethodInvoker(delegate
            {
                if (!IsDisposed)
                    Invalidate();
            }));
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
                mTextFormat = value;
            }
        }

        /// <summary>
        /// Two pixels on every side by default; LayoutTextBox uses all four sides and OnPaint uses
        /// the right side.
        /// </summary>
        protected Padding mTextPadding = new Padding(2);

        protected string mPlaceHolder = string.Empty;

        private bool mNumberOnly;

        /// <summary>
        /// True while the inner Text holds the place-holder rather than user text; ShowPlaceHolder
        /// sets it, and focus or an assigned Text clears it.
        /// </summary>
        private bool mShowingPlaceHolder;

        /// <summary>
        /// Colour for real text, kept apart from the inner box because the inner box shows GrayText
        /// while the place-holder is up.
        /// </summary>
        private Color mForeColor = SystemColors.WindowText;

        public ImeMode TextImeMode
        {
            get
            {
                return mTextBox.ImeMode;
            }
            set
            {
                mTextBox.ImeMode = value;
            }
        }

        /// <summary>
        /// The same event args go first to the declared MouseDown handlers and then to OnMouseDown,
        /// so the coordinates are the inner box's, not this control's.
        /// </summary>
        void mTextBox_MouseDown(object sender, MouseEventArgs e)
        {
            if (mMouseDownHandler != null)
                mMouseDownHandler(this, e);
            OnMouseDown(e);
        }

        /// <summary>
        /// Hides Control.AutoSize; the setter stores mAutoSize and calls AdjustSize at once.
        /// </summary>
        [Category("Behavior")]
        [DefaultValue(true)]
        public new bool AutoSize { get { return mAutoSize; } set { mAutoSize = value; AdjustSize(); } }
        /// <summary>
        /// The inner box usually holds the keyboard focus, so it is checked as well as the outer
        /// control.
        /// </summary>
        public override bool Focused
        {
            get
            {
                return mTextBox.Focused || base.Focused;
            }
        }

        public TextBox InnerTextBox
        {
            get
            {
                return mTextBox;
            }
        }

        public string[] Lines
        {
            get
            {
                return mTextBox.Lines;
            }
        }

        [Category("Behavior")]
        [Description("控制编辑控制项的文字是否可以扩展成ㄧ行以上。")]
        [DefaultValue(false)]
        public bool Multiline
        {
            get
            {
                return mTextBox.Multiline;
            }
            set
            {
                // Switching between one and several lines changes how LayoutTextBox sizes the
                // inner box, so layout is redone here.
                mTextBox.Multiline = value;
                LayoutTextBox();
            }
        }
        [Category("Behavior")]
        [DefaultValue((char)0)]
        public char PasswordChar
        {
            get
            {
                return mTextBox.PasswordChar;
            }
            set
            {
                mTextBox.PasswordChar = value;
            }
        }
        [Category("Behavior")]
        [DefaultValue(false)]
        public bool ReadOnly
        {
            get
            {
                return mTextBox.ReadOnly;
            }
            set
            {
                mTextBox.ReadOnly = value;
            }
        }
        [Category("Appearance")]
        [DefaultValue(ScrollBars.None)]
        public ScrollBars ScrollBars
        {
            get
            {
                return mTextBox.ScrollBars;
            }
            set
            {
                mTextBox.ScrollBars = value;
            }
        }
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string SelectedText
        {
            get
            {
                return mTextBox.SelectedText;
            }
            set
            {
                mTextBox.SelectedText = value;
            }
        }
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int SelectionLength
        {
            get
            {
                return mTextBox.SelectionLength;
            }
            set
            {
                mTextBox.SelectionLength = value;
            }
        }
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int SelectionStart
        {
            get
            {
                return mTextBox.SelectionStart;
            }
            set
            {
                mTextBox.SelectionStart = value;
            }
        }

        [Category("Appearance")]
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [Description("控制项中包含的文字。")]
        public override string Text
        {
            get
            {
                // While the place-holder is shown the inner box holds the place-holder text, so an
                // empty string is returned instead.
                return mShowingPlaceHolder ? string.Empty : mTextBox.Text;
            }
            set
            {
                // Null is stored as empty. The flag is cleared before the assignment, so the new
                // text passes through mTextBox_TextChanged as a real change; an empty value on an
                // unfocused box then brings back the place-holder.
                mText = value ?? string.Empty;
                mShowingPlaceHolder = false;
                mTextBox.ForeColor = mForeColor;
                mTextBox.Text = mText;
                if (mText.Length == 0 && !mTextBox.Focused)
                    ShowPlaceHolder();
            }
        }
        [Category("Appearance")]
        [DefaultValue(HorizontalAlignment.Left)]
        [Description("表示如何对齐编辑控制项的文字。")]
        public HorizontalAlignment TextAlign
        {
            get
            {
                return mTextBox.TextAlign;
            }
            set
            {
                mTextBox.TextAlign = value;
            }
        }
        [Browsable(false)]
        public int TextLength
        {
            get
            {
                // Reports 0 while the place-holder is shown, the same as Text.
                return mShowingPlaceHolder ? 0 : mTextBox.TextLength;
            }
        }
        [Browsable(false)]
        public int MaxLength
        {
            get
            {
                return mTextBox.MaxLength;
            }
            set
            {
                mTextBox.MaxLength = value;
            }
        }
        [Category("Behavior")]
        [DefaultValue(true)]
        [Description("表示多行编辑控制项是否自动换行。")]
        public bool WordWrap
        {
            get
            {
                return mTextBox.WordWrap;
            }
            set
            {
                mTextBox.WordWrap = value;
            }
        }
        /// <summary>
        /// The flag is only stored here; mTextBox_KeyPress applies it to typed characters, and text
        /// assigned through Text is not checked.
        /// </summary>
        [Category("Behavior")]
        [Description("表示编辑控制项是否为只能输入数字。")]
        [DefaultValue(false)]
        public bool NumberOnly
        {
            get
            {
                return mNumberOnly;
            }
            set
            {
                mNumberOnly = value;
            }
        }

        [Category("Behavior")]
        [Description("提示文本")]
        public string PlaceHolder
        {
            get
            {
                return mPlaceHolder;
            }
            set
            {
                mPlaceHolder = value ?? string.Empty;
                // The place-holder is refreshed only when the box is unfocused and is either
                // showing an old place-holder or is empty; real text is never replaced.
                if (!mTextBox.Focused && (mShowingPlaceHolder || mTextBox.TextLength == 0))
                    ShowPlaceHolder();
            }
        }
        [Category("Behavior")]
        [Description("背景色")]
        public new Color ForeColor
        {
            get
            {
                return mForeColor;
            }
            set
            {
                // While the place-holder is shown, the colour is held back and applied when the
                // place-holder is removed.
                mForeColor = value;
                if (!mShowingPlaceHolder)
                    mTextBox.ForeColor = value;
            }
        }

        /// <summary>
        /// Where the link of the box is drawn and in what colour.
        /// </summary>
        public enum LinkTypes
        {
            None,
            LeftFloating_Green
        }

        private float mCharacterSpacing;
        private string mDefaultText;
        private string mErrorMessage;
        private bool mErrorMessageVisible = true;
        private LinkTypes mLinkType;
        private ThemeStyle mThemeStyle;

        public CharacterCasing CharacterCasing
        {
            get { return mTextBox.CharacterCasing; }
            set { mTextBox.CharacterCasing = value; }
        }

        /// <summary>
        /// Extra space between characters, in points.
        /// </summary>
        public float CharacterSpacing
        {
            get { return mCharacterSpacing; }
            set { mCharacterSpacing = value; }
        }

        /// <summary>
        /// Text put in the box when it is created; also shown as the place-holder.
        /// </summary>
        public string DefaultText
        {
            get { return mDefaultText; }
            set
            {
                mDefaultText = value;
                // A non-empty value becomes the place-holder only when none is set yet; an
                // existing place-holder is kept.
                if (!string.IsNullOrEmpty(value) && string.IsNullOrEmpty(mPlaceHolder))
                    PlaceHolder = value;
            }
        }

        /// <summary>
        /// Message drawn under the box while ErrorMessageVisible is true.
        /// </summary>
        public string ErrorMessage
        {
            get { return mErrorMessage; }
            // Setting the message repaints so that OnPaint draws or removes it.
            set { mErrorMessage = value; Invalidate(); }
        }

        public bool ErrorMessageVisible
        {
            get { return mErrorMessageVisible; }
            set { mErrorMessageVisible = value; Invalidate(); }
        }

        /// <summary>
        /// Colour of the text; the same as ForeColor.
        /// </summary>
        public Color FontColor
        {
            get { return ForeColor; }
            set { ForeColor = value; }
        }

        public LinkTypes LinkType
        {
            get { return mLinkType; }
            set { mLinkType = value; Invalidate(); }
        }

        /// <summary>
        /// Light or dark look; Light is a white box with dark text.
        /// </summary>
        public ThemeStyle ThemeStyle
        {
            get { return mThemeStyle; }
            set
            {
                mThemeStyle = value;
                // Light sets a white background and black text through skBackgroundColor and
                // ForeColor; any other value is only stored.
                if (value == ThemeStyle.Light)
                {
                    skBackgroundColor = Color.White;
                    ForeColor = Color.Black;
                }
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            // The error message sits in the lower part of the box, right of the text.
            if (mErrorMessageVisible && !string.IsNullOrEmpty(mErrorMessage))
            {
                // The rectangle covers the full height and stops mTextPadding.Right pixels short
                // of the right edge; MiddleRight puts the message against that edge, centred
                // vertically.
                Rectangle rect = new Rectangle(0, 0, this.Width - mTextPadding.Right, this.Height);
                skGuiHelper.DrawString(e.Graphics, mErrorMessage, Color.Red, this.Font, rect, ContentAlignment.MiddleRight);
            }
        }

        public skTextBox()
        {
            // The inner box has no border of its own, so the only frame is the one this control
            // draws with the gray 1-pixel full border set below.
            mTextBox = new TextBox();
            mTextBox.BorderStyle = BorderStyle.None;
            mTextBox.Multiline = false;
            mTextBox.BackColor = Color.White;
            mTextBox.ForeColor = mForeColor;
            mBackgroundColor = Color.White;
            mBorderWidth = 1;
            mBorderType = skBorderType.FullBorder;
            mBorderStrokeColor = Color.FromArgb(204, 204, 204);
            mTextBox.GotFocus += mTextBox_GotFocus;
            mTextBox.LostFocus += mTextBox_LostFocus;
            mTextBox.KeyUp += mTextBox_KeyUp;
            mTextBox.KeyDown += mTextBox_KeyDown;
            mTextBox.KeyPress += mTextBox_KeyPress;
            mTextBox.VisibleChanged += mTextBox_VisibleChanged;
            mTextBox.DoubleClick += mTextBox_DoubleClick;
            mTextBox.Validating += mTextBox_Validating;
            mTextBox.TextChanged += mTextBox_TextChanged;
            mTextBox.Validated += mTextBox_Validated;
            mTextBox.MouseDown += mTextBox_MouseDown;
            this.EnabledChanged += skTextBox_EnabledChanged;
            // Inside this class MouseDown names the event declared above, so this handler joins
            // mMouseDownHandler and runs from mTextBox_MouseDown, before OnMouseDown.
            this.MouseDown += skTextBox_MouseDown;
            // At 500 ms each tick repaints, giving two repaints a second while the timer runs.
            mCaretTimer.Interval = 500;
            mCaretTimer.Elapsed += mCaretTimer_Elapsed;
            this.Controls.Add(mTextBox);
            // The inner box is added before the size is set, so the size change and the explicit
            // LayoutTextBox call both position a box that is already a child.
            this.Size = new Size(120, 24);
            LayoutTextBox();
        }
        private void skTextBox_EnabledChanged(object sender, EventArgs e)
        {
            mTextBox.Enabled = this.Enabled;
            Invalidate();
        }
        /// <summary>
        /// Called from mTextBox_MouseDown through the declared MouseDown event; Focus is called
        /// only if the inner box has not already taken the focus.
        /// </summary>
        private void skTextBox_MouseDown(object sender, MouseEventArgs e)
        {
            // A click on the frame puts the caret in the text.
            if (!mTextBox.Focused)
                mTextBox.Focus();
        }
        void mTextBox_GotFocus(object sender, EventArgs e)
        {
            // The flag is cleared before the text is emptied, so the emptying runs through
            // mTextBox_TextChanged as a real change, setting mText to empty and raising
            // TextChanged.
            if (mShowingPlaceHolder)
            {
                mShowingPlaceHolder = false;
                mTextBox.Text = string.Empty;
                mTextBox.ForeColor = mForeColor;
            }
            mMouseState = skMouseState.MouseFocus;
            if (mGotFocusHandler != null)
                mGotFocusHandler(this, e);
            Invalidate();
        }

        void mTextBox_LostFocus(object sender, EventArgs e)
        {
            // Stops the blink timer, and puts the place-holder back if the user left the box
            // empty.
            mCaretTimer.Enabled = false;
            mMouseState = skMouseState.MouseLeave;
            if (mTextBox.TextLength == 0)
                ShowPlaceHolder();
            if (mLostFocusHandler != null)
                mLostFocusHandler(this, e);
            Invalidate();
        }

        void mTextBox_KeyUp(object sender, KeyEventArgs e)
        {
            if (mKeyUpHandler != null)
                mKeyUpHandler(this, e);
        }

        void mTextBox_KeyDown(object sender, KeyEventArgs e)
        {
            mLastKeyTime = DateTime.Now;
            // Ctrl+A selects everything, which a single-line text box does not do by itself.
            if (e.Control && e.KeyCode == Keys.A)
            {
                mTextBox.SelectAll();
                // SuppressKeyPress stops the KeyPress that Ctrl+A would otherwise raise, so
                // neither the inner box nor the KeyPress handlers receive it; KeyDown handlers
                // still see the event, with SuppressKeyPress set.
                e.SuppressKeyPress = true;
            }
            if (mKeyDownHandler != null)
                mKeyDownHandler(this, e);
        }

        /// <summary>
        /// Example with NumberOnly set: '7' passes, '-' and '.' are rejected, and backspace passes
        /// because it is a control character.
        /// </summary>
        void mTextBox_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Only digits and control keys get through when NumberOnly is set.
            if (mNumberOnly && !char.IsDigit(e.KeyChar) && !char.IsControl(e.KeyChar))
                e.Handled = true;
            // Handlers run even for a rejected key and can read e.Handled to see that it was
            // rejected.
            if (mKeyPressHandler != null)
                mKeyPressHandler(this, e);
        }

        void mTextBox_VisibleChanged(object sender, EventArgs e)
        {
            if (mVisibleChangedHandler != null)
                mVisibleChangedHandler(this, e);
        }

        void mTextBox_DoubleClick(object sender, EventArgs e)
        {
            if (mDoubleClickHandler != null)
                mDoubleClickHandler(this, e);
        }

        void mTextBox_Validating(object sender, CancelEventArgs e)
        {
            if (mValidatingHandler != null)
                mValidatingHandler(this, e);
        }

        void mTextBox_TextChanged(object sender, EventArgs e)
        {
            // Writing or replacing the place-holder changes the inner Text, so this early return
            // keeps the place-holder out of mText and hides the change from subscribers.
            if (mShowingPlaceHolder)
                return;
            mText = mTextBox.Text;
            if (mTextChangedHandler != null)
                mTextChangedHandler(this, e);
        }

        void mTextBox_Validated(object sender, EventArgs e)
        {
            if (mValidatedHandler != null)
                mValidatedHandler(this, e);
        }
        private void skImeModeChanged(bool a)
        {
            // true opens the input method, false closes it.
            mTextBox.ImeMode = a ? ImeMode.On : ImeMode.Off;
        }
        /// <summary>
        /// Shows the place-holder text in grey while the box is empty and not focused.
        /// </summary>
        private void ShowPlaceHolder()
        {
            // && binds tighter than ||, so text already in the box blocks only when it is not the
            // place-holder. For example, replacing the place-holder "Search" with "Name" proceeds,
            // because mShowingPlaceHolder is true.
            if (string.IsNullOrEmpty(mPlaceHolder) || mTextBox.Focused || mTextBox.TextLength > 0 && !mShowingPlaceHolder)
                return;
            // The flag is set before Text is assigned so that mTextBox_TextChanged ignores the
            // change.
            mShowingPlaceHolder = true;
            mTextBox.ForeColor = SystemColors.GrayText;
            mTextBox.Text = mPlaceHolder;
        }

        /// <summary>
        /// Places the inner text box inside the border and the text padding; a single line is
        /// centred vertically.
        /// </summary>
        protected virtual void LayoutTextBox()
        {
            if (mTextBox == null)
                return;
            // Any border type above None takes at least one pixel, even when mBorderWidth is 0.
            int border = mBorderType > skBorderType.None ? Math.Max(mBorderWidth, 1) : 0;
            int left = border + mTextPadding.Left + mBorderPadding.Left;
            int right = border + mTextPadding.Right + mBorderPadding.Right;
            int top = border + mTextPadding.Top + mBorderPadding.Top;
            int bottom = border + mTextPadding.Bottom + mBorderPadding.Bottom;
            // Math.Max keeps the width, and the multiline height, at 1 or more when the control is
            // smaller than its insets.
            int width = Math.Max(1, this.Width - left - right);
            if (mTextBox.Multiline)
            {
                mTextBox.Bounds = new Rectangle(left, top, width, Math.Max(1, this.Height - top - bottom));
            }
            else
            {
                // Example: a 120x24 control with a 1-pixel border, text padding 2 and no border
                // padding, and a preferred height of 16: left = 3, width = 114, top = max(3, (24 -
                // 16) / 2) = 4.
                int height = mTextBox.PreferredHeight;
                mTextBox.Bounds = new Rectangle(left, Math.Max(top, (this.Height - height) / 2), width, height);
            }
        }

        public void Clear()
        {
            // mText is reset here as well, because the TextChanged handler skips the update while
            // the place-holder flag is set. The place-holder is not shown here; mTextBox_LostFocus
            // shows it when the box loses focus empty.
            mTextBox.Clear();
            mText = string.Empty;
        }


        public void ClearUndo()
        {
            mTextBox.ClearUndo();
        }
        public void ScrollToCaret()
        {
            mTextBox.ScrollToCaret();
        }
        public void SelectAll()
        {
            mTextBox.SelectAll();
        }
        public void Undo()
        {
            mTextBox.Undo();
        }
        [SecurityPermission(SecurityAction.LinkDemand, Flags = SecurityPermissionFlag.UnmanagedCode)]
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                // The timer is stopped before it is disposed so that no more Elapsed calls queue
                // repaints; the inner box, as a child control, is disposed by the base Dispose.
                mCaretTimer.Stop();
                mCaretTimer.Dispose();
            }
            base.Dispose(disposing);
        }
        /// <summary>
        /// The menu is attached to the inner box, which takes most right-clicks; the outer
        /// control's own ContextMenu is not set.
        /// </summary>
        public override ContextMenu ContextMenu
        {
            get
            {
                return mTextBox.ContextMenu;
            }
            set
            {
                mTextBox.ContextMenu = value;
            }
        }
        protected override void OnBackColorChanged(EventArgs e)
        {
            base.OnBackColorChanged(e);
            // A TextBox does not accept a transparent BackColor, so a transparent outer colour
            // leaves the inner box's colour unchanged.
            if (this.BackColor != Color.Transparent)
                mTextBox.BackColor = this.BackColor;
        }


        public override Color skBackgroundColor
        {
            get
            {
                return mBackgroundColor;
            }
            set
            {
                mBackgroundColor = value;
                // Only opaque colours reach the inner box; for example, alpha 128 is stored and
                // the control is repainted, but the inner box keeps its previous colour.
                if (value != Color.Empty && value.A == 255)
                    mTextBox.BackColor = value;
                Invalidate();
            }
        }

        protected override void OnEnabledChanged(EventArgs e)
        {
            base.OnEnabledChanged(e);
            // base.OnEnabledChanged raises EnabledChanged, which also reaches
            // skTextBox_EnabledChanged; both keep the inner box's Enabled in step with this
            // control.
            mTextBox.Enabled = this.Enabled;
        }
        protected override void OnForeColorChanged(EventArgs e)
        {
            base.OnForeColorChanged(e);
            // A change to the inherited ForeColor, for example one from the parent, is sent
            // through the ForeColor declared here so that mForeColor and the place-holder rule
            // stay in step.
            ForeColor = base.ForeColor;
        }
        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            // Every resize places the inner box again: it is re-centred on one line and stretched
            // when multiline.
            LayoutTextBox();
        }
        protected override void CheckMouseLeave()
        {
            // While the inner box has the focus, the base leave handling is skipped, so the
            // MouseFocus state set in mTextBox_GotFocus is kept.
            if (mTextBox.Focused)
                return;
            base.CheckMouseLeave();
        }
    }
}
