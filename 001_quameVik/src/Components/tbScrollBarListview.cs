/*
 * Scrolls a tall list view inside a fixed host by moving the list's top edge to minus the vertical
 * scrollbar's Value, so the scrollbar holds the one scroll position. The wheel, arrow and page
 * handlers only change that Value, and its setter clamps it to the scrollbar's range. OnScroll
 * maps Value back onto the list's location. Size changes of the host or the list re-run
 * SetScrollViewVisible. That method sends the range to the native scroll bar, enables the
 * scrollbar only while the list is taller than the client area, and derives Maximum from the list
 * height.
 */
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace quameVik.Components
{
    [DesignerGenerated()]
    public class tbScrollBarListview : UserControl
    {
        private System.ComponentModel.IContainer components;
        private int _scrollOffset;

        // UserControl 重写以清理组件列表。
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // Windows 窗体设计器所必需的
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
        }

        /// <summary>
        /// The hosted list, scrolled by changing its Location.Y and exposed as MainListView; the
        /// synchronized setter locks on this instance.
        /// </summary>
        internal virtual tbListView lvwItem
        {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        /// <summary>
        /// The scrollbar whose Value is the number of pixels the list is shifted upward;
        /// MainScrollbar exposes it read-only.
        /// </summary>
        internal virtual tbVerticalScrollbar srcollbarItem
        {
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set;
        }

        public tbVerticalScrollbar MainScrollbar { get { return srcollbarItem; } }
        public tbListView MainListView { get { return lvwItem; } set { lvwItem = value; } }

        public tbScrollBarListview()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Keeps X and sets the list's top to -Value: for Value 30 the list sits at y = -30, so its
        /// pixel row 30 shows at the host's top.
        /// </summary>
        private void OnScroll(object sender, EventArgs e)
        {
            MainListView.Location = new Point(MainListView.Location.X, 0 - MainScrollbar.Value);
        }

        /// <summary>
        /// Steps the scrollbar 5 pixels per call, down when isDown is true and up otherwise; the
        /// Value setter clamps the result to the scrollbar's range.
        /// </summary>
        private void OnMouseScroll(object sender, bool isDown)
        {
            // Stops wheel scrolling once the list's top has passed below 0 while scrolling up,
            // or once the shown window has gone beyond the list's full height while scrolling down.
            if ((MainListView.Location.Y > 0 && !isDown) || ((MainListView.Location.Y * -1 + ClientSize.Height) > MainListView.Height && isDown))
            {
                // For example, with the list at y = -100, a client height of 200 and a list height
                // of 290, 100 + 200 = 300 exceeds 290, so a downward step is dropped.
                return;
            }

            if (isDown)
            {
                MainScrollbar.Value += 5;
            }
            else
            {
                MainScrollbar.Value -= 5;
            }
        }

        /// <summary>
        /// The list's height decides how much of it can be hidden, so any size change of the list
        /// re-checks the range and the enabled state.
        /// </summary>
        private void lvwItem_SizeChanged(object sender, EventArgs e)
        {
            SetScrollViewVisible();
        }

        private void OnClientSizeChanged(object sender, EventArgs e)
        {
            // The list fills the client area left of the scrollbar; a 300x200 client with a
            // 17-wide scrollbar gives a 283x200 list.
            MainListView.Size = new Size(ClientSize.Width - srcollbarItem.Width, ClientSize.Height);
            SetScrollViewVisible();
        }

        /// <summary>
        /// Down and Up step by SmallChange and return at once; Page Down (Keys.Next) and Right step
        /// down by LargeChange, Page Up (Keys.Prior) and Left step up; other keys change nothing.
        /// </summary>
        private void OnKeyDownScroll(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Down)
            {
                MainScrollbar.Value += MainScrollbar.SmallChange;
                return;
            }
            else if (e.KeyCode == Keys.Up)
            {
                MainScrollbar.Value -= MainScrollbar.SmallChange;
                return;
            }

            switch (e.KeyCode)
            {
                case Keys.Next:
                case Keys.Right:
                    MainScrollbar.Value += MainScrollbar.LargeChange;
                    break;
                case Keys.Prior:
                case Keys.Left:
                    MainScrollbar.Value -= MainScrollbar.LargeChange;
                    break;
            }
        }

        public void SetScrollViewVisible()
        {
            // With SIF_ALL the native bar gets nMax from the scrollbar's current range, plus nMin,
            // nPage and nPos all 0 from the new struct; this uses Maximum as it stood before this
            // method updates it below.
            NativeMethods.SCROLLINFO scroll = CreateSCROLLINFO();
            scroll.nMax = MainScrollbar.Maximum - MainScrollbar.Minimum;
            NativeMethods.ShowScrollBar(srcollbarItem.Handle, 1, scroll);
            // The overflow is the list's height beyond the host's client area; zero or less means nothing
            // is hidden and the scrollbar is disabled.
            int maxHeight = MainListView.Height - ClientSize.Height;

            // A 500-high list in a 200-high client gives an overflow of 300; a 150-high list gives
            // -50, so the scrollbar is disabled and its Maximum and Value are left as they were.
            if (maxHeight <= 0)
            {
                srcollbarItem.Enabled = false;
                return;
            }
            else
            {
                srcollbarItem.Enabled = true;
            }

            // Maximum comes from the list height, not the overflow: a 500-high list in a 200-high
            // client gets Maximum 480 while the overflow is 300.
            srcollbarItem.Maximum = MainListView.Height - 20;
            // If the list is already scrolled past the new Maximum, Value is set to the overflow:
            // a list at y = -490 with Maximum 480 gets Value 300, which the Value setter then
            // clamps to the range.
            if (0 - MainListView.Location.Y > srcollbarItem.Maximum)
            {
                srcollbarItem.Value = maxHeight;
            }
        }

        /// <summary>
        /// The struct's marshalled size goes into cbSize, as Win32 SCROLLINFO calls require; the
        /// mask asks for range, page, position and track position.
        /// </summary>
        private NativeMethods.SCROLLINFO CreateSCROLLINFO()
        {
            NativeMethods.SCROLLINFO SCROLLINFO = new NativeMethods.SCROLLINFO();
            SCROLLINFO.cbSize = (uint)Marshal.SizeOf(typeof(NativeMethods.SCROLLINFO));
            SCROLLINFO.fMask = NativeMethods.ScrollInfoMask.SIF_ALL;

            return SCROLLINFO;
        }

        /// <summary>
        /// Win32 scroll bar calls used by the scrolled list view.
        /// </summary>
        private static class NativeMethods
        {
            /// <summary>
            /// Values of the Win32 SCROLLINFO mask bits; SIF_ALL leaves out SIF_DISABLENOSCROLL.
            /// </summary>
            [Flags]
            public enum ScrollInfoMask : uint
            {
                SIF_RANGE = 0x1,
                SIF_PAGE = 0x2,
                SIF_POS = 0x4,
                SIF_DISABLENOSCROLL = 0x8,
                SIF_TRACKPOS = 0x10,
                SIF_ALL = SIF_RANGE | SIF_PAGE | SIF_POS | SIF_TRACKPOS
            }

            /// <summary>
            /// Field order and sizes follow the Win32 SCROLLINFO layout, and sequential layout
            /// keeps that order when it is passed by reference to user32.
            /// </summary>
            [StructLayout(LayoutKind.Sequential)]
            public struct SCROLLINFO
            {
                public uint cbSize;
                public ScrollInfoMask fMask;
                public int nMin;
                public int nMax;
                public uint nPage;
                public int nPos;
                public int nTrackPos;
            }

            /// <summary>
            /// Returns the scroll box's new position, which ShowScrollBar drops.
            /// </summary>
            [DllImport("user32.dll")]
            private static extern int SetScrollInfo(IntPtr hWnd, int nBar, ref SCROLLINFO lpsi, bool redraw);

            /// <summary>
            /// Gives the window's scroll bar (bar 0 horizontal, 1 vertical, 2 the control itself) the
            /// range in info and redraws it.
            /// </summary>
            public static void ShowScrollBar(IntPtr hWnd, int bar, SCROLLINFO info)
            {
                // info is a by-value copy, so the ref passes that copy and not the caller's
                // struct.
                SetScrollInfo(hWnd, bar, ref info, true);
            }
        }
    }

}
