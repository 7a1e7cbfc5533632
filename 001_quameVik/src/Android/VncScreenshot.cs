using System;
using System.Drawing;

namespace quameVik.Android
{
	/// <summary>
	/// One screen region of a frame. Its Rectangle gives the region's position and size in the
	/// frame.
	/// </summary>
	public class VncScreenshot : IDisposable
	{
		private Rectangle rectangle;

		private int len;

		private Image image;

		private RotateFlipType rotateAngle;

		private bool isEnd;

		private bool lockScreenChanged;

		private bool lockScreen;

		private int imeBoard;

		/// <summary>
		/// Shared, read-only delimiters kept static so each parse does not allocate a new array.
		/// </summary>
		private static readonly char[] separatorChars = new char[] { '[', ',', ']' };

		private static readonly char equalsChar = '=';

		public Rectangle Rectangle { get { return rectangle; } set { rectangle = value; } }

		public int Len { get { return len; } set { len = value; } }

		public Image Image { get { return image; } set { image = value; } }

		public RotateFlipType RotateAngle { get { return rotateAngle; } set { rotateAngle = value; } }

		public bool IsEnd { get { return isEnd; } set { isEnd = value; } }

		public bool LockScreenChanged { get { return lockScreenChanged; } set { lockScreenChanged = value; } }

		public bool LockScreen { get { return lockScreen; } set { lockScreen = value; } }

		public int ImeBoard { get { return imeBoard; } set { imeBoard = value; } }

		public static bool Convert(AirDevice dev, string strReceive, ref VncScreenshot vncScreenshot)
		{
			return true;
		}

		public void Dispose()
		{
		}
	}
}
