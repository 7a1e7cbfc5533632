using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
	/// <summary>
	/// Window regions: a rounded-rectangle region, and giving a window a region so that it is cut
	/// to that shape. The regions are managed Region objects, handed out by handle.
	/// </summary>
	public static class MyAPI
	{
		private static readonly Dictionary<IntPtr, Region> mRegions = new Dictionary<IntPtr, Region>();

		private static long mNextHandle;

		/// <summary>
		/// A region of the rectangle (x1, y1)-(x2, y2) with corners rounded by the ellipse of
		/// width w and height h; the result is the region's handle.
		/// </summary>
		public static IntPtr CreateRoundRectRgn(int x1, int y1, int x2, int y2, int w, int h)
		{
			GraphicsPath path = new GraphicsPath();
			int width = Math.Max(1, x2 - x1);
			int height = Math.Max(1, y2 - y1);
			w = Math.Min(Math.Max(w, 1), width);
			h = Math.Min(Math.Max(h, 1), height);
			path.AddArc(x1, y1, w, h, 180, 90);
			path.AddArc(x1 + width - w, y1, w, h, 270, 90);
			path.AddArc(x1 + width - w, y1 + height - h, w, h, 0, 90);
			path.AddArc(x1, y1 + height - h, w, h, 90, 90);
			path.CloseFigure();
			lock (mRegions)
			{
				IntPtr handle = new IntPtr(++mNextHandle);
				mRegions[handle] = new Region(path);
				return handle;
			}
		}

		/// <summary>
		/// Gives the window the region; the window then owns it. Returns 0 when the window or
		/// the region is unknown.
		/// </summary>
		public static int SetWindowRgn(IntPtr hWnd, IntPtr hRgn, bool bRedraw)
		{
			Region region;
			lock (mRegions)
			{
				if (!mRegions.TryGetValue(hRgn, out region))
					return 0;
				mRegions.Remove(hRgn);
			}
			Control control = Control.FromHandle(hWnd);
			if (control == null)
				return 0;
			control.Region = region;
			if (bRedraw)
				control.Invalidate();
			return 1;
		}
	}
}
