using System;
using System.Drawing;
using System.Runtime.InteropServices;

namespace quameVik.CoreModule
{
	/// <summary>
	/// The system caret of a window: created with a size, placed and shown, and hidden again.
	/// Where the system has no caret calls, these do nothing.
	/// </summary>
	public static class GuiDllImport
	{
		[DllImport("user32.dll")]
		private static extern bool CreateCaret(IntPtr hWnd, IntPtr hBitmap, int nWidth, int nHeight);

		[DllImport("user32.dll")]
		private static extern bool SetCaretPos(int x, int y);

		[DllImport("user32.dll", EntryPoint = "ShowCaret")]
		private static extern bool ShowCaretNative(IntPtr hWnd);

		[DllImport("user32.dll", EntryPoint = "HideCaret")]
		private static extern bool HideCaretNative(IntPtr hWnd);

		[DllImport("user32.dll")]
		private static extern bool DestroyCaret();

		/// <summary>
		/// Shows a caret of that size at that position in the window.
		/// </summary>
		public static void ShowCaret(IntPtr handle, Size size, Point pos)
		{
			try
			{
				CreateCaret(handle, IntPtr.Zero, size.Width, size.Height);
				SetCaretPos(pos.X, pos.Y);
				ShowCaretNative(handle);
			}
			catch (DllNotFoundException)
			{
			}
			catch (EntryPointNotFoundException)
			{
			}
		}

		/// <summary>
		/// Hides and destroys the caret of the thread's focused window.
		/// </summary>
		public static void HideCaret()
		{
			try
			{
				HideCaretNative(IntPtr.Zero);
				DestroyCaret();
			}
			catch (DllNotFoundException)
			{
			}
			catch (EntryPointNotFoundException)
			{
			}
		}
	}
}
