using System.Drawing;
using System.Drawing.Imaging;

namespace quameVik.CoreTag
{
	/// <summary>
	/// Image helpers that keep transparency: a grey copy of an image for disabled controls.
	/// </summary>
	public static class TransparentImage
	{
		/// <summary>
		/// A new 32-bit image with the same alpha and the colours turned to grey by luminance.
		/// </summary>
		public static Image ToGrayscale(Image srcImage)
		{
			if (srcImage == null)
				return null;
			Bitmap result = new Bitmap(srcImage.Width, srcImage.Height, PixelFormat.Format32bppArgb);
			ColorMatrix matrix = new ColorMatrix(new float[][]
			{
				new float[] { 0.299f, 0.299f, 0.299f, 0f, 0f },
				new float[] { 0.587f, 0.587f, 0.587f, 0f, 0f },
				new float[] { 0.114f, 0.114f, 0.114f, 0f, 0f },
				new float[] { 0f, 0f, 0f, 1f, 0f },
				new float[] { 0f, 0f, 0f, 0f, 1f }
			});
			using (ImageAttributes attributes = new ImageAttributes())
			using (Graphics g = Graphics.FromImage(result))
			{
				attributes.SetColorMatrix(matrix);
				g.DrawImage(srcImage, new Rectangle(0, 0, srcImage.Width, srcImage.Height), 0, 0, srcImage.Width, srcImage.Height, GraphicsUnit.Pixel, attributes);
			}
			return result;
		}
	}
}
