/*
 * Keeps a companion PNGForm window sized, placed and shown in step with this form, and does
 * nothing to it while mPNGForm is null. Load, shown, text, resize and visibility changes run
 * SetPngFormSize. It copies this form's size to the companion, or adds PaddingEx on every side
 * when mAutoSize is set, then moves it through SetPngFormLocation unless told not to. While
 * mHidden is set, the companion is shrunk to zero size instead. Moves reposition it directly,
 * WndProc mirrors window-state and show messages, and Dispose closes it before the base disposal.
 */
using System;
using System.Windows.Forms;

namespace quameVik.Components
{
    public class PNGControlBase : tbBaseGuiForm
    {
        protected PNGForm mPNGForm;
        protected bool mAutoSize;
        protected Padding mPaddingEx;
        protected bool mMouseDown;
        protected bool mFormMoving;
        protected bool mInitLocation;
        [System.ComponentModel.Description("窗体在无边框的样式时，是否可以通过鼠标移动")]
        public override bool CanbeMove { set; get; }
        public bool InitLocation { get; set; }
        public override bool CanResize { get; set; }
        public Padding PaddingEx { set; get; }
        public bool CanBeMovePNG { get; set; }


        [System.ComponentModel.Browsable(false)]
        public PNGForm PNGForm
        {
            get
            {
                return this.mPNGForm;
            }
        }

        public bool tbAutoSize { get; set; }

        protected override void OnLoad(EventArgs e)
        {
            SetPngFormSize();
            base.OnLoad(e);
        }

        protected override void OnShown(EventArgs e)
        {
            SetPngFormSize();
            base.OnShown(e);
        }

        protected override void Dispose(bool disposing)
        {
            if (this.mPNGForm != null && !this.mPNGForm.IsDisposed)
            {
                this.mPNGForm.Close();
            }
            base.Dispose(disposing);
        }

        protected override void OnResize(EventArgs e)
        {
            // Passes false because a move of the top-left corner also raises OnLocationChanged,
            // which places the companion itself.
            SetPngFormSize(false);
            base.OnResize(e);
        }

        protected override void OnTextChanged(EventArgs e)
        {
            SetPngFormSize();
            base.OnTextChanged(e);
        }
        protected override void OnVisibleChanged(EventArgs e)
        {
            // SetPngFormSize copies Visible too, but not while mHidden is set, so this line keeps
            // a collapsed companion in step.
            if (this.mPNGForm != null)
                this.mPNGForm.Visible = this.Visible;
            SetPngFormSize(true);
            base.OnVisibleChanged(e);
        }

        private void InitStyle()
        {
            base.SetStyle(ControlStyles.AllPaintingInWmPaint, true);
            base.SetStyle(ControlStyles.OptimizedDoubleBuffer, true);
            base.SetStyle(ControlStyles.UserPaint, true);
        }
        protected override void OnLocationChanged(EventArgs e)
        {
            if (this.mPNGForm != null && !this.mPNGForm.IsDisposed)
            {
                this.mPNGForm.Visible = this.Visible;
                this.SetPngFormLocation();
            }
            base.OnLocationChanged(e);
        }

        protected void SetPngFormSize(bool blnSetLocation = true)
        {
            if (this.mHidden)
            {
                if (this.mPNGForm != null)
                {
                    this.mPNGForm.Width = 0;
                    this.mPNGForm.Height = 0;
                }
            }
            else if (this.mPNGForm != null)
            {
                if (!this.mAutoSize)
                {
                    this.mPNGForm.Width = this.Width;
                    this.mPNGForm.Height = this.Height;
                }
                else
                {
                    // Example: Width 400 with PaddingEx Left 10 and Right 10 gives a companion 420
                    // wide.
                    this.mPNGForm.Width = this.Width + this.PaddingEx.Left + this.PaddingEx.Right;
                    this.mPNGForm.Height = this.Height + this.PaddingEx.Top + this.PaddingEx.Bottom;
                }
                this.mPNGForm.Visible = this.Visible;
                if (blnSetLocation)
                {
                    this.SetPngFormLocation();
                }
            }
        }

        public void SetPngFormLocation()
        {
            if (this.mPNGForm != null)
            {
                if (!this.mAutoSize)
                {
                    this.mPNGForm.Left = this.Left;
                    this.mPNGForm.Top = this.Top;
                }
                else
                {
                    // Shifting by the leading padding puts the margin around this form: Left 100
                    // with PaddingEx.Left 10 gives 90.
                    this.mPNGForm.Left = this.Left - this.PaddingEx.Left;
                    this.mPNGForm.Top = this.Top - this.PaddingEx.Top;
                }
            }
        }

        protected override void WndProc(ref Message m)
        {
            // Base handling runs first, so WindowState and Visible already hold their new values
            // when they are compared.
            base.WndProc(ref m);
            if (this.mPNGForm != null)
            {
                // 5 is WM_SIZE; only the window state is copied here, since the size follows
                // through OnResize.
                if (m.Msg == 5)
                {
                    if (this.mPNGForm.WindowState != base.WindowState)
                    {
                        this.mPNGForm.WindowState = base.WindowState;
                    }
                }
                else if (m.Msg == 24 && this.mPNGForm.Visible != this.Visible)
                {
                    // 24 is WM_SHOWWINDOW; Visible is copied only when it differs.
                    this.mPNGForm.Visible = this.Visible;
                }
            }
        }
    }
}
