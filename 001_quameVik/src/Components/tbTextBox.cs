using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
namespace quameVik.Components
{
    [ToolboxItem(true)]
       public class tbTextBox : tbTextBase
    {
        /// <summary>
        /// Members act as bit flags, so a single key can be tested with a mask: for example (value
        /// &amp; Down) != 0 holds for Down (4), EnterDown (5), UpDown (6) and EnterUpDown (7), but
        /// not for Enter (1) or EnterUp (3).
        /// </summary>
        public enum AutoTabType
        {
            Enter = 1,//2 ^ 0 回车
            Up = 2, //2 ^ 1 上光标
            Down = 4,// 2 ^ 2 下光标
            EnterUp = 3,// 2 ^ 0 + 2 ^ 1
            EnterDown = 5,//2 ^ 0 + 2 ^ 2
            UpDown = 6,//2^1 + 2 ^ 2
            EnterUpDown = 7// 2^0 + 2^1 + 2^2
        }

        /// <summary>
        /// Three mutually exclusive display states, applied to the control by the tbReadOnly
        /// setter.
        /// </summary>
        public enum ReadOnlyType
        {
            /// <summary>
            /// 正常
            /// </summary>
            Normal = 0,
            /// <summary>
            /// 只读
            /// </summary>
            ReadOnly = 1,
            /// <summary>
            /// 禁用
            /// </summary>
            Disabled = 2
        }

        /// <summary>
        /// Caps input at 200 characters through the base class, then hooks the focus, key and text
        /// events that drive selection and colouring.
        /// </summary>
        public tbTextBox()
        {
            base.MaxCharNumber = 200;

            base.LostFocus += new EventHandler(tbTextBox_LostFocus);
            base.KeyDown += new KeyEventHandler(tbTextBox_KeyDown);
            base.KeyPress += new KeyPressEventHandler(tbTextBox_KeyPress);
            base.GotFocus += new EventHandler(tbTextBox_GotFocus);
            base.TextChanged += new EventHandler(tbTextBox_TextChanged);
        }
        /// <summary>
        /// Starts as Normal, so assigning Normal to a new control changes nothing because the
        /// setter skips unchanged values.
        /// </summary>
        private ReadOnlyType _TextBoxType = ReadOnlyType.Normal;

        public ReadOnlyType tbReadOnly
        {
            get
            {
                return _TextBoxType;
            }
            set
            {
                // Assigning the current value again is a no-op, so the colours are not reapplied
                // in that case.
                if (_TextBoxType != value)
                {
                    _TextBoxType = value;
                    if (value == ReadOnlyType.Normal)
                    {
                        // Enabled is set explicitly because the Disabled branch turns it off, and
                        // returning to Normal must undo that.
                        this.Enabled = true;
                        base.ReadOnly = false;
                        if (TextColor != null)
                        {
                            this.ForeColor = TextColor;
                        }
                        else
                        {
                            this.ForeColor = Color.Black;
                        }
                    }
                    else if (value == ReadOnlyType.ReadOnly)
                    {
                        base.ReadOnly = true;
                        if (ReadOnlyColor != null)
                        {
                            this.ForeColor = ReadOnlyColor;
                        }
                    }
                    else if (value == ReadOnlyType.Disabled)
                    {
                        this.Enabled = false;
                        if (DisabledColor != null)
                        {
                            this.ForeColor = DisabledColor;
                        }
                    }

                    // Forces a repaint so the new ForeColor shows at once.
                    this.Invalidate();
                }
            }
        }

        /// <summary>
        /// 取得焦点时是否选取全部内容
        /// </summary>
        [Description("取得焦点时是否选取全部内容")]
        public bool tbSelMark { get; set; } = true;

        /// <summary>
        /// An enum created with new holds 0, which matches no named member, so by default no
        /// auto-tab key is selected.
        /// </summary>
        private AutoTabType _AutoTabType = new AutoTabType();
        public AutoTabType tbAutoTab
        {
            get
            {
                return _AutoTabType;
            }
            set
            {
                _AutoTabType = value;
            }
        }

        private string _TextBind;
        public string tbTextBind
        {
            get
            {
                return _TextBind;
            }
            set
            {
                _TextBind = value;
            }
        }

        void tbTextBox_TextChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// With tbSelMark at its default of true, entering the control selects all its text; in
        /// Normal mode it also restores the text colour, undoing the grey placeholder colour that
        /// LostFocus may have set.
        /// </summary>
        void tbTextBox_GotFocus(object sender, EventArgs e)
        {
            if (this.tbSelMark)
            {
                this.SelectAll();
            }

            if (this.tbReadOnly == ReadOnlyType.Normal)
            {
                if (_TextColor != null)
                {
                    this.ForeColor = _TextColor;
                }
                else
                {
                    this.ForeColor = Color.Black;
                }
            }
        }

        /// <summary>
        /// KeyPressEventArgs carries no modifier state, so KeyDown records here whether Ctrl was
        /// held for the KeyPress that follows.
        /// </summary>
        private bool ControlKeyDown = false;
        void tbTextBox_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Control)
            {
                ControlKeyDown = true;
            }
            else
            {
                ControlKeyDown = false;
            }
        }

        void tbTextBox_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (ControlKeyDown)
            {
                // Ctrl+A arrives in KeyPress as the control character U+0001, so this branch makes
                // Ctrl+A select all the text.
                if (e.KeyChar == '\u0001')
                {
                    // The flag is cleared so that a later KeyPress without a fresh KeyDown does
                    // not select again.
                    ControlKeyDown = false;
                    this.SelectAll();
                }
            }
        }

        void tbTextBox_LostFocus(object sender, EventArgs e)
        {
            // Clears the selection so no highlighted text is left when focus moves away.
            SelectionLength = 0;

            if (this.tbReadOnly == ReadOnlyType.Normal)
            {
                // When the box is empty and a default text exists, the foreground switches to grey
                // RGB 106,106,106, or to DefaultTextColor when one is set; GotFocus switches it
                // back.
                if (String.IsNullOrEmpty(this.Text) && !String.IsNullOrEmpty(tbDefaultText))
                {
                    if (DefaultTextColor == null)
                        this.ForeColor = Color.FromArgb(106, 106, 106);
                    else
                        this.ForeColor = DefaultTextColor;
                }
            }
        }

        private int tbGetAutoTabEvent()
        {
            return 0;
        }
    }
}
