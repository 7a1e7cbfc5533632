/*
 * Extends the companion-window scheme with a PNGFormEx that also receives this form's background
 * image. SetPngFormSize sizes, shows and places it, adding PaddingEx on every side when mAutoSize
 * is set, then ends with SetPngFormBg. HideFrame keeps the companion hidden while this form shows,
 * and hiding this form with HideFrame set disposes it, a path Dispose shuts off through
 * _isNeedDispose. Load, text, resize, move, visibility and window messages feed the same sync or
 * copy single properties across. Around this sit helpers for dragging by a chosen control,
 * centring, captions, tooltips, window states and UI-thread calls.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using quameVik.Android;

namespace quameVik.Components
{
    public class PNGControlFormEx : tbBaseGuiForm
    {
        protected PNGFormEx mPNGForm;
        protected bool mAutoSize;
        protected Padding mPaddingEx;
        protected bool mMouseDown;
        protected bool mFormMoving;
        protected bool mInitLocation;
        /// <summary>
        /// Set by ShowBack(false); while true, the companion is collapsed to zero size instead of
        /// synced.
        /// </summary>
        protected bool mHidden;
        protected bool isMouseDown;
        [System.ComponentModel.Description("窗体在无边框的样式时，是否可以通过鼠标移动")]
        public override bool CanbeMove { set; get; }
        public bool InitLocation { get; set; }
        public override bool CanResize { get; set; }
        public bool HideFrame { get; set; }
        public Padding PaddingEx { set; get; }
        public bool CanBeMovePNG { get; set; }
        /// <summary>
        /// Cleared by Dispose, after which OnVisibleChanged no longer disposes the form.
        /// </summary>
        private bool _isNeedDispose = true;


        /// <summary>
        /// Declared without override or new, so it hides Control.Hide only when called through this
        /// type; when base.Hide changes Visible, OnVisibleChanged has already synced the companion.
        /// </summary>
        public void Hide()
        {
            base.Hide();
            SetPngFormSize(false);
        }

        [System.ComponentModel.Browsable(false)]
        public PNGFormEx PNGForm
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
            base.OnShown(e);
        }

        protected override void OnActivated(EventArgs e)
        {
            base.OnActivated(e);
            if (this.mPNGForm != null)
            {
                this.mPNGForm.Activate();
            }
        }
        protected override void Dispose(bool disposing)
        {
            // Order: clear the mouse flag, close and dispose the companion, block the self-dispose
            // path, free the Region, then run the base disposal.
            this.isMouseDown = false;
            if (this.mPNGForm != null && !this.mPNGForm.IsDisposed)
            {
                this.mPNGForm.Close();
                this.mPNGForm.Dispose();
            }
            _isNeedDispose = false;
            Marshal.RealaseObjecHandle(this);
            base.Dispose(disposing);
        }

        /// <summary>
        /// Releases the window region, the native handle this form holds besides its window.
        /// </summary>
        private static class Marshal
        {
            internal static void RealaseObjecHandle(Control ctrl)
            {
                System.Drawing.Region region = ctrl.Region;
                if (region != null)
                {
                    // Detaching first means the control never holds a disposed Region.
                    ctrl.Region = null;
                    region.Dispose();
                }
            }
        }

        private ToolTip mToolTip;
        /// <summary>
        /// Cursor position in screen coordinates and form location when a drag began; mDragging is
        /// true from left press to release.
        /// </summary>
        private Point mDragStart;
        private Point mDragFormStart;
        private bool mDragging;

        /// <summary>鼠标在窗体上按下、松开</summary>
        public event MouseEventHandler BaseFormMouseDown;
        public event MouseEventHandler BaseFormMouseUp;
        /// <summary>窗体被要求关闭（CloseForm）时触发</summary>
        public event EventHandler OnClose;

        public System.Drawing.Color ShadowColor { get; set; }
        public int ColorLevel { get; set; }
        public bool Fullable { get; set; }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (BaseFormMouseDown != null)
                BaseFormMouseDown(this, e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (BaseFormMouseUp != null)
                BaseFormMouseUp(this, e);
        }

        /// <summary>设置窗体的起始位置；已显示时立即按该位置摆放</summary>
        public void SetStartPosition(FormStartPosition position)
        {
            this.StartPosition = position;
            // Only CenterScreen is applied to a form already shown; other values are just stored.
            if (this.Visible && position == FormStartPosition.CenterScreen)
                SetCenterLocation();
        }

        /// <summary>放到当前屏幕工作区的中央</summary>
        public void SetCenterLocation()
        {
            Rectangle area = Screen.FromControl(this).WorkingArea;
            // Integer centring: in a 1920 x 1040 working area at 0,0, an 800 x 600 form goes to
            // 560,220; a form larger than the area gets a negative offset.
            this.Location = new Point(area.X + (area.Width - this.Width) / 2, area.Y + (area.Height - this.Height) / 2);
        }

        /// <summary>显示或隐藏背景图窗口</summary>
        public void ShowBack(bool show)
        {
            // Hiding collapses the companion to 0 x 0 through SetPngFormSize rather than changing
            // its Visible.
            this.mHidden = !show;
            SetPngFormSize();
        }

        public void SetBackgroundImage(Image image)
        {
            this.BackgroundImage = image;
            SetPngFormBg();
            this.Invalidate();
        }

        public void SetCaption(string caption)
        {
            this.Text = caption;
        }

        public void SetToolTip(Control control, string text)
        {
            // One ToolTip is created on first use and shared by every control passed in.
            if (mToolTip == null)
                mToolTip = new ToolTip();
            mToolTip.SetToolTip(control, text);
        }

        /// <summary>在该控件上按住左键拖动即可移动窗体</summary>
        public void SetDragControl(Control control)
        {
            // Each call adds another set of handlers; duplicates each compute the same location.
            control.MouseDown += DragControl_MouseDown;
            control.MouseMove += DragControl_MouseMove;
            control.MouseUp += DragControl_MouseUp;
        }

        private void DragControl_MouseDown(object sender, MouseEventArgs e)
        {
            // A drag starts only for the left button, with CanbeMove set and the form neither
            // minimized nor maximized.
            if (e.Button == MouseButtons.Left && this.CanbeMove && this.WindowState == FormWindowState.Normal)
            {
                mDragging = true;
                mDragStart = Control.MousePosition;
                mDragFormStart = this.Location;
            }
        }

        private void DragControl_MouseMove(object sender, MouseEventArgs e)
        {
            if (mDragging)
            {
                Point now = Control.MousePosition;
                // Screen coordinates keep the offset steady as the form moves under the cursor:
                // with the cursor at 500,300 and the form at 100,50 at the start, a cursor now at
                // 520,310 gives 120,60.
                this.Location = new Point(mDragFormStart.X + now.X - mDragStart.X, mDragFormStart.Y + now.Y - mDragStart.Y);
            }
        }

        private void DragControl_MouseUp(object sender, MouseEventArgs e)
        {
            mDragging = false;
        }

        /// <summary>在窗体的界面线程上执行</summary>
        public void DoInUIThread(Action action)
        {
            // Invoke blocks until the action has run on the UI thread, and its exceptions reach
            // the caller.
            if (this.InvokeRequired)
                this.Invoke(action);
            else
                action();
        }

        /// <summary>承载本窗体的窗体（嵌入时为所在窗体，否则为所有者）</summary>
        public Form GetControlParent()
        {
            return this.Parent != null ? this.Parent.FindForm() : this.Owner;
        }

        public void EnableDoubleBuffer(bool enable)
        {
            this.DoubleBuffered = enable;
        }

        public void RestoreOrMaximize()
        {
            // Any state but Maximized, Minimized included, goes to Maximized.
            this.WindowState = this.WindowState == FormWindowState.Maximized ? FormWindowState.Normal : FormWindowState.Maximized;
        }

        /// <summary>
        /// 要求关闭窗体：有 OnClose 的处理者时交给它，否则直接关闭。
        /// </summary>
        public void CloseForm()
        {
            if (OnClose != null)
                OnClose(this, EventArgs.Empty);
            else
                this.Close();
        }

        public void MinimizeForm()
        {
            this.WindowState = FormWindowState.Minimized;
        }

        /// <summary>禁止用鼠标改变大小</summary>
        public void ManualLimit()
        {
            this.CanResize = false;
        }

        /// <summary>重新允许用鼠标改变大小</summary>
        public void ManualResume()
        {
            this.CanResize = true;
        }

        /// <summary>回到最近一次用鼠标改变大小之前的大小</summary>
        public void ManualRestore()
        {
            // An empty mPrevSize means no size is recorded, and the call does nothing.
            if (!this.mPrevSize.IsEmpty)
                this.Size = this.mPrevSize;
        }

        protected override void OnResize(EventArgs e)
        {
            // Passes false because a move of the top-left corner raises OnLocationChanged, which
            // places the companion itself.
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
            // Copied here without HideFrame; SetPngFormSize corrects it, except while mHidden is
            // set, when this copy stands.
            if (this.mPNGForm != null)
                this.mPNGForm.Visible = this.Visible;
            SetPngFormSize(true);
            if (_isNeedDispose)
            {
                // Hiding a HideFrame form disposes it, so it cannot be shown again.
                if (!this.Visible && this.HideFrame)
                {
                    this.Dispose();
                }
            }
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
                // A move updates only visibility and location, not size or background.
                this.mPNGForm.Visible = this.Visible && !this.HideFrame;
                this.SetPngFormLocation();
            }
            base.OnLocationChanged(e);
        }

        protected virtual void SetPngFormSize(bool blnSetLocation = true)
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
                    this.mPNGForm.Width = this.Width + this.PaddingEx.Left + this.PaddingEx.Right;
                    this.mPNGForm.Height = this.Height + this.PaddingEx.Top + this.PaddingEx.Bottom;
                }
                this.mPNGForm.Visible = this.Visible && !this.HideFrame;
                if (blnSetLocation)
                {
                    this.SetPngFormLocation();
                }
                // The background is reapplied after every size sync, resizes included.
                this.SetPngFormBg();
            }
        }

        protected virtual void SetPngFormBg()
        {
            // Any exception while updating the companion is discarded, so SetPngFormSize and other
            // callers carry on.
            try
            {
                if (this.mPNGForm != null)
                {
                    // Companions under 5 pixels in either direction, such as one still at 0 x 0,
                    // are skipped.
                    if (this.mPNGForm.Width >= 5 && this.mPNGForm.Height >= 5)
                    {
                        this.mPNGForm.SetPngBackground(base.GetBackgroundImage(), (byte)255);
                        this.mPNGForm.Active = false;
                        this.mPNGForm.TopMost = false;
                    }

                }
            }
            catch
            {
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
                    // With PaddingEx 8 on top and left, a form at 200,100 puts the companion at
                    // 192,92.
                    this.mPNGForm.Left = this.Left - this.PaddingEx.Left;
                    this.mPNGForm.Top = this.Top - this.PaddingEx.Top;
                }
            }
        }

        protected override void WndProc(ref Message m)
        {
            // Base handling runs first, so the compared values are current.
            base.WndProc(ref m);
            if (this.mPNGForm != null)
            {
                // 5 is WM_SIZE; a minimize, maximize or restore is copied to the companion.
                if (m.Msg == 5)
                {
                    if (this.mPNGForm.WindowState != base.WindowState)
                    {
                        this.mPNGForm.WindowState = base.WindowState;
                    }
                }
                else if (m.Msg == 24 && this.mPNGForm.Visible != (this.Visible && !this.HideFrame))
                {
                    // 24 is WM_SHOWWINDOW; the companion shows only while this form is visible and
                    // HideFrame is clear.
                    this.mPNGForm.Visible = this.Visible && !this.HideFrame;
                }
            }
        }
    }
}
