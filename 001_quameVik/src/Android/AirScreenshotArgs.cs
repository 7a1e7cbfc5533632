using System.Collections.Generic;
using System.Drawing;

namespace quameVik.Android
{
	/// <summary>
	/// Event data for one batch of screen updates from a device. It copies nothing itself, and
	/// every field can be replaced through its setter after construction.
	/// </summary>
	public class AirScreenshotArgs : System.EventArgs, System.IDisposable
	{
		private AirDevice device;

		private bool lockScreenChanged;

		private bool lockScreen;

		/// <summary>
		/// Stays null until assigned, so readers must check it before iterating.
		/// </summary>
		private List<VncScreenshot> screenshots;

		/// <summary>
		/// Uses the GDI+ rotate/flip enumeration, so callers can pass it straight to
		/// Image.RotateFlip.
		/// </summary>
		private RotateFlipType rotateAngle;

		private bool showIme;

		private string showText;

		private bool hideIme;

		public AirDevice Device { get { return device; } set { device = value; } }

		public bool LockScreenChanged { get { return lockScreenChanged; } set { lockScreenChanged = value; } }

		public bool LockScreen { get { return lockScreen; } set { lockScreen = value; } }

		public List<VncScreenshot> Screenshots { get { return screenshots; } set { screenshots = value; } }

		public RotateFlipType RotateAngle { get { return rotateAngle; } set { rotateAngle = value; } }

		public bool ShowIme { get { return showIme; } set { showIme = value; } }

		public string ShowText { get { return showText; } set { showText = value; } }

		public bool HideIme { get { return hideIme; } set { hideIme = value; } }

		public void Dispose()
		{
		}
	}
}
