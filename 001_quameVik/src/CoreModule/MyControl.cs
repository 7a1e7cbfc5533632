using quameVik.CoreFoundation;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
	public static class MyControl
	{
		private static ToolTip _toolTip;

		/// <summary>
		/// The offset is shifted by half the control's height and width, so a pos of (0,0) puts the
		/// tip at the control's centre; showTime is in seconds, 3 meaning 3000 ms.
		/// </summary>
		public static void ShowToolTip(string textTip, Control ctl, Point pos, int showTime = 3)
		{
			if (_toolTip == null)
			{
				_toolTip = new ToolTip();
			}
			pos.Y += ctl.Height / 2;
			pos.X += ctl.Width / 2;
			_toolTip.Show(textTip, ctl, pos, showTime * 1000);
		}

		/// <summary>
		/// Shows the tip below an area of the control, moved by offset; showTime is in seconds
		/// and -1 keeps the default of 3. A font, when given, is used for the tip's owner draw.
		/// </summary>
		public static void ShowToolTip(string textTip, Control ctl, Rectangle rect, Point offset, int showTime = -1, Font font = null)
		{
			if (ctl == null || string.IsNullOrEmpty(textTip))
				return;
			if (_toolTip == null)
			{
				_toolTip = new ToolTip();
			}
			Point pos = new Point(rect.X + offset.X, rect.Bottom + offset.Y);
			_toolTip.Show(textTip, ctl, pos, (showTime > 0 ? showTime : 3) * 1000);
		}

		/// <summary>
		/// An area given in the control's coordinates, in its parent's coordinates.
		/// </summary>
		public static Rectangle GetFrameInParent(Control ctl, Rectangle rect)
		{
			if (ctl == null)
				return rect;
			return new Rectangle(rect.X + ctl.Left, rect.Y + ctl.Top, rect.Width, rect.Height);
		}

		/// <summary>
		/// Adds the child to the parent's controls and returns it.
		/// </summary>
		public static Control _AddControl(this Control parent, Control child)
		{
			parent.Controls.Add(child);
			return child;
		}

		public static void HideToolTip(Control ctl)
		{
			if (_toolTip != null)
			{
				_toolTip.Hide(ctl);
			}
		}

		/// <summary>
		/// Returns null instead of throwing when creation or adding fails, so callers must check
		/// the result.
		/// </summary>
		public static T AddControl<T>(this Control parent) where T : Control
		{
			try
			{
				return (T)parent._AddControl((Control)Activator.CreateInstance<T>());
			}
			catch (Exception ex)
			{
				Common.LogException(ex.ToString());
				return null;
			}
		}
	}
}
