using System;
using System.Drawing;

namespace quameVik.CoreModule
{
	/// <summary>
	/// One special phrase of a label: its text, font, colour and alignment, an optional icon and
	/// link, and where it was last drawn (X, Y, IconBounds, SelBounds), so a click can find it.
	/// Bounds are fields, so painting can set their parts in place.
	/// </summary>
	public class skItemInfo : EventArgs
	{
		public string Text;

		public Font Font;

		public Color TextColor;

		public ContentAlignment TextAlign = ContentAlignment.MiddleLeft;

		public Image IconImage;

		public Size IconSize;

		public Rectangle IconBounds;

		public Rectangle SelBounds;

		public string LinkUrl;

		/// <summary>
		/// Position of the phrase in the label's text; items are ordered by it.
		/// </summary>
		public int IndexStart;

		public int X;

		public int Y;

		/// <summary>
		/// The phrase as the text layout looks for it: the same as Text.
		/// </summary>
		public string Sign
		{
			get { return Text ?? string.Empty; }
		}

		/// <summary>
		/// Length of the phrase.
		/// </summary>
		public int Len
		{
			get { return Sign.Length; }
		}

		/// <summary>
		/// The key a click on the phrase hands on: the same as LinkUrl.
		/// </summary>
		public string Value
		{
			get { return LinkUrl; }
			set { LinkUrl = value; }
		}

		/// <summary>
		/// Colour the phrase is drawn in: the same as TextColor.
		/// </summary>
		public Color Color
		{
			get { return TextColor; }
			set { TextColor = value; }
		}
	}
}
