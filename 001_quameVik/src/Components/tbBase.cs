/*
 * Lets a borderless form be moved and resized by dragging with the left mouse button. OnMouseDown
 * records the pointer's screen position, the form's bounds and size, and picks one action: resize
 * when the press lands in the ResizeBorder band at an edge, move otherwise, or focus only. While
 * the button is held, OnMouseMove applies the pointer's offset from that start point to the saved
 * bounds, either moving the form or calling ResizeBounds and raising ManualResize. Without a press
 * it only swaps the cursor to match the edge under the pointer. OnMouseUp clears the drag state
 * and raises UserResizeFormEvent once if a resize step happened.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.ComponentModel;

namespace quameVik.Components

{
    public class tbBase : Form
    {
        /// <summary>
        /// Backing value for CanbeMove; the constructor sets it to true.
        /// </summary>
        protected bool m_CanBeMove;
        protected bool m_CanResize;

        /// <summary>
        /// Horizontal pointer offset in screen pixels from mLocalPt, recomputed on every move of a
        /// drag; mDiffH holds the vertical one.
        /// </summary>
        protected int mDiffW;

        /// <summary>
        /// True from a left press on a borderless form until the next mouse up; OnMouseMove and
        /// OnMouseUp do drag work only while it is set.
        /// </summary>
        private bool mIsPress = false;

        protected int mDiffH;
        /// <summary>
        /// Screen coordinates are used, not e.Location, because the form moves under the pointer
        /// while dragging and client coordinates would shift with it.
        /// </summary>
        private Point mLocalPt;

        /// <summary>
        /// Set and cleared together with mIsPress so derived classes can see a drag in progress;
        /// this class never reads it.
        /// </summary>
        protected bool m_MouseDown;

        /// <summary>
        /// Chosen in OnMouseDown and reset to None in OnMouseUp.
        /// </summary>
        private MouseAction mAction;

        /// <summary>
        /// Edge or corner grabbed at the press; stays None unless the action is a resize.
        /// </summary>
        private MouseLoaction mLocation;

        /// <summary>
        /// Bounds at the press. Each move is applied to this rectangle, not to the current bounds,
        /// so offsets never add up: pressing at X=100 with the form at X=200, then moving to 110
        /// and 115, puts the form at 210 and then 215.
        /// </summary>
        private Rectangle mOriginalRegion;
        private Rectangle mAreaToCheck;

        /// <summary>
        /// Backing delegate for UserResizeFormEvent, invoked directly by OnMouseUp.
        /// </summary>
        private EventHandler mUserResizeFormHandler;

        /// <summary>
        /// Size at the press; mNextSize holds the size after the latest resize step.
        /// </summary>
        protected Size mPrevSize;
        protected Size mNextSize;
        /// <summary>
        /// Set by each resize step and cleared on release, so UserResizeFormEvent fires only when
        /// at least one move happened during a resize drag.
        /// </summary>
        protected bool mCanRaiseResize;
        private EventHandler mManualResizeHandler;

        /// <summary>
        /// Width of the edge band, in pixels, in which a borderless form can be resized.
        /// </summary>
        private const int ResizeBorder = 5;

        /// <summary>
        /// Moving and resizing start enabled, with no drag in progress.
        /// </summary>
        public tbBase()
        {
            m_CanBeMove = true;
            m_CanResize = true;
            mAction = MouseAction.None;
            mLocation = MouseLoaction.None;
        }

        /// <summary>
        /// Raised when the user finishes resizing the form with the mouse.
        /// </summary>
        public event EventHandler UserResizeFormEvent
        {
            add
            {
                mUserResizeFormHandler += value;
            }
            remove
            {
                mUserResizeFormHandler -= value;
            }
        }

        /// <summary>
        /// Read only at the press, so changing it mid-drag does not stop a move already started; a
        /// maximized form is never moved.
        /// </summary>
        [Description("窗体在无边框的样式时，是否可以通过鼠标移动")]
        public virtual bool CanbeMove
        {
            get { return m_CanBeMove; }

            set
            {
                m_CanBeMove = value;
            }
        }

        /// <summary>
        /// Also controls whether the hover cursor changes near the edges.
        /// </summary>
        public virtual bool CanResize
        {
            get { return m_CanResize; }

            set
            {
                m_CanResize = value;
            }
        }

        protected virtual void OnActiveApp()
        {
        }

        /// <summary>
        /// With the left button on a borderless form: on an edge (when CanResize) starts a resize,
        /// elsewhere (when CanbeMove) starts moving the form.
        /// </summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            // Only a left press on a borderless form starts anything; other presses leave all drag
            // state untouched.
            if (e.Button == MouseButtons.Left && this.FormBorderStyle == FormBorderStyle.None)
            {
                mIsPress = true;
                m_MouseDown = true;
                mLocalPt = Control.MousePosition;
                mOriginalRegion = this.Bounds;
                mPrevSize = this.Size;
                // When the form is maximized or not resizable the edge test is skipped, so a press
                // on an edge falls through to a move or to focus only.
                mLocation = this.CanResize && this.WindowState == FormWindowState.Normal ? GetMouseLocation(e.Location) : MouseLoaction.None;
                if (mLocation != MouseLoaction.None)
                    mAction = MouseAction.FormResize;
                else if (this.CanbeMove && this.WindowState == FormWindowState.Normal)
                    mAction = MouseAction.FormMove;
                else
                    mAction = MouseAction.FormFocus;
            }
            // Base runs after the state is set, so MouseDown subscribers already see the chosen
            // action.
            base.OnMouseDown(e);
        }

        /// <summary>
        /// Raised after each size change made by dragging an edge.
        /// </summary>
        public event EventHandler ManualResize
        {
            add
            {
                mManualResizeHandler += value;
            }
            remove
            {
                mManualResizeHandler -= value;
            }
        }

        /// <summary>
        /// During a drag the form follows the pointer; without a press only the cursor is updated.
        /// </summary>
        protected override void OnMouseMove(MouseEventArgs e)
        {
            if (mIsPress)
            {
                Point now = Control.MousePosition;
                // Offset from the press point, e.g. pressing at (500,300) and moving to (520,290)
                // gives mDiffW 20 and mDiffH -10.
                mDiffW = now.X - mLocalPt.X;
                mDiffH = now.Y - mLocalPt.Y;
                if (mAction == MouseAction.FormMove)
                {
                    this.Location = new Point(mOriginalRegion.X + mDiffW, mOriginalRegion.Y + mDiffH);
                }
                else if (mAction == MouseAction.FormResize)
                {
                    // Size is read back after setting Bounds rather than taken from the computed
                    // rectangle, so mNextSize holds what the form actually took.
                    this.Bounds = ResizeBounds(mOriginalRegion, mLocation, mDiffW, mDiffH);
                    mNextSize = this.Size;
                    mCanRaiseResize = true;
                    // Raised on every mouse move of the drag, possibly many times per resize.
                    RaiseManualResize();
                }
            }
            else if (this.CanResize && this.FormBorderStyle == FormBorderStyle.None && this.WindowState == FormWindowState.Normal)
            {
                // The cursor is not touched while a button is held, so it keeps the shape it had
                // at the press.
                this.Cursor = GetCursor(GetMouseLocation(e.Location));
            }
            base.OnMouseMove(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            // A release whose press did not start a drag here only reaches base.
            if (mIsPress)
            {
                mIsPress = false;
                m_MouseDown = false;
                // mIsPress is already cleared when handlers run, and mCanRaiseResize is reset
                // right after, so the event fires at most once per drag.
                if (mAction == MouseAction.FormResize && mCanRaiseResize && mUserResizeFormHandler != null)
                    mUserResizeFormHandler(this, EventArgs.Empty);
                mCanRaiseResize = false;
                mAction = MouseAction.None;
                mLocation = MouseLoaction.None;
            }
            base.OnMouseUp(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            // Restores the arrow so an edge cursor does not stay on after the pointer leaves;
            // during a drag the cursor is kept.
            if (!mIsPress)
                this.Cursor = Cursors.Default;
            base.OnMouseLeave(e);
        }

        /// <summary>
        /// Which edge or corner of the client area the point is on (within ResizeBorder pixels).
        /// </summary>
        private MouseLoaction GetMouseLocation(Point pt)
        {
            // With a 300x200 client area, the point (2,198) gives left true (2 <= 5) and bottom
            // true (198 >= 195), so LeftBottom is returned.
            bool left = pt.X <= ResizeBorder;
            bool right = pt.X >= this.ClientSize.Width - ResizeBorder;
            bool top = pt.Y <= ResizeBorder;
            bool bottom = pt.Y >= this.ClientSize.Height - ResizeBorder;
            // Corners are tested before single edges so they take precedence; on a form narrower
            // than the band, left wins over right.
            if (top && left) return MouseLoaction.LeftTop;
            if (top && right) return MouseLoaction.RightTop;
            if (bottom && left) return MouseLoaction.LeftBottom;
            if (bottom && right) return MouseLoaction.RightBottom;
            if (left) return MouseLoaction.Left;
            if (right) return MouseLoaction.Right;
            if (top) return MouseLoaction.Top;
            if (bottom) return MouseLoaction.Bottom;
            return MouseLoaction.None;
        }

        private static Cursor GetCursor(MouseLoaction location)
        {
            // Opposite edges share a cursor, and so do diagonally opposite corners.
            switch (location)
            {
                case MouseLoaction.Left:
                case MouseLoaction.Right:
                    return Cursors.SizeWE;
                case MouseLoaction.Top:
                case MouseLoaction.Bottom:
                    return Cursors.SizeNS;
                case MouseLoaction.LeftTop:
                case MouseLoaction.RightBottom:
                    return Cursors.SizeNWSE;
                case MouseLoaction.RightTop:
                case MouseLoaction.LeftBottom:
                    return Cursors.SizeNESW;
                default:
                    return Cursors.Default;
            }
        }

        /// <summary>
        /// The original bounds moved by (dx, dy) on the dragged edges, kept within MinimumSize.
        /// </summary>
        private Rectangle ResizeBounds(Rectangle r, MouseLoaction location, int dx, int dy)
        {
            // Only the edges named by location move; the others stay fixed, so dragging the left
            // edge changes X and width while the right edge stays put.
            int left = r.Left, top = r.Top, right = r.Right, bottom = r.Bottom;
            if (location == MouseLoaction.Left || location == MouseLoaction.LeftTop || location == MouseLoaction.LeftBottom)
                left = Math.Min(left + dx, right - Math.Max(1, this.MinimumSize.Width));
            if (location == MouseLoaction.Right || location == MouseLoaction.RightTop || location == MouseLoaction.RightBottom)
                right = Math.Max(right + dx, left + Math.Max(1, this.MinimumSize.Width));
            if (location == MouseLoaction.Top || location == MouseLoaction.LeftTop || location == MouseLoaction.RightTop)
                top = Math.Min(top + dy, bottom - Math.Max(1, this.MinimumSize.Height));
            if (location == MouseLoaction.Bottom || location == MouseLoaction.LeftBottom || location == MouseLoaction.RightBottom)
                bottom = Math.Max(bottom + dy, top + Math.Max(1, this.MinimumSize.Height));
            return Rectangle.FromLTRB(left, top, right, bottom);
        }

        /// <summary>
        /// Text format flags for drawing text with the given alignment; with blnEndEllipsis the
        /// text that does not fit ends in an ellipsis.
        /// </summary>
        public static TextFormatFlags ContentAlignmentToTextFormatFlags(ContentAlignment align, bool blnEndEllipsis)
        {
            // Mapping is done by GuiHelper.CreateTextFormatFlags; this only forwards the
            // arguments.
            return GuiHelper.CreateTextFormatFlags(align, blnEndEllipsis);
        }

        private Point ReCountWindowsPoint(Point a)
        {
            return new Point();
        }

        private Rectangle ReCountWindowsRegion(Rectangle a)
        {
            return new Rectangle();
        }

        private void ShowTip(Point a)
        {
        }

        private void RemoveTip(Point a)
        {
        }

        protected override void WndProc(ref Message m)
        {
            // Every message goes to the base form unchanged.
            base.WndProc(ref m);
        }

        private void OnSizeChanging(ref Message a)
        {
        }

        private void OnMaxButtonClick(ref Message a)
        {
        }

        private void OnMinButtonClick(ref Message a)
        {
        }

        private void RaiseManualResize()
        {
            // Sends the form as sender with empty arguments; with no subscribers nothing happens.
            if (mManualResizeHandler != null)
                mManualResizeHandler(this, EventArgs.Empty);
        }

        private void OnFormEvent(object a, EventArgs b)
        {
        }

        internal static void CreateTipLabel()
        {
        }

        internal static void InitConstants(object a)
        {
        }

        internal static void SetMaxSizeX(object a, object b)
        {
        }

        internal static bool IsAeroSupported()
        {
            return true;
        }

        internal static bool HasProcess()
        {
            return true;
        }

        internal static object FindProcess(object a, object b)
        {
            return null;
        }

        internal static MouseButtons GetMouseButton(object a)
        {
            return MouseButtons.None;
        }

        internal static bool IsHitTestMessage(int a)
        {
            return true;
        }

        internal static void SetSecondPoint(object a, object b)
        {
        }

        internal static int GetLParam(object a)
        {
            return 0;
        }

        internal static Point PointToScreenOf(object a)
        {
            return new Point();
        }

        internal static void SetFirstPoint(object a, Point b)
        {
        }

        internal static Size GetSize(object a)
        {
            return new Size();
        }

        internal static void SetFormBounds(object a, object b, object c)
        {
        }

        internal static void InvalidatePanelDelayed(object a)
        {
        }

        internal static Point SizeToPoint(object a)
        {
            return new Point();
        }

        internal static void SetSizeWidth(object a, object b)
        {
        }

        internal static void SetSizeHeight(object a, object b)
        {
        }

        internal static Rectangle GetFormBounds(object a)
        {
            return new Rectangle();
        }

        internal static object GetProcessId(object a)
        {
            return null;
        }

        internal static object GetValueA()
        {
            return null;
        }

        internal static int GetWParam(object a)
        {
            return 0;
        }

        internal static int ToInt32Value(int a)
        {
            return 0;
        }

        internal static object GetValueB()
        {
            return null;
        }

        internal static void SetScHeight(object a, object b)
        {
        }

        internal static object GetScValueA()
        {
            return null;
        }

        internal static object GetScValueB()
        {
            return null;
        }

        internal static FormBorderStyle GetBorderStyle(object a)
        {
            return FormBorderStyle.None;
        }

        internal static object GetFormValue()
        {
            return null;
        }

        internal static object ConvertFormValue(object a)
        {
            return null;
        }

        internal static bool IsNotNull(object a)
        {
            return true;
        }

        internal static void RefreshControl(object a)
        {
        }

        internal static void InvalidateControl(object a)
        {
        }

        internal static long HandleToInt64(IntPtr hSrc)
        {
            return 0L;
        }

        internal static object BoxInt(int intParam)
        {
            return null;
        }

        internal static int GetMessageWParam(object a)
        {
            return 0;
        }

        internal static Point InvokePointFunc(object a, Point b)
        {
            return new Point();
        }

        internal static RuntimeTypeHandle GetTypeHandle(int token)
        {
            return new RuntimeTypeHandle();
        }

        internal static Type GetTypeFromHandle(RuntimeTypeHandle a)
        {
            return null;
        }

        internal static object GetObjectForPointer(IntPtr a, Type b)
        {
            return null;
        }

        internal static Size GetRectSize(object a)
        {
            return new Size();
        }

        internal static object GetScValueC(object a)
        {
            return null;
        }

        internal static object BoxValue(int a)
        {
            return null;
        }

        internal static void SetHandleTarget(object a, object b)
        {
        }
    }
}
