/*
 * A fixed palette of colors, each exposed as a static read-only property. Every read builds a new
 * Color from constant red, green and blue components, so nothing is stored or shared between
 * calls.
 */
using System.Drawing;

namespace quameVik.CoreModule
{
	public class MyColor
	{
		public static Color UnderPageBackgroundColor
		{
			get
			{
				// FromArgb with three components sets alpha to 255, so every color in this palette
				// is fully opaque.
				return Color.FromArgb(229, 232, 235);
			}
		}

		public static Color LabelColor
		{
			get
			{
				return Color.FromArgb(88, 94, 103);
			}
		}

		public static Color ButtonColor
		{
			get
			{
				return Color.FromArgb(213, 218, 225);
			}
		}

		public static Color Silver
		{
			get
			{
				return Color.FromArgb(176, 190, 197);
			}
		}

		public static Color DarkGreen
		{
			get
			{
				return Color.FromArgb(39, 174, 96);
			}
		}

		public static Color Gold
		{
			get
			{
				return Color.FromArgb(243, 156, 18);
			}
		}

		public static Color LightBlue
		{
			get
			{
				return Color.FromArgb(33, 150, 243);
			}
		}

		public static Color DarkBlue
		{
			get
			{
				return Color.FromArgb(3, 169, 244);
			}
		}

		public static Color ShadowColor
		{
			get
			{
				return Color.FromArgb(127, 140, 141);
			}
		}
	}
}
