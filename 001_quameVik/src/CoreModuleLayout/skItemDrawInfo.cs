/*
 * Plain mutable holder pairing an skItemInfo with its image, font, colour, rectangles, measured
 * size and position fields; it has no behaviour.
 */
using System;
using System.Drawing;
using quameVik.CoreModule;

namespace CoreModuleLayout
{
	internal class skItemDrawInfo
	{
		public skItemInfo Item;

		public Image Image;

		public Rectangle ImageRect;

		public Rectangle TextRect;

		public string Text;

		public Font Font;

		public Color ForeColor;

		public int Index;

		public int Start;

		public int Length;

		public int Line;

		public Size TextSize;

		public int Spacing;
	}
}
