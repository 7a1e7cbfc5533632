using System;
using System.ComponentModel;
using System.Globalization;

namespace quameVik.CoreModule
{
	/// <summary>
	/// Corner radii of a rounded border, in the order top-left, top-right, bottom-right,
	/// bottom-left. All is the common radius, or -1 when the corners differ. The text form is the
	/// four values joined by the culture's list separator, which skBorderRadiusConverter reads back.
	/// </summary>
	[Serializable]
	[TypeConverter(typeof(skBorderRadiusConverter))]
	public struct skBorderRadius
	{
		public static readonly skBorderRadius Empty = new skBorderRadius(0);

		private int mTopLeft;

		private int mTopRight;

		private int mBottomRight;

		private int mBottomLeft;

		public skBorderRadius(int all)
		{
			mTopLeft = all;
			mTopRight = all;
			mBottomRight = all;
			mBottomLeft = all;
		}

		public skBorderRadius(int topLeft, int topRight, int bottomRight, int bottomLeft)
		{
			mTopLeft = topLeft;
			mTopRight = topRight;
			mBottomRight = bottomRight;
			mBottomLeft = bottomLeft;
		}

		[RefreshProperties(RefreshProperties.All)]
		public int All
		{
			get
			{
				if (mTopLeft == mTopRight && mTopLeft == mBottomRight && mTopLeft == mBottomLeft)
					return mTopLeft;
				return -1;
			}
			set
			{
				mTopLeft = value;
				mTopRight = value;
				mBottomRight = value;
				mBottomLeft = value;
			}
		}

		[RefreshProperties(RefreshProperties.All)]
		public int TopLeft
		{
			get { return mTopLeft; }
			set { mTopLeft = value; }
		}

		[RefreshProperties(RefreshProperties.All)]
		public int TopRight
		{
			get { return mTopRight; }
			set { mTopRight = value; }
		}

		[RefreshProperties(RefreshProperties.All)]
		public int BottomRight
		{
			get { return mBottomRight; }
			set { mBottomRight = value; }
		}

		[RefreshProperties(RefreshProperties.All)]
		public int BottomLeft
		{
			get { return mBottomLeft; }
			set { mBottomLeft = value; }
		}

		/// <summary>
		/// Room the corners take across: the larger left radius plus the larger right radius.
		/// </summary>
		[Browsable(false)]
		public int Horizontal
		{
			get { return System.Math.Max(mTopLeft, mBottomLeft) + System.Math.Max(mTopRight, mBottomRight); }
		}

		/// <summary>
		/// Room the corners take down: the larger top radius plus the larger bottom radius.
		/// </summary>
		[Browsable(false)]
		public int Vertical
		{
			get { return System.Math.Max(mTopLeft, mTopRight) + System.Math.Max(mBottomLeft, mBottomRight); }
		}

		[Browsable(false)]
		public bool IsEmpty
		{
			get { return mTopLeft == 0 && mTopRight == 0 && mBottomRight == 0 && mBottomLeft == 0; }
		}

		public static bool operator ==(skBorderRadius a, skBorderRadius b)
		{
			return a.mTopLeft == b.mTopLeft && a.mTopRight == b.mTopRight && a.mBottomRight == b.mBottomRight && a.mBottomLeft == b.mBottomLeft;
		}

		public static bool operator !=(skBorderRadius a, skBorderRadius b)
		{
			return !(a == b);
		}

		public override bool Equals(object obj)
		{
			return obj is skBorderRadius && this == (skBorderRadius)obj;
		}

		public override int GetHashCode()
		{
			return mTopLeft ^ (mTopRight << 8) ^ (mBottomRight << 16) ^ (mBottomLeft << 24);
		}

		public override string ToString()
		{
			string separator = CultureInfo.CurrentCulture.TextInfo.ListSeparator + " ";
			return string.Join(separator, new string[]
			{
				mTopLeft.ToString(CultureInfo.CurrentCulture),
				mTopRight.ToString(CultureInfo.CurrentCulture),
				mBottomRight.ToString(CultureInfo.CurrentCulture),
				mBottomLeft.ToString(CultureInfo.CurrentCulture)
			});
		}
	}
}
