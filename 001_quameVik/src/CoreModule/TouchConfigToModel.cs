/*
 * Data types for touch and key layouts. skPoint records a screen position with the time it was
 * taken. skKeyItem holds the rectangles, text and points for one key. skKeyInfo groups the keys of
 * a layout with its screen size, name and modification date.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace quameVik.CoreModule
{
	[Serializable]
	public class skPoint
	{
		public Point Location;

		public long Ticks;

		public skPoint()
		{
		}

		/// <summary>
		/// Stamps the point with the local time at construction.
		/// </summary>
		public skPoint(Point pos) : this(pos, DateTime.Now)
		{
		}

		public skPoint(Point pos, DateTime time)
		{
			Location = pos;
			// The time is stored as DateTime ticks, which count 100-nanosecond units, so it can be
			// rebuilt with new DateTime(Ticks).
			Ticks = time.Ticks;
		}
	}

	[Serializable]
	public class skKeyItem
	{
		public skKeyType Type;
		public Rectangle Frame;
		public Rectangle FrameClose;
		public Rectangle FrameDash;
		public Rectangle FrameApply;
		public List<string> ListText;
		public List<skPoint> ListPoint;
		public Point Point;

		internal GraphicsPath _path;

		internal string _text;

		public Point GetLocationMouseDown()
		{
			return new Point();
		}

		public Point GetLocationMouseUp()
		{
			return new Point();
		}

		public void InitFrame(Point posCenter, Size sizeFrame, Size sizeClose, Size sizeText, int diffDash = 0)
		{
		}

		public void UpdateFrame(Rectangle rect, Rectangle rectApply, Size sizeClose, int diffDash)
		{
		}

		public string GetText()
		{
			return "";
		}

		public void Dispose()
		{
		}
	}

	/// <summary>
	/// Derives from EventArgs, so a whole layout can be passed as event data. Unlike the other two
	/// classes, it is not marked Serializable.
	/// </summary>
	public class skKeyInfo : EventArgs
	{
		public Size ScreenSizeOnComputer;
		public List<skKeyItem> ListKeys;
		public DateTime ModifyDate;
		public string Name;

		internal string _fileName;

		public void Clone(skKeyInfo info)
		{
		}
	}
}
