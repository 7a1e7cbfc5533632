using System.Drawing;
using System.Drawing.Drawing2D;

namespace quameVik.CoreModule
{
	/// <summary>
	/// A linear gradient from one colour at the start point to another at the end point; Brush
	/// fills with it.
	/// </summary>
	public class skLinearGradient
	{
		private readonly LinearGradientBrush mBrush;

		public skLinearGradient(Color startColor, Color endColor, Point startPoint, Point endPoint)
		{
			// Equal points would make a degenerate brush; one pixel apart keeps it valid.
			if (startPoint == endPoint)
				endPoint = new Point(endPoint.X, endPoint.Y + 1);
			mBrush = new LinearGradientBrush(startPoint, endPoint, startColor, endColor);
		}

		public Brush Brush
		{
			get { return mBrush; }
		}
	}
}
