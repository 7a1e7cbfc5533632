using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;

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

		/// <summary>
		/// Reads one region the phone sent: a header line such as
		/// "rect=[0,0,360,640],len=5120,rotate=0,end=1,lock=0,ime=0", then the region's image in
		/// Base64. False when the text is empty or the image's byte count is not len.
		/// </summary>
		public static bool Convert(AirDevice dev, string strReceive, ref VncScreenshot vncScreenshot)
		{
			if (string.IsNullOrEmpty(strReceive)) return false;
			int intLineEnd = strReceive.IndexOf('\n');
			string strHeader = intLineEnd < 0 ? strReceive : strReceive.Substring(0, intLineEnd);
			VncScreenshot shot = vncScreenshot ?? new VncScreenshot();
			string strKey = null;
			List<int> lstRect = new List<int>();
			foreach (string strPart in strHeader.Split(separatorChars, StringSplitOptions.RemoveEmptyEntries))
			{
				int intValue;
				int intEquals = strPart.IndexOf(equalsChar);
				if (intEquals >= 0)
				{
					strKey = strPart.Substring(0, intEquals).Trim();
					string strValue = strPart.Substring(intEquals + 1).Trim();
					if (strValue.Length == 0 || !int.TryParse(strValue, out intValue)) continue;
					switch (strKey)
					{
						case "len": shot.Len = intValue; break;
						case "rotate": shot.RotateAngle = (RotateFlipType)intValue; break;
						case "end": shot.IsEnd = intValue == 1; break;
						case "lock":
							shot.LockScreenChanged = shot.LockScreen != (intValue == 1);
							shot.LockScreen = intValue == 1;
							break;
						case "ime": shot.ImeBoard = intValue; break;
					}
				}
				else if (strKey == "rect" && int.TryParse(strPart.Trim(), out intValue))
				{
					lstRect.Add(intValue);
				}
			}
			if (lstRect.Count == 4) shot.Rectangle = new Rectangle(lstRect[0], lstRect[1], lstRect[2], lstRect[3]);
			if (intLineEnd >= 0)
			{
				byte[] data = System.Convert.FromBase64String(strReceive.Substring(intLineEnd + 1).Trim());
				if (data.Length != shot.Len) return false;
				shot.Image = Image.FromStream(new MemoryStream(data));
			}
			vncScreenshot = shot;
			return true;
		}

		public void Dispose()
		{
			if (image != null) image.Dispose();
			image = null;
		}
	}
}
