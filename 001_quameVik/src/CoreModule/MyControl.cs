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
