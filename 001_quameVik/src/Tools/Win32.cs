/*
 * Declares the user32 and gdi32 calls and structures needed to draw an image with per-pixel alpha
 * onto a layered window. In that sequence, GetDC gives a screen DC, CreateCompatibleDC gives a
 * memory DC, SelectObject puts a bitmap into it, and UpdateLayeredWindow draws it. DeleteObject,
 * DeleteDC and ReleaseDC then free the handles.
 */
namespace quameVik.Tools
{
    using System;
    using System.Drawing;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;

    internal partial class Win32
    {
        [DllImport("user32.dll", CharSet = CharSet.Auto, SetLastError=true)]
        public static extern Bool UpdateLayeredWindow(IntPtr p0, IntPtr p1, ref Point p2, ref Size p3, IntPtr p4, ref Point p5, int p6, ref BLENDFUNCTION p7, int p8);
        [DllImport("user32.dll", CharSet=CharSet.Auto, SetLastError=true)]
        public static extern IntPtr GetDC(IntPtr p0);
        [DllImport("gdi32.dll", CharSet=CharSet.Auto, SetLastError=true)]
        public static extern IntPtr CreateCompatibleDC(IntPtr p0);
        [DllImport("gdi32.dll", CharSet=CharSet.Auto, SetLastError=true)]
        public static extern Bool DeleteDC(IntPtr p0);
        [DllImport("gdi32.dll", CharSet=CharSet.Auto, SetLastError=true)]
        public static extern Bool DeleteObject(IntPtr p0);
        /// <summary>
        /// ReleaseDC and SelectObject omit SetLastError, so Marshal.GetLastWin32Error gives no
        /// reliable result after them.
        /// </summary>
        [DllImport("user32.dll", ExactSpelling=true)]
        public static extern int ReleaseDC(IntPtr p0, IntPtr p1);
        [DllImport("gdi32.dll", ExactSpelling=true)]
        public static extern IntPtr SelectObject(IntPtr p0, IntPtr p1);

        /// <summary>
        /// Inside Win32, this Point and the Size below hide System.Drawing.Point and Size. They
        /// give two-int layouts that match the Win32 POINT and SIZE that UpdateLayeredWindow takes
        /// by ref.
        /// </summary>
        public struct Point
        {
            public int x;

            public int y;

            public Point(int x, int y)
            {
                this.x = x;
                this.y = y;
            }
        }

        public struct Size
        {
            public int cx;

            public int cy;

            public Size(int cx, int cy)
            {
                this.cx = cx;
                this.cy = cy;
            }
        }

        /// <summary>
        /// The byte order Blue, Green, Red, Alpha with Pack=1 matches one 32-bit pixel stored
        /// little-endian.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, Pack=1)]
        private struct ARGB
        {
            public byte Blue;
            public byte Green;
            public byte Red;
            public byte Alpha;
        }

        [StructLayout(LayoutKind.Sequential, Pack=1)]
        public struct BLENDFUNCTION
        {
            public byte BlendOp;
            public byte BlendFlags;
            public byte SourceConstantAlpha;
            public byte AlphaFormat;
        }
    }
}
