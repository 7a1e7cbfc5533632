using System;
using System.Windows.Forms;
using System.Drawing;
using System.ComponentModel;

namespace quameVik.Components

{
    public class tbBase : Form
    {
        protected bool m_CanBeMove;
        protected bool m_CanResize;

        protected int mDiffW;

        private bool mIsPress = false;

        protected int mDiffH;
        private Point mLocalPt;

        protected bool m_MouseDown;

        private MouseAction mAction;

        private MouseLoaction mLocation;

        private Rectangle mOriginalRegion;
        private Rectangle mAreaToCheck;

        private EventHandler mUserResizeFormHandler;

        protected Size mPrevSize;
        protected Size mNextSize;
        protected bool mCanRaiseResize;
        private EventHandler mManualResizeHandler;

        public tbBase()
        {
        }

        /// <summary>
        /// The accessors keep nothing, so a handler added here is dropped and never invoked;
        /// removing one that was never added is also a no-op.
        /// </summary>
        public event EventHandler UserResizeFormEvent
        {
            add
            {
            }
            remove
            {
            }
        }

        [Description("窗体在无边框的样式时，是否可以通过鼠标移动")]
        public virtual bool CanbeMove
        {
            // The getter always reports true whatever was assigned, because the setter stores
            // nothing and m_CanBeMove is never read.
            get { return true; }

            set
            {
            }
        }

        public virtual bool CanResize
        {
            // The getter always reports true; the setter ignores the value and m_CanResize is not
            // touched.
            get { return true; }

            set
            {
            }
        }

        protected virtual void OnActiveApp()
        {
        }

        /// <summary>
        /// Base.OnMouseDown is not called, so MouseDown subscribers on this form are never raised
        /// from here.
        /// </summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
        }

        /// <summary>
        /// As with UserResizeFormEvent, added handlers are discarded and ManualResize never fires.
        /// </summary>
        public event EventHandler ManualResize
        {
            add
            {
            }
            remove
            {
            }
        }

        /// <summary>
        /// Base.OnMouseMove is not called; MouseMove subscribers are never raised from here.
        /// </summary>
        protected override void OnMouseMove(MouseEventArgs e)
        {
        }

        /// <summary>
        /// Base.OnMouseUp is not called; MouseUp subscribers are never raised from here.
        /// </summary>
        protected override void OnMouseUp(MouseEventArgs e)
        {
        }

        /// <summary>
        /// Base.OnMouseLeave is not called; MouseLeave subscribers are never raised from here.
        /// </summary>
        protected override void OnMouseLeave(EventArgs e)
        {
        }

        /// <summary>
        /// Returns Point.Empty (0,0) for any input.
        /// </summary>
        private Point ReCountWindowsPoint(Point a)
        {
            return new Point();
        }

        /// <summary>
        /// Returns an empty rectangle (0,0,0,0) for any input.
        /// </summary>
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

        /// <summary>
        /// Base.WndProc is not called, so no window message reaches the default Form handling from
        /// this override; any derived form relying on base message processing gets none through
        /// here.
        /// </summary>
        protected override void WndProc(ref Message m)
        {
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

        /// <summary>
        /// Always true, so callers branching on this take the supported path.
        /// </summary>
        internal static bool IsAeroSupported()
        {
            return true;
        }

        /// <summary>
        /// Always true regardless of state.
        /// </summary>
        internal static bool HasProcess()
        {
            return true;
        }

        /// <summary>
        /// Always null; callers must handle a null result.
        /// </summary>
        internal static object FindProcess(object a, object b)
        {
            return null;
        }

        /// <summary>
        /// Always MouseButtons.None, so button checks built on it never match a pressed button.
        /// </summary>
        internal static MouseButtons GetMouseButton(object a)
        {
            return MouseButtons.None;
        }

        /// <summary>
        /// Always true for every message code, including codes that are not hit-test messages.
        /// </summary>
        internal static bool IsHitTestMessage(int a)
        {
            return true;
        }

        internal static void SetSecondPoint(object a, object b)
        {
        }

        /// <summary>
        /// Always 0 for any argument.
        /// </summary>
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

        /// <summary>
        /// Always 0 for any argument.
        /// </summary>
        internal static int GetWParam(object a)
        {
            return 0;
        }

        /// <summary>
        /// Returns 0, not the input value; for example 42 gives 0.
        /// </summary>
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

        /// <summary>
        /// Always FormBorderStyle.None, so callers treat every form as borderless.
        /// </summary>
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

        /// <summary>
        /// Always true, even when the argument is null.
        /// </summary>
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

        /// <summary>
        /// Always 0L for any handle, including IntPtr.Zero.
        /// </summary>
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
            // Always null; using the result as a Type throws NullReferenceException.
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
