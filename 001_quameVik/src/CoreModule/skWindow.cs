using System.Drawing;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
	/// <summary>
	/// Drawing helpers for window backgrounds.
	/// </summary>
	public static class skWindow
	{
		/// <summary>
		/// Fills the clip area with the background colour, then draws the image as the size mode
		/// says: at the top left (Normal), stretched, centred or zoomed keeping its proportions.
		/// </summary>
		public static void DrawingImageBackGround(Graphics g, Image image, Color backColor, PictureBoxSizeMode mode)
		{
			if (g == null)
				return;
			Rectangle area = Rectangle.Round(g.VisibleClipBounds);
			if (backColor != Color.Empty)
			{
				using (SolidBrush brush = new SolidBrush(backColor))
				{
					g.FillRectangle(brush, area);
				}
			}
			if (image == null)
				return;
			Rectangle rect;
			switch (mode)
			{
				case PictureBoxSizeMode.StretchImage:
					rect = area;
					break;
				case PictureBoxSizeMode.CenterImage:
					rect = new Rectangle(area.X + (area.Width - image.Width) / 2, area.Y + (area.Height - image.Height) / 2, image.Width, image.Height);
					break;
				case PictureBoxSizeMode.Zoom:
					rect = skGuiHelper.GetImageDrawRect(area, image, PictureBoxSizeMode.Zoom);
					break;
				default:
					rect = new Rectangle(area.Location, image.Size);
					break;
			}
			g.DrawImage(image, rect);
		}
	}
}
