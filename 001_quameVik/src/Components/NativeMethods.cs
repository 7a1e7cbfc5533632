using System;
using System.Runtime.InteropServices;

namespace quameVik.Components
{
    /// <summary>
    /// Win32 scroll bar calls used by the scrolled list view.
    /// </summary>
    internal static class NativeMethods
    {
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

        [DllImport("user32.dll")]
        private static extern int SetScrollInfo(IntPtr hWnd, int nBar, ref SCROLLINFO lpsi, bool redraw);

        /// <summary>
        /// Gives the window's scroll bar (bar 0 horizontal, 1 vertical, 2 the control itself) the
        /// range in info and redraws it.
        /// </summary>
        public static void ShowScrollBar(IntPtr hWnd, int bar, SCROLLINFO info)
        {
            SetScrollInfo(hWnd, bar, ref info, true);
        }
    }
}
