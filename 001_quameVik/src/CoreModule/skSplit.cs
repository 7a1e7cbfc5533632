using System;
using System.ComponentModel;
using System.Globalization;

namespace quameVik.CoreModule
{
	/// <summary>
	/// Nine-grid cut of an image: how many pixels of the left, top, right and bottom edges stay
	/// unstretched. All is the common value, or -1 when the sides differ. The text form is one
	/// number or four comma-separated numbers (left, top, right, bottom), optionally followed by
	/// ';' and a comma-separated list of 0/1 flags per state frame (TipDisable: the first frame
	/// flagged 1 is drawn when the control is disabled).
	/// </summary>
	[Serializable]
	[TypeConverter(typeof(skSplitConverter))]
	public struct skSplit
	{
		public static readonly skSplit Empty = new skSplit(0);

		private int mLeft;

		private int mTop;

		private int mRight;

		private int mBottom;

		private int[] mTipDisable;

		public skSplit(int all)
		{
			mLeft = all;
			mTop = all;
			mRight = all;
			mBottom = all;
			mTipDisable = null;
		}

		public skSplit(int left, int top, int right, int bottom)
		{
			mLeft = left;
			mTop = top;
			mRight = right;
			mBottom = bottom;
			mTipDisable = null;
		}

		/// <summary>
		/// Reads the text form; an empty or unreadable text gives an empty split.
		/// </summary>
		public skSplit(string value)
		{
			mLeft = 0;
			mTop = 0;
			mRight = 0;
			mBottom = 0;
			mTipDisable = null;
			if (string.IsNullOrEmpty(value))
				return;
			string[] parts = value.Split(';');
			int[] sides = ParseList(parts[0]);
			if (sides.Length == 1)
			{
				mLeft = mTop = mRight = mBottom = sides[0];
			}
			else if (sides.Length >= 4)
			{
				mLeft = sides[0];
				mTop = sides[1];
				mRight = sides[2];
				mBottom = sides[3];
			}
			if (parts.Length > 1)
				mTipDisable = ParseList(parts[1]);
		}

		private static int[] ParseList(string text)
		{
			string[] items = text.Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
			int[] result = new int[items.Length];
			for (int i = 0; i < items.Length; i++)
			{
				int number;
				if (!int.TryParse(items[i].Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, out number))
					return new int[0];
				result[i] = number;
			}
			return result;
		}

		[RefreshProperties(RefreshProperties.All)]
		public int All
		{
			get
			{
				if (mLeft == mTop && mLeft == mRight && mLeft == mBottom)
					return mLeft;
				return -1;
			}
			set
			{
				mLeft = value;
				mTop = value;
				mRight = value;
				mBottom = value;
			}
		}

		[RefreshProperties(RefreshProperties.All)]
		public int Left
		{
			get { return mLeft; }
			set { mLeft = value; }
		}

		[RefreshProperties(RefreshProperties.All)]
		public int Top
		{
			get { return mTop; }
			set { mTop = value; }
		}

		[RefreshProperties(RefreshProperties.All)]
		public int Right
		{
			get { return mRight; }
			set { mRight = value; }
		}

		[RefreshProperties(RefreshProperties.All)]
		public int Bottom
		{
			get { return mBottom; }
			set { mBottom = value; }
		}

		[Browsable(false)]
		public int[] TipDisable
		{
			get { return mTipDisable ?? new int[0]; }
			set { mTipDisable = value; }
		}

		[Browsable(false)]
		public bool IsEmpty
		{
			get { return mLeft == 0 && mTop == 0 && mRight == 0 && mBottom == 0; }
		}

		/// <summary>
		/// The text form that the string constructor reads back.
		/// </summary>
		[Browsable(false)]
		public string GetString
		{
			get
			{
				string text = string.Format(CultureInfo.InvariantCulture, "{0},{1},{2},{3}", mLeft, mTop, mRight, mBottom);
				if (mTipDisable != null && mTipDisable.Length > 0)
				{
					string[] flags = Array.ConvertAll(mTipDisable, x => x.ToString(CultureInfo.InvariantCulture));
					text += ";" + string.Join(",", flags);
				}
				return text;
			}
		}

		public override string ToString()
		{
			return GetString;
		}
	}
}
