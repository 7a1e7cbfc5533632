/*
 * Static GDI+ drawing helpers for WinForms controls: they slice state frames out of image strips,
 * build rounded-rectangle paths, place icons and text by alignment, and measure and draw text.
 * Brushes, pens, disabled images and "W" sizes per font are cached in static dictionaries that
 * every caller shares, and entries are never removed. A pen from the two-argument GetPen is one
 * shared object per colour and width, so a caller that changes its dash must leave the next GetPen
 * call to reset it. Most draw methods set SmoothingMode, InterpolationMode or TextRenderingHint on
 * the Graphics they receive and leave it set. Path builders feed FillRoundRect and the background
 * drawn behind text; the alignment math feeds GetBackgroundImageRect.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Text;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using quameVik.CoreTag;
using System.Runtime.CompilerServices;

namespace quameVik.CoreModule
{
	public static partial class skGuiHelper
	{
		#region Image


		private static object lockImage = new object();

		/// <summary>
		/// Halves the red, green and blue of every pixel and keeps alpha, drawing the result into a
		/// new bitmap of the same size. For example, a pixel (R200, G100, B50, A255) becomes (R100,
		/// G50, B25, A255). The caller owns the returned bitmap, unless the catch hands back
		/// srcImage itself.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Image CreateDisabledImage(Image srcImage)
		{
			ColorMatrix ptxMatrix = null;
			ImageAttributes attr = new ImageAttributes();
			Graphics g = null;
			Image img = null;
			// The destination covers the whole new bitmap at the source's own size, so the image
			// is recoloured but not scaled.
			Rectangle rect = new Rectangle(0, 0, srcImage.Width, srcImage.Height);
			//重新定义一个矩形，值为原来图片的大小
			try
			{
				// Rows one to three scale R, G and B by 0.5, row four keeps alpha at 1, and the
				// last row adds no offset.
				ptxMatrix = new ColorMatrix(new float[][] {
					new float[]{0.5f,0f,0f,0f,0f},
					new float[]{0f,0.5f,0f,0f,0f},
					new float[]{0f,0f,0.5f,0f,0f},
					new float[]{0f,0f,0f,1,0f},
					new float[]{0f,0f,0f,0f,1}});
				attr.SetColorMatrix(ptxMatrix); //用颜色矩阵设置图片属性
				// The new Bitmap uses the default 32-bit ARGB format, so transparency in the
				// source is kept.
				img = new Bitmap(srcImage.Width, srcImage.Height);
				g = Graphics.FromImage(img); //根据图片对象创建一个画布
				g.DrawImage(srcImage, rect, 0, 0, srcImage.Width, srcImage.Height, GraphicsUnit.Pixel, attr);
			    //根据颜色矩阵属性按原图大小重新绘制出一张新图片
				return img;
			}
			catch
			{
				// On a drawing error the source image is returned unchanged rather than null, so
				// callers always receive an image.
				return srcImage;
			}
			finally
			{
				g.Dispose();
			}
		}

		/// <summary>
		/// Cuts one frame out of a strip of totalCount equal frames laid side by side or stacked.
		/// For example, a 90x30 horizontal strip with totalCount 3 and index 2 gives a 30x30 bitmap
		/// taken from x 60. Integer division drops any leftover pixels, so a 91 px wide strip still
		/// gives 30 px frames. The caller owns and disposes the returned bitmap.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Image GetImageByIndex(Image srcImage, int index, int totalCount,
			skImageLayout layout = skImageLayout.Horizontal)
		{
			// An index at or past the frame count yields null. A totalCount of zero therefore
			// returns null here for any non-negative index, before any division.
			if (index >= totalCount)
				return null;
			int width;
			int height;
			//================================处理位图=================================
			try
			{
				// Vertical strips keep the full width and step down by one frame height for each
				// index.
				if (layout == skImageLayout.Vertical)
				{
					width = srcImage.Width;
                    height = srcImage.Height / totalCount;
					Rectangle destRect = new Rectangle(0, 0, width, height);
					Bitmap destImage = new Bitmap(width, height);
					using (Graphics g = Graphics.FromImage(destImage))
					{
						g.InterpolationMode = InterpolationMode.HighQualityBicubic;
						g.DrawImage(srcImage, destRect, 0, height * index, width, height, GraphicsUnit.Pixel);
					}
					return destImage;
				}
				else
				{
					// Horizontal strips keep the full height and step right by one frame width for
					// each index.
					width = srcImage.Width / totalCount;
					height = srcImage.Height;
					Rectangle destRect = new Rectangle(0, 0, width, height);
					Bitmap destImage = new Bitmap(width, height);
					using (Graphics g = Graphics.FromImage(destImage))
					{
						g.InterpolationMode = InterpolationMode.HighQualityBicubic;
						g.DrawImage(srcImage, destRect, width * index, 0, width, height, GraphicsUnit.Pixel);
					}
					return destImage;
				}
			}
			catch (Exception e)
			{
				// Any failure while slicing or drawing gives null, just as an out-of-range index
				// does.
				return null;
			}
		}

	    /// <summary>
	    /// Maps each source Image object to its greyed copy. The cached copies are shared by all
	    /// callers and stay alive as long as the class does.
	    /// </summary>
	    private static Dictionary<Image, Image> dictDisabledImage = new Dictionary<Image, Image>();

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Image GetDisabledImage(Image srcImage)
		{
			// The first request for an image converts it through TransparentImage.ToGrayscale and
			// stores the result. Later requests return that same object, so callers must not
			// dispose it.
			if (!dictDisabledImage.ContainsKey(srcImage))
			{
                Image newImage = TransparentImage.ToGrayscale(srcImage);
				  
				dictDisabledImage.Add(srcImage, newImage); 
			} 
			return dictDisabledImage[srcImage];      
		}

		#endregion

		#region Pen

		private static object lockBrush = new object();

		private static object lockPen = new object();

		/// <summary>
		/// One SolidBrush per Color key, shared by every fill in this class.
		/// </summary>
		private static Dictionary<Color, SolidBrush> dictBrush = new Dictionary<Color, SolidBrush>();

		/// <summary>
		/// Creates the brush on first use and returns the cached one afterwards. Color equality
		/// also compares how the colour was made, so Color.Red and an ARGB colour with the same
		/// value get separate brushes. Any exception ends in a null result.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static SolidBrush GetBrush(Color color)
		{
            object objColor=null;
            try
            {
                 
                if (!dictBrush.ContainsKey(color))
                {
                    objColor = color;

                    // The colour is boxed and then unboxed again, so the key and the brush colour
                    // are the same value that was passed in.
                    dictBrush.Add((Color)objColor, new SolidBrush((Color)objColor));
                } 
                return dictBrush[color];
            }
            catch (Exception E)
            {
            }
            return null;
		}

		/// <summary>
		/// Pens keyed by the string of colour and width, for example "Color [Red]_2".
		/// </summary>
		private static Dictionary<string, Pen> dictPen = new Dictionary<string, Pen>();

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Pen GetPen(Color color, int lineWidth = 1)
		{
			// The key combines Color.ToString and the width, so named and ARGB colours with the
			// same value get separate pens. Cached pens are shared, so each is handed out solid and
			// a dash that one caller sets holds only for its own draw.
			string strKey = color + "_" + lineWidth;

			// A missing key gets a new pen of that colour and width; an existing one is reused as
			// it is.
			if (!dictPen.ContainsKey(strKey))
			{
				dictPen.Add(strKey, new Pen(color, lineWidth));
			}
			// Resets the dash on each hand-out, because the dashed draw methods change the same
			// shared pen.
			dictPen[strKey].DashStyle = DashStyle.Solid;
			return dictPen[strKey];
		}

		#endregion

		#region Path

		/// <summary>
		/// Converts degrees to radians as a float; for example, 180 gives about 3.1416 and 90 gives
		/// about 1.5708.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static float FormatToPI(int angle)
		{
			return (float)(angle * (Math.PI / 180));
		}

		/// <summary>
		/// Joins the points into one open polyline figure. It is not closed, so a fill closes it
		/// implicitly and a stroke leaves it open. Alternate fill mode decides which
		/// self-overlapping areas count as inside.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static GraphicsPath CreatePathFromPoints(Point[] arrPoint)
		{
			GraphicsPath ptxTmpPath = new GraphicsPath(FillMode.Alternate);
			ptxTmpPath.AddLines(arrPoint);
			return ptxTmpPath;
		}

		/// <summary>
		/// note:带有三角形边框的路径（只支持top和bottom）
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static GraphicsPath CreateRoundPath(Rectangle rect, skBorderRadius radius, skTrianglePosition trianglePosition = skTrianglePosition.None, int triangleWidth = 10, int triangleHeight = 15, int trianglePlaceCorner = 30, int panWidth = 1)
		{
			// Builds one figure that starts at the top-left arc and runs clockwise through the
			// four corners. rect is a struct copy, so the shrinking done for the triangle does not
			// reach the caller. An optional V of triangleWidth by triangleHeight is added first;
			// its x uses trianglePlaceCorner directly and is not offset by rect.X. Each corner's
			// arc box is twice its radius, so a TopLeft radius of 5 uses a 10x10 box at rect's
			// top-left corner.
			GraphicsPath path = new GraphicsPath();
			// With Top, the body moves down by triangleHeight to leave room. With the defaults
			// (width 10, height 15, corner 30, panWidth 1), the V runs through (31,0), (36,15) and
			// (42,0).
			if (trianglePosition == skTrianglePosition.Top)
			{
				rect.Y += triangleHeight;
				rect.Height -= triangleHeight;
				path.AddLine(trianglePlaceCorner + panWidth, 0, (int)(trianglePlaceCorner + panWidth + triangleWidth / 2f), triangleHeight);
				path.AddLine((int)(trianglePlaceCorner + panWidth + triangleWidth / 2f), triangleHeight, trianglePlaceCorner + panWidth + triangleWidth + panWidth, 0);
			}
			// With Bottom, the body loses triangleHeight and the V hangs below its new bottom. For
			// a rect at Y 0 and height 50 with defaults, the body is 35 tall and the V tip is at y
			// 50.
			if (trianglePosition == skTrianglePosition.Bottom)
			{
				rect.Height -= triangleHeight;
				path.AddLine(trianglePlaceCorner, rect.Height, (int) (trianglePlaceCorner + triangleWidth / 2f),rect.Height + triangleHeight);
				path.AddLine((int)(trianglePlaceCorner + triangleWidth/2f), rect.Y + rect.Height + triangleHeight, trianglePlaceCorner + triangleWidth, rect.Height);
			}
			// Arcs use the same 180/270/0/90 start angles as a clockwise trace, so each edge line
			// joins the end of one arc to the start of the next.
			AddCornerArc(path, rect.X, rect.Y, radius.TopLeft * 2, radius.TopLeft * 2, 180, 90);
			path.AddLine(rect.X + radius.TopLeft, rect.Y, rect.Right - radius.TopRight, rect.Y);
			AddCornerArc(path, rect.Right - radius.TopRight * 2, rect.Y, radius.TopRight * 2, radius.TopRight * 2, 270, 90);
			path.AddLine(rect.Right, rect.Y + radius.TopRight, rect.Right, rect.Bottom - radius.BottomRight);
			AddCornerArc(path, rect.Right - radius.BottomRight * 2, rect.Bottom - radius.BottomRight * 2, radius.BottomRight * 2, radius.BottomRight * 2, 0, 90);
			path.AddLine(rect.Right - radius.BottomRight, rect.Bottom, rect.X + radius.BottomLeft, rect.Bottom);
			AddCornerArc(path, rect.X, rect.Bottom - radius.BottomLeft * 2, radius.BottomLeft * 2, radius.BottomLeft * 2, 90, 90);
			path.AddLine(rect.X, rect.Bottom - radius.BottomLeft, rect.X, rect.Y + radius.TopLeft);
			return path;
		}

	    /// <summary>
	    /// Outlines only the corners named in borderType: each named corner adds its arc and the
	    /// two full edges that meet there. All sections go into one figure, and GraphicsPath joins
	    /// each section's end to the next section's start. With several flags this gives one
	    /// combined outline, closed at the end.
	    /// </summary>
	    [MethodImpl(MethodImplOptions.NoInlining)]
		public static GraphicsPath CreateCornerPath(Rectangle rect, skBorderRadius radius, skBorderType borderType)
		{
			GraphicsPath path = new GraphicsPath();
			// For TopLeft the arc comes first, then the top edge out to the right side, then the
			// left edge from below the arc down to the bottom.
			if (borderType.HasFlag(skBorderType.TopLeft))
			{
				AddCornerArc(path, rect.X, rect.Y, radius.TopLeft * 2, radius.TopLeft * 2, 180, 90);
				path.AddLine(rect.X + radius.TopLeft, rect.Y, rect.X + rect.Width, rect.Y);
				path.AddLine(rect.X, rect.Y + radius.TopLeft, rect.X, rect.Y + rect.Height);

			}
			if (borderType.HasFlag(skBorderType.TopRight))
			{
				path.AddLine(rect.X, rect.Y, rect.X + rect.Width - radius.TopRight, rect.Y);
				AddCornerArc(path, rect.Right - radius.TopRight * 2, rect.Y, radius.TopRight * 2, radius.TopRight * 2, 270, 90);
				path.AddLine(rect.X + rect.Width, rect.Y + radius.TopRight, rect.X + rect.Width, rect.Y + rect.Height);
			}
			if (borderType.HasFlag(skBorderType.BottomRight))
			{
				path.AddLine(rect.X + rect.Width, rect.Y, rect.X + rect.Width, rect.Y + rect.Height - radius.BottomRight);
				AddCornerArc(path, rect.Right - radius.BottomRight * 2, rect.Bottom - radius.BottomRight * 2, radius.BottomRight * 2, radius.BottomRight * 2, 0, 90);
				path.AddLine(rect.X + rect.Width - radius.BottomRight, rect.Y + rect.Height, rect.X, rect.Y + rect.Height);
			}
			if (borderType.HasFlag(skBorderType.BottomLeft))
			{
				path.AddLine(rect.X + rect.Width, rect.Y + rect.Height, rect.X + radius.BottomLeft, rect.Y + rect.Height);
				AddCornerArc(path, rect.X, rect.Bottom - radius.BottomLeft * 2, radius.BottomLeft * 2, radius.BottomLeft * 2, 90, 90);
				path.AddLine(rect.X, rect.Y + rect.Height - radius.BottomLeft, rect.X, rect.Y);
			}
			// Closing joins the last point back to the first, so even a single corner becomes a
			// closed figure.
			path.CloseFigure();
			return path;
		}

		#endregion

		#region Line && Path

		/// <summary>
		/// Draws with the shared solid pen of width 1 and leaves HighQuality smoothing set on g.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawLine(Graphics g, Point point1, Point point2, Color color)
		{
			g.SmoothingMode = SmoothingMode.HighQuality;
			g.DrawLine(GetPen(color), point1, point2);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawLine(Graphics g, Point point1, Point point2, Color color, int lineWidth)
		{
			g.SmoothingMode = SmoothingMode.HighQuality;
			g.DrawLine(GetPen(color, lineWidth), point1, point2);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawLine(Graphics g, Point point1, Point point2, Color color, int lineWidth,
			float[] arrDashLine = null)
		{
			g.SmoothingMode = SmoothingMode.HighQuality;
			var pen = GetPen(color, lineWidth);
			// The shared cached pen is dashed for this draw only: GetPen hands it out solid again,
			// so later solid draws with the same colour and width stay solid.
			pen.DashStyle = DashStyle.Dash;
			// Assigning DashPattern turns the pen into a custom dash. With a null array the pen
			// keeps the standard Dash pattern.
			if (arrDashLine != null)
				pen.DashPattern = arrDashLine;
			g.DrawLine(pen, point1, point2);
		}

		/// <summary>
		/// Strokes a polyline through all the points with the shared solid pen. The path built here
		/// is not disposed.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawLine(Graphics g, Point[] arrPoint, Color color)
		{
			g.SmoothingMode = SmoothingMode.HighQuality;
			GraphicsPath path = CreatePathFromPoints(arrPoint);
			g.DrawPath(GetPen(color), path);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawLine(Graphics g, Point[] arrPoint, Color color, int lineWidth)
		{
			g.SmoothingMode = SmoothingMode.HighQuality;
			GraphicsPath path = CreatePathFromPoints(arrPoint);
			g.DrawPath(GetPen(color, lineWidth), path);
		}

		/// <summary>
		/// Dashed form of the polyline draw; the dash on the shared pen lasts until the next GetPen
		/// call resets it.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawLine(Graphics g, Point[] arrPoint, Color color, int lineWidth,
			float[] arrDashLine = null)
		{
			g.SmoothingMode = SmoothingMode.HighQuality;
			GraphicsPath path = CreatePathFromPoints(arrPoint);
			var pen = GetPen(color, lineWidth);
			pen.DashStyle = DashStyle.Dash;
			if (arrDashLine != null)
				pen.DashPattern = arrDashLine;
			g.DrawPath(pen, path);
		}

		/// <summary>
		/// Strokes the caller's path dashed and leaves the Graphics smoothing as it is.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawDashPath(Graphics g, GraphicsPath path, Color color, int lineWidth = 1, float[] arrDashLine = null)
		{
			var pen = GetPen(color, lineWidth);
			pen.DashStyle = DashStyle.Dash;
			if (arrDashLine != null)
				pen.DashPattern = arrDashLine;
			g.DrawPath(pen, path);
		}

		/// <summary>
		/// The dashStyle defaults to Dash, so a caller who wants a solid stroke must pass
		/// DashStyle.Solid. A dash array replaces the style with a custom pattern.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawPath(Graphics g, GraphicsPath path, Color color, int lineWidth = 1, float[] arrDashLine = null, DashStyle dashStyle = DashStyle.Dash)
		{
			var pen = GetPen(color, lineWidth);
			pen.DashStyle = dashStyle;
			if (arrDashLine != null)
				pen.DashPattern = arrDashLine;
			g.DrawPath(pen, path);
		}

		/// <summary>
		/// Fills with the cached brush for the colour.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void FillPath(Graphics g, GraphicsPath path, Color color)
		{
			g.FillPath(GetBrush(color), path);
		}

		#endregion

		#region Align

		/// <summary>
		/// 如果图片的位置和文字位置冲突会自动调整文字位置
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Rectangle CalcTextRect(Rectangle rect, Size imgSize, skImageAlignment align, Padding padding,
			Size textSize, int iconPlaceText, bool upToDownWhenCenter = true, bool iconBeforeText = true)
		{
			// Returns the text box at its own size, textSize; only the position depends on
			// alignment, icon size, gap and the two flags. Every case starts from the padded
			// top-left, and an unlisted alignment keeps it. For example, with TopLeft,
			// iconBeforeText, rect at (10,10), left padding 4, an image 16 high and a gap of 3,
			// the text sits at (14, 29) below the icon.
			int intLeft = rect.X + padding.Left;
			int intTop = rect.Y + padding.Top;

			// Each case mirrors the matching case in CalcImageOrigin, so changing one side's
			// formula without the other moves text and icon apart.
			switch (align)
			{
				case skImageAlignment.TopLeft:
					if (iconBeforeText)
						intTop = rect.Y + imgSize.Height + iconPlaceText;
					else
						intLeft = rect.X + imgSize.Width + iconPlaceText;
					break;
				case skImageAlignment.TopCenter:
					intTop = rect.Y + imgSize.Height + + padding.Top + iconPlaceText;
					intLeft = rect.X + (rect.Width - textSize.Width)/2;
					break;
				case skImageAlignment.TopRight:
					if (iconBeforeText)
					{
						intTop = rect.Y + imgSize.Height + padding.Top + iconPlaceText;
						intLeft = rect.Right - padding.Right - textSize.Width;
					}
					else
					{
						intTop = rect.Y + padding.Top;
						intLeft = rect.Right - padding.Right - imgSize.Width - textSize.Width - iconPlaceText;
					}
					break;
				case skImageAlignment.MiddleLeft:
					if (iconBeforeText)
					{
						intTop = rect.Y + (rect.Height - textSize.Height)/2;
						intLeft = rect.X + padding.Left;
					}
					else
					{
						intTop = rect.Y + padding.Top;
						intLeft = rect.X + imgSize.Width + padding.Left + iconPlaceText;
					}
					break;
				case skImageAlignment.MiddleCenter:
					if (upToDownWhenCenter)
					{
						intTop = rect.Y + (rect.Height - (imgSize.Height + iconPlaceText + textSize.Height))/2;
						intLeft = rect.X + (rect.Width - textSize.Width)/2;
					}
					else
					{
						intTop = rect.Y + (rect.Height - textSize.Height)/2;
						intLeft = rect.X + rect.Width/2 + (imgSize.Width + iconPlaceText)/2 - textSize.Width/2;
					}
					break;
				case skImageAlignment.MiddleRight:
					if (iconBeforeText)
					{
						intTop = rect.Y + (rect.Height - textSize.Height)/2;
						intLeft = rect.X + (rect.Width - textSize.Width - padding.Right);
					}
					else
					{
						intLeft = rect.X + padding.Left;
						intTop = rect.Y + (rect.Height - textSize.Height)/2;
					}
					break;
				case skImageAlignment.BottomLeft:
					if (iconBeforeText)
					{
						intLeft = rect.X + padding.Left;
						intTop = rect.Bottom - (textSize.Height + padding.Bottom);
					}
					else
					{
						intLeft = rect.X + padding.Left + imgSize.Width + iconPlaceText;
						intTop = rect.Y + padding.Top;
					}
					break;
				case skImageAlignment.BottomCenter:
					intLeft = rect.X + (rect.Width - textSize.Width)/2;
					intTop = rect.Y + padding.Top;
					break;
				case skImageAlignment.BottomRight:
					if (iconBeforeText)
					{
						intLeft = rect.Right - padding.Right - textSize.Width;
						intTop = rect.Y + padding.Top;
					}
					else
					{
						intLeft = rect.X + (rect.Width - (textSize.Width + imgSize.Width + iconPlaceText))
						          - padding.Right;
						intTop = rect.Y + padding.Top;
					}
					break;
			}
			// Width and height are copied straight from textSize; nothing here clips them to rect.
			return new Rectangle(intLeft, intTop, textSize.Width, textSize.Height);
		}

		/// <summary>
		/// 如果图片的位置和文字位置冲突会自动调整图片位置
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Point CalcImageOrigin(Rectangle rect, Size imgSize, skImageAlignment align, Padding padding,
			Size textSize, int iconPlaceText, bool upToDownWhenCenter = true, bool iconBeforeText = true)
		{
			// Returns the top-left at which the image of imgSize is drawn, using the same
			// alignment and flag cases as CalcTextRect. An unlisted alignment leaves the padded
			// top-left.
			int intLeft = rect.X + padding.Left;
			int intTop = rect.Y + padding.Top;
			switch (align)
			{
				case skImageAlignment.TopLeft:
					if (iconBeforeText)
					{
						intTop = rect.Y + padding.Top;
					}
					else
					{
						intLeft = rect.X + textSize.Width + iconPlaceText;
					}
					break;
				case skImageAlignment.TopCenter:
					intTop = rect.Y + padding.Top;
					intLeft = rect.X + (rect.Width - imgSize.Width)/2;
					break;
				case skImageAlignment.TopRight:
					if (iconBeforeText)
					{
						intTop = rect.Y + padding.Top;
						intLeft = rect.Right - imgSize.Width - padding.Right;
					}
					else
					{
						intTop = rect.Y + padding.Top;
						intLeft = rect.Right - padding.Right - imgSize.Width;
					}
					break;
				case skImageAlignment.MiddleLeft:
					if (iconBeforeText)
					{
						intLeft = rect.X + padding.Left;
						intTop = rect.Y + (rect.Height - imgSize.Height)/2; ;
					}
					else
					{
						intLeft = rect.X + padding.Left + textSize.Width + iconPlaceText;
						intTop = rect.Y + (rect.Height - imgSize.Height)/2;
					}
					break;
				case skImageAlignment.MiddleCenter:
					if (upToDownWhenCenter)
					{
						intLeft = rect.X + (rect.Width - imgSize.Width)/2;
						intTop = rect.Y + (rect.Height - (textSize.Height + iconPlaceText + imgSize.Height))/2;
					}
					else
					{
						// Side by side: with rect.Width 100, text 40, image 32 and gap 4, the pair
						// is 76 wide and the image starts at 50 - 38 = 12.
						intLeft = rect.X + rect.Width/2 - (textSize.Width + imgSize.Width + iconPlaceText)/2;
						intTop = rect.Y + (rect.Height - imgSize.Height)/2;
					}
					break;
				case skImageAlignment.MiddleRight:
					if (iconBeforeText)
					{
						intLeft = rect.Right - padding.Right - imgSize.Width;
						intTop = rect.Y + (rect.Height - imgSize.Height)/2;
					}
					else
					{
						intTop = rect.Y + (rect.Height - imgSize.Height)/2; ;
						intLeft = rect.Right - padding.Right - imgSize.Width;
					}
					break;
				case skImageAlignment.BottomLeft:
					if (iconBeforeText)
					{
						intLeft = rect.X + padding.Left;
						intTop = rect.Bottom - imgSize.Height - padding.Bottom;
					}
					else
					{
						intLeft = rect.X + padding.Left + textSize.Width + iconPlaceText;
						intTop = rect.Y + padding.Top + (rect.Height - imgSize.Height)/2;
					}
					break;
				case skImageAlignment.BottomCenter:
					if (iconBeforeText)
					{
						intLeft = rect.X + (rect.Width - imgSize.Width)/2;
						intTop = rect.Bottom - imgSize.Height - padding.Bottom;
					}
					else
					{
						intLeft = rect.X + rect.Width/2 + textSize.Width/2 + iconPlaceText/2;
						intTop = rect.Y + (rect.Height - imgSize.Height)/2;
					}
					break;
				case skImageAlignment.BottomRight:
					if (iconBeforeText)
					{
						intLeft = rect.Right - padding.Right - imgSize.Width;
						intTop = rect.Bottom - imgSize.Height - padding.Bottom;
					}
					else
					{
						intLeft = rect.Right - padding.Right - imgSize.Width;
						intTop = rect.Y + (rect.Height - imgSize.Height)/2;
					}
					break;
			}
			// Only the origin is returned; the caller supplies the size, as GetBackgroundImageRect
			// does with the image size.
			return new Point(intLeft, intTop);
		}

		#endregion

		#region DrawImage

		/// <summary>
		/// Fills and outlines a rounded rectangle, optionally with a triangle pointer. The fill is
		/// skipped for Color.Empty. The outline needs a non-empty stroke colour, a border type
		/// other than None and a positive width. FullBorder strokes the whole path; other types
		/// draw straight edges and corner arcs separately.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void FillRoundRect(Graphics g, Rectangle rect, skBorderType borderType, skBorderRadius rectRadius,
			int widthBorder, Color colorStroke, Color colorFill, float[] arrDashLine = null, DashStyle dashStyle = DashStyle.Dash, skTrianglePosition trianglePosition = skTrianglePosition.None, int triangleWidth = 12, int triangleHeight = 5, int trianglePlaceCorner = 15, int panWidth = 1)
		{
			if (g == null)
				return;
			g.SmoothingMode = SmoothingMode.HighQuality;
			// The path is disposed after the draw; fill and stroke both come from this same
			// outline, so they line up.
			using (GraphicsPath path = CreateRoundPath(rect, rectRadius, trianglePosition, triangleWidth, triangleHeight, trianglePlaceCorner, panWidth))
			{
				if (colorFill != Color.Empty)
				{
					g.FillPath(GetBrush(colorFill), path);
				}
				// The fill is drawn first, so the stroke is painted on top of its edge.
				if (colorStroke != Color.Empty
				    && borderType != skBorderType.None
					&& widthBorder > 0)
				{
					switch (borderType)
					{
						case skBorderType.None:
							break;
						case skBorderType.FullBorder:
							DrawPath(g, path, colorStroke, widthBorder, arrDashLine, dashStyle);
							break;
						default:
							// Smoothing was just set to HighQuality, so Custom is chosen here, and
							// the four-argument GetPen turns it into round caps.
							LineCap lineCap = g.SmoothingMode == SmoothingMode.HighQuality
								? LineCap.Custom
								: LineCap.Square;
							switch (borderType)
							{
								case skBorderType.LeftBorder:
									// Single-side edges use the caller's rect, not the
									// triangle-shortened copy inside CreateRoundPath, and stop
									// where the corner radii begin. Each call creates a new pen of
									// its own rather than a cached one.
									g.DrawLine(GetPen(colorStroke, widthBorder, dashStyle, lineCap), new Point(rect.X, rect.Y + rectRadius.TopLeft)
										, new Point(rect.X, rect.Y + rect.Height - rectRadius.BottomLeft));
									break;
								case skBorderType.TopBorder:
									g.DrawLine(GetPen(colorStroke, widthBorder, dashStyle, lineCap), new Point(rect.X + rectRadius.TopLeft, rect.Y),
										new Point(rect.Right - rectRadius.TopRight, rect.Y));
									break;
								case skBorderType.RightBorder:
									g.DrawLine(GetPen(colorStroke, widthBorder, dashStyle, lineCap), new Point(rect.Right, rect.Y + rectRadius.TopRight),
										new Point(rect.Right, rect.Bottom - rectRadius.BottomRight));
									break;
								case skBorderType.BottomBorder:
									g.DrawLine(GetPen(colorStroke, widthBorder, dashStyle, lineCap), new Point(rect.X + rectRadius.BottomLeft, rect.Bottom),
										new Point(rect.Right - rectRadius.BottomRight, rect.Bottom));
									break;
							}
							// After any single edge, the corners named by borderType are stroked
							// as well, so a combined value such as TopLeft plus TopRight draws
							// those arcs with their edges.
							using (GraphicsPath cornerPath = CreateCornerPath(rect, rectRadius, borderType))
							{
								DrawPath(g, cornerPath, colorStroke, widthBorder, arrDashLine, dashStyle);
							}
							break;
					}
				}
			}
		}

		/// <summary>
		/// Fills without any pen, so the smoothing mode set here has no effect on edges that lie on
		/// whole pixels.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void FillRect(Graphics g, Rectangle rect, Color color)
		{
			if (g == null)
				return;
			g.SmoothingMode = SmoothingMode.HighQuality;
			g.FillRectangle(GetBrush(color), rect);
		}

		/// <summary>
		/// A dash array applies only for non-solid styles. The style is assigned after the pattern,
		/// and on the shared pen both stay until the next GetPen call.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawRect(Graphics g, Rectangle rect, Color strokeColor, int lineWidth = 1,
			float[] arrDashLine = null, DashStyle dashStyle = DashStyle.Dash)
		{
			g.SmoothingMode = SmoothingMode.HighQuality;
			Pen pen = GetPen(strokeColor, lineWidth);
			if (dashStyle != DashStyle.Solid && arrDashLine != null)
				pen.DashPattern = arrDashLine;
			pen.DashStyle = dashStyle;
			g.DrawRectangle(pen, rect);
		}

		/// <summary>
		/// Float width: GetPen(Color, float) rounds to the nearest even, so 1.5 gives 2 and 2.5
		/// also gives 2.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawLine(Graphics g, Point pos1, Point pos2, Color color, float lineWidth = 1)
		{
			g.SmoothingMode = SmoothingMode.HighQuality;
			g.DrawLine(GetPen(color, lineWidth), pos1, pos2);
		}

		/// <summary>
		/// Angles are in degrees measured clockwise from the positive x axis, as GDI+ uses. Either
		/// colour may be Color.Empty to skip the fill or the outline.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawPie(Graphics g, Rectangle rect, float startAngle, float sweepAngle,
			Color strokeColor, Color fillColor, int lineWidth = 1)
		{
			g.SmoothingMode = SmoothingMode.HighQuality;
			if (fillColor != Color.Empty)
			{
				g.FillPie(GetBrush(fillColor), rect, startAngle, sweepAngle);
			}
			if (strokeColor != Color.Empty)
			{
				g.DrawPie(GetPen(strokeColor, lineWidth), rect, startAngle, sweepAngle);
			}
		}

		/// <summary>
		/// Fills then strokes the ellipse inside rect. The dash handling matches DrawRect, so the
		/// default style is Dash unless Solid is passed.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawCircle(Graphics g, Rectangle rect, Color strokeColor, Color fillColor, int lineWidth = 1,
			float[] arrDashLine = null, DashStyle dashStyle = DashStyle.Dash)
		{
			g.SmoothingMode = SmoothingMode.HighQuality;
			if (fillColor != Color.Empty)
			{
				g.FillEllipse(GetBrush(fillColor), rect);
			}
			if (strokeColor != Color.Empty)
			{
				Pen pen = GetPen(strokeColor, lineWidth);
				if (dashStyle != DashStyle.Solid && arrDashLine != null)
					pen.DashPattern = arrDashLine;
				pen.DashStyle = dashStyle;
				g.DrawEllipse(pen, new Rectangle(rect.X, rect.Y, rect.Width, rect.Height));
			}
		}

		/// <summary>
		/// The gradient runs from startPoint to endPoint; skLinearGradient supplies the brush used
		/// to fill the path.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawLinearGradient(Graphics g, GraphicsPath path, Color startColor, Color endColor,
			Point startPoint, Point endPoint)
		{
			skLinearGradient gradient = new skLinearGradient(startColor, endColor, startPoint, endPoint);
			g.FillPath(gradient.Brush, path);
		}

		/// <summary>
		/// Images narrower than 40 px are scaled with nearest-neighbour so small icons keep hard
		/// pixels; wider ones use bicubic. The mode stays set on g after the call.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawImage(Graphics g, Image srcImage, int posX, int posY)
		{
			InterpolationMode interPolationMode = InterpolationMode.HighQualityBicubic;
			if (srcImage.Width < 40)
			{
				interPolationMode = InterpolationMode.NearestNeighbor;
			}
			g.InterpolationMode = interPolationMode;
			g.DrawImage(srcImage, posX, posY);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawImage(Graphics g, Image srcImage, Rectangle dstRect)
		{
			InterpolationMode interPolationMode = InterpolationMode.HighQualityBicubic;
			if (srcImage.Width < 40)
			{
				interPolationMode = InterpolationMode.NearestNeighbor;
			}
			g.InterpolationMode = interPolationMode;
			g.DrawImage(srcImage, dstRect);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawImage(Graphics g, Image srcImage, Rectangle dstRect, Rectangle srcRect)
		{
			InterpolationMode interPolationMode = InterpolationMode.HighQualityBicubic;
			if (srcImage.Width < 40)
			{
				interPolationMode = InterpolationMode.NearestNeighbor;
			}
			g.InterpolationMode = interPolationMode;
			g.DrawImage(srcImage, dstRect, srcRect, GraphicsUnit.Pixel);
		}

		/// <summary>
		/// A TextureBrush repeats the image from the graphics origin, not from rectDraw's corner,
		/// so tiles line up across separate calls.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void TileImage(Graphics g, Image srcImage, Rectangle rectDraw)
		{
			TextureBrush brush = new TextureBrush(srcImage);
			g.FillRectangle(brush, rectDraw);
		}

		/// <summary>
		/// Works in local coordinates: the result is relative to (0,0), not to rect's location.
		/// With stretching, the rect grows 10 px on each side, so 100x50 becomes (-10,-10,120,70).
		/// Otherwise the image keeps its natural size and is placed by CalcImageOrigin with no
		/// padding, no text and a gap of 12.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Rectangle GetBackgroundImageRect(Rectangle rect, Image srcImage, skImageAlignment imageAlign, bool isStretchImage = false)
		{
			Rectangle dstRect = new Rectangle(Point.Empty, rect.Size);
			if (isStretchImage)
			{
				dstRect.Inflate(10, 10);
				return dstRect;
			}
			try
			{
				/*=============================计算将原始图片适配到大小和对齐方式=============================*/
				dstRect.Location = CalcImageOrigin(dstRect, srcImage.Size, imageAlign, Padding.Empty, Size.Empty,
					12);
				// With MiddleCenter the empty text still counts the gap of 12: for a height of 100
				// and a 40 px image, top is (100 - 52) / 2 = 24, not 30.
				dstRect.Size = srcImage.Size;
			}
			catch
			{

			}
			return dstRect;
		}

		/// <summary>
		/// Draws the image scaled into rect; with stretching, the tiled fill is painted first and
		/// the scaled image then covers the same area.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawBackgroudImage(Graphics g, Rectangle rect, Image srcImage,
			skImageAlignment imageAlign, bool isStretchImage = false)
		{
			Rectangle dstRect = rect; 
			if (isStretchImage)
			{
				TileImage(g, srcImage, dstRect);
			}
			DrawImage(g, srcImage, dstRect);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawImage(Graphics g, Rectangle rect, skSplit split, Image srcImage, bool enable = true,
			skMouseState currentState = skMouseState.MouseLeave, skImageState totalState = skImageState.OneState,
			skImageLayout imgLayout = skImageLayout.Horizontal, bool isStretchImage = false, bool flipImage = false)
		{
			// Clone gives a new Image that this method flips, so the caller's image keeps its
			// orientation.
			if (flipImage && srcImage != null)
			{
				// A flipped image is drawn from a mirrored copy; the frames are mirrored with it.
				srcImage = (Image)srcImage.Clone();
				srcImage.RotateFlip(RotateFlipType.RotateNoneFlipX);
			}
			// The numeric value of totalState is the frame count passed to GetImageByIndex.
			if (totalState != skImageState.OneState)
			{
				int intIndex = 0;
				// Disabled multi-state images use the first index whose TipDisable entry is 1, or
				// frame 0 if none is. The strip is cut into as many frames as totalState says.
				if (!enable && split.TipDisable.Length > 0)
				{
					for (int i = 0; i < split.TipDisable.Length; i++)
					{
						if (split.TipDisable[i] == 1)
						{
							intIndex = i;
							break;
						}
					}
					using (Image img = GetImageByIndex(srcImage, intIndex, (int)totalState, imgLayout))
						DrawImage(g, img, rect);
				}
				else
				{
					// Enabled multi-state images pick their frame from the mouse state.
					DrawImages(g, rect, srcImage, currentState, totalState, imgLayout, isStretchImage);
				}
			}
			else
			{
				// A one-state image is still sliced with the frame count from totalState, at index
				// 0.
				if (enable)
				{

					DrawImages(g, rect, srcImage, currentState, totalState, imgLayout, isStretchImage);
				}
				else
				{
					// Disabled one-state images use the cached grey copy rather than a frame,
					// scaled into rect.
					DrawImage(g, GetDisabledImage(srcImage), rect);
				}
			}
		}

		/// <summary>
		/// Maps the mouse state to a frame: three-state strips have leave, down and enter;
		/// six-state strips add focus and the two checked states; nine-state strips add the three
		/// StateDown states. A state with no slot in its strip, or any other strip size, uses frame
		/// 0. The frame is sliced, drawn into rect and disposed.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void DrawImages(Graphics g, Rectangle rect, Image srcImage, skMouseState currentState,
			skImageState totalState = skImageState.OneState, skImageLayout imgLayout = skImageLayout.Horizontal, bool isStretchImage = false)
		{
			int intIndex = 0;
			if (totalState == skImageState.ThreeState)
			{
				switch (currentState)
				{
					case skMouseState.MouseLeave:
						intIndex = 0;
						break;
					case skMouseState.MouseDown:
						intIndex = 1;
						break;
					case skMouseState.MouseEnter:
						intIndex = 2;
						break;
				}
			}
			else if (totalState == skImageState.SixState)
			{
				switch (currentState)
				{
					case skMouseState.MouseLeave:
						intIndex = 0;
						break;
					case skMouseState.MouseDown:
						intIndex = 1;
						break;
					case skMouseState.MouseEnter:
						intIndex = 2;
						break;
					case skMouseState.MouseFocus:
						intIndex = 3;
						break;
					case skMouseState.MouseCheckLeave:
						intIndex = 4;
						break;
					case skMouseState.MouseCheckEnter:
						intIndex = 5;
						break;
				}
			}
			else if (totalState == skImageState.NineState)
			{
				switch (currentState)
				{
					case skMouseState.MouseLeave:
						intIndex = 0;
						break;
					case skMouseState.MouseDown:
						intIndex = 1;
						break;
					case skMouseState.MouseEnter:
						intIndex = 2;
						break;
					case skMouseState.MouseFocus:
						intIndex = 3;
						break;
					case skMouseState.MouseCheckLeave:
						intIndex = 4;
						break;
					case skMouseState.MouseCheckEnter:
						intIndex = 5;
						break;
					case skMouseState.StateDown:
						intIndex = 6;
						break;
					case skMouseState.StateDownFocus:
						intIndex = 7;
						break;
					case skMouseState.StateDownHover:
						intIndex = 8;
						break;
				}
			}
			// The sliced frame belongs only to this call and is disposed right after it is drawn.
			using (Image bgImg = GetImageByIndex(srcImage, intIndex, (int)totalState, imgLayout))
				DrawImage(g, bgImg, rect);

		}


		#endregion

		#region String

		/// <summary>
		/// Turns a ContentAlignment into TextRenderer flags. An alignment outside the nine named
		/// values keeps Default. Without single-line mode, WordBreak is always added, so text wraps
		/// at the rectangle width.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static TextFormatFlags CreateTextFormatFlags(ContentAlignment align, bool blnEndEllipsis, bool blnNoPrefix, bool blnSingleLine)
		{
			TextFormatFlags flags = TextFormatFlags.Default;
			switch (align)
			{
				case ContentAlignment.TopLeft:
					flags |= TextFormatFlags.Top | TextFormatFlags.Left;
					break;
				case ContentAlignment.TopCenter:
					flags |= TextFormatFlags.Top | TextFormatFlags.HorizontalCenter;
					break;
				case ContentAlignment.TopRight:
					flags |= TextFormatFlags.Top | TextFormatFlags.Right;
					break;
				case ContentAlignment.MiddleLeft:
					flags |= TextFormatFlags.VerticalCenter | TextFormatFlags.Left;
					break;
				case ContentAlignment.MiddleCenter:
					flags |= TextFormatFlags.VerticalCenter | TextFormatFlags.HorizontalCenter;
					break;
				case ContentAlignment.MiddleRight:
					flags |= TextFormatFlags.VerticalCenter | TextFormatFlags.Right;
					break;
				case ContentAlignment.BottomLeft:
					flags |= TextFormatFlags.Bottom | TextFormatFlags.Left;
					break;
				case ContentAlignment.BottomCenter:
					flags |= TextFormatFlags.Bottom | TextFormatFlags.HorizontalCenter;
					break;
				case ContentAlignment.BottomRight:
					flags |= TextFormatFlags.Bottom | TextFormatFlags.Right;
					break;
			}
			if (blnEndEllipsis)
				flags |= TextFormatFlags.EndEllipsis;
			if (blnNoPrefix)
				flags |= TextFormatFlags.NoPrefix;
			if (blnSingleLine)
				flags |= TextFormatFlags.SingleLine;
			else
				flags |= TextFormatFlags.WordBreak;
			return flags;
		}

		/// <summary>
		/// ContentAlignment values are powers of two (TopLeft 1, TopCenter 2, TopRight 4,
		/// MiddleLeft 16 … BottomRight 1024), so log2 gives 0–2, 4–6 or 8–10. The remainder by 4
		/// picks the horizontal alignment and the quotient by 4 the vertical one.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static StringFormat CreateStringFormat(ContentAlignment align, bool noWrap)
		{
			StringFormat sf = new StringFormat();
			// For example, MiddleRight is 64, log2 gives 6, 6 % 4 = 2 gives Far, and 6 / 4 = 1
			// gives Center. BottomCenter is 512, which gives 9: Center across and Far down.
			int index = (int)Math.Round(Math.Log((int)align, 2));
			int h = index % 4;
			if (h == 1)
				sf.Alignment = StringAlignment.Center;
			else if (h == 2)
				sf.Alignment = StringAlignment.Far;
			h = index / 4;
			if (h == 1)
				sf.LineAlignment = StringAlignment.Center;
			else if (h == 2)
				sf.LineAlignment = StringAlignment.Far;
			// NoWrap keeps each line unbroken; LineLimit instead drops a last line that would only
			// partly fit the layout box.
			sf.FormatFlags = noWrap ? StringFormatFlags.NoWrap : StringFormatFlags.LineLimit;
			sf.HotkeyPrefix = System.Drawing.Text.HotkeyPrefix.Hide;
			return sf;
		}

        /// <summary>
        /// Draws with GDI through TextRenderer, using flags built from the alignment and the three
        /// switches; the line-break mode parameter does not enter into them.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawText(Graphics g, string text, Color colorText, Font fontText, Rectangle rectText,
			ContentAlignment alignText = ContentAlignment.MiddleCenter, skLineBreakMode mode = skLineBreakMode.WordWrap,
			bool isEndEllipsis = false, bool isSingleLine = false, bool isNoPrefix = false)
		{
			TextFormatFlags flags = CreateTextFormatFlags(alignText, isEndEllipsis, isNoPrefix, isSingleLine);
			g.SmoothingMode = SmoothingMode.HighQuality;
			TextRenderer.DrawText(g, text, fontText, rectText, colorText, flags);
		}

		/// <summary>
		/// Draws with the no-wrap format from the alignment, then returns the unbounded measured
		/// size centred in textRect, whatever textAlign was. For example, a textRect of
		/// (0,0,100,30) and a measured size of 40x14 give (30,8,40,14).
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Rectangle DrawString(Graphics g, string strText, Color textColor, Font textFont, Rectangle textRect, ContentAlignment textAlign)
		{
			Rectangle textRectDraw = new Rectangle();
			StringFormat sft = CreateStringFormat(textAlign, true);
			DrawString(g, strText, textColor, textFont, textRect, sft);

			//重新生成字符的区域
			SizeF size = g.MeasureString(strText, textFont);

			int intFrontWidth = (int)((textRect.Right - textRect.Left - size.Width) / 2);
			int intFrontHeight = (int)((textRect.Bottom - textRect.Top - size.Height) / 2);

			textRectDraw = new Rectangle(textRect.Left + intFrontWidth, textRect.Top + intFrontHeight, (int)size.Width, (int)size.Height);

			return textRectDraw;
		}

		/// <summary>
		/// Like the six-argument form, but padding shifts the returned box. With padding 4 on every
		/// side, the same 100x30 rect and 40x14 text give x = (100-40-4)/2 + 2 = 30 and y =
		/// (30-14-8)/2 + 2 = 6.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Rectangle DrawString(Graphics g, string strText, Color textColor, Font textFont, Rectangle textRect, ContentAlignment textAlign, Padding padding)
		{
			Rectangle textRectDraw = new Rectangle();
			StringFormat sft = CreateStringFormat(textAlign, true);
			DrawString(g, strText, textColor, textFont, textRect, sft);
			//重新生成字符的区域
			SizeF size = g.MeasureString(strText, textFont);

			int intFrontWidth = (int)((textRect.Right - textRect.Left - size.Width - padding.Right) / 2);
			int intFrontHeight = (int)((textRect.Bottom - textRect.Top - size.Height - padding.Bottom * 2) / 2);

			textRectDraw = new Rectangle(textRect.Left + intFrontWidth + padding.Left / 2, textRect.Top + intFrontHeight + padding.Top / 2, (int)size.Width, (int)size.Height);

			return textRectDraw;
		}

		/// <summary>
		/// Measures first so the optional rounded background can be painted under the text. That
		/// background starts left and above the returned box by the left and top padding, and is
		/// wider and taller by the right and bottom padding. The text itself is then laid out by
		/// the format over the whole of textRect.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Rectangle DrawString(Graphics g, string strText, Color textColor, Font textFont, Rectangle textRect, ContentAlignment textAlign, Padding textPadding, Color textBackColor, bool noWarp = false, int radius = 0)
		{
			Rectangle textRectDraw = new Rectangle();
			StringFormat sft = CreateStringFormat(textAlign, noWarp);
			//重新生成字符的区域
			SizeF size = g.MeasureString(strText, textFont);

			int intFrontWidth = (int)((textRect.Right - textRect.Left - size.Width - textPadding.Right) / 2);
			int intFrontHeight = (int)((textRect.Bottom - textRect.Top - size.Height - textPadding.Bottom * 2) / 2);

			textRectDraw = new Rectangle(textRect.Left + intFrontWidth + textPadding.Left / 2, textRect.Top + intFrontHeight + textPadding.Top / 2, (int)size.Width, (int)size.Height);
			// Color.Empty skips the background; the path built for it is not disposed.
			if (textBackColor != Color.Empty)
			{
				GraphicsPath textPath = CreateRoundPath(new Rectangle(textRectDraw.X - textPadding.Left, textRectDraw.Y - textPadding.Top, textRectDraw.Width + textPadding.Right, textRectDraw.Height + textPadding.Bottom), new skBorderRadius(radius));
				g.FillPath(GetBrush(textBackColor), textPath);
			}
			// Text is drawn last so it sits on top of the background.
			DrawString(g, strText, textColor, textFont, textRect, sft);
			return textRectDraw;
		}

		/// <summary>
		/// Maps every character index covered by an occurrence of an item's Sign to that Sign. For
		/// example, "a/rb" with a Sign "/r" of Len 2 gives {1:"/r", 2:"/r"}. Occurrences of one
		/// Sign do not overlap, because the scan jumps past each match. If two signs cover the same
		/// index, Dictionary.Add throws ArgumentException.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private static Dictionary<int, string> GetSpecialCharIndex(string strContent, Dictionary<string, skItemInfo> dictSpecial)
		{
			Dictionary<int, string> dictContent = new Dictionary<int, string>();
			foreach (var item in dictSpecial.Values)
			{
				// Each item's Len is trusted to be the length it compares; once a window of that
				// length would run past the end, the scan for that item stops.
				for (int intStartIndex = 0; intStartIndex < strContent.Length; intStartIndex++)
				{
					if (intStartIndex + item.Len > strContent.Length)//最后的下标是否越过字符的长度
						break;
					string sameStr = strContent.Substring(intStartIndex, item.Len);
					if (item.Sign.Equals(sameStr))
					{
						for (int i = intStartIndex; i < intStartIndex + item.Len; i++)
						{
							dictContent.Add(i, sameStr);
						}
						// Together with the loop's own increment, this moves the scan to the first
						// character after the match.
						intStartIndex += item.Len - 1;
					}
				}
			}
			return dictContent;
		}

		/// <summary>
		/// Copies the keys into a list that DrawLabel searches once per character.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private static List<int> GetIndexList(Dictionary<int, string> contentIndex)
		{
			var list = new List<int>();
			foreach (var key in contentIndex.Keys)
			{
				list.Add(key);
			}
			return list;
		}

		/// <summary>
		/// Size of "W" per Font object, measured on the first Graphics that asks; later calls with
		/// another Graphics reuse it.
		/// </summary>
		private static Dictionary<Font, Size> dictFontSize = new Dictionary<Font, Size>();

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static Size GetCharSize(Graphics g, Font font)
		{
			// The first request for a font measures "W" and caches it; every request returns the
			// cached size.
			if (!dictFontSize.ContainsKey(font))
			{
				dictFontSize.Add(font, MeasureString(g, "W", font));
			}
			return dictFontSize[font];
		}

		/// <summary>
		/// Tests the CJK Unified Ideographs range U+4E00 to U+9FA5; CJK punctuation and the
		/// extension blocks fall outside it.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool IsCJK(char chr)
		{
			return chr >= 0x4e00 && chr <= 0x9FA5;
		}

		/// <summary>
		/// True for whitespace and for any character in a Unicode punctuation category.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static bool CheckIsLineSplitChar(char currentChar)
		{
			return char.IsWhiteSpace(currentChar) || char.IsPunctuation(currentChar);
		}

		/// <summary>
		/// note:当前位置不支持多国语言
		/// 名字后面跟 “/r” 替换字符为“/”
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static int DrawLabel(Graphics g, string strContent, Rectangle rectContent, Color colorContent, Font fontContent, ContentAlignment alignContent, Padding paddingContent, int lineDiff = 5, bool byWordWrapping = true, Dictionary<string, skItemInfo> dictSpecial = null)
		{
			// Lays out text character by character from the padded top-left, wrapping at the right
			// padding and highlighting indexes covered by special signs. It returns the y just
			// below the last line: the last line's top plus the font height. Without word
			// wrapping, the text is drawn once at a position set by horizontal alignment. Short
			// text goes through one per-character loop; longer text is walked in measured runs.
			g.TextRenderingHint = TextRenderingHint.AntiAlias; // 使文字光滑
			g.SmoothingMode = SmoothingMode.AntiAlias;
			g.InterpolationMode = InterpolationMode.HighQualityBicubic;

			Size sizeFont = GetCharSize(g, fontContent);

			//初始化点的位置
			int intLeft = rectContent.X + paddingContent.Left;
			int intTop = rectContent.Y + paddingContent.Top;

			// This is the width-limited MeasureString, whose width is the row limit it worked out,
			// not the text's own width.
			Size sizeRow = MeasureString(g, strContent, fontContent, rectContent.Width);
			// Only horizontal alignment applies here; the text always starts at the top padding.
			if (!byWordWrapping)
			{
				//	 计算起始下标
				if (alignContent == ContentAlignment.TopCenter || alignContent == ContentAlignment.MiddleCenter || alignContent == ContentAlignment.BottomCenter)
					intLeft += ((rectContent.Width - paddingContent.Horizontal) - sizeRow.Width) / 2;
				else if (alignContent == ContentAlignment.TopRight || alignContent == ContentAlignment.MiddleRight || alignContent == ContentAlignment.BottomRight)
					intLeft += ((rectContent.Width - paddingContent.Horizontal) - sizeRow.Width);
				else
					intLeft = rectContent.X + paddingContent.Left;
				DrawString(g, strContent, colorContent, fontContent, new Point(intLeft, intTop));
				return (int)(intTop + sizeRow.Height);
			}
			//计算高亮字体
			Dictionary<int, string> contentIndex = new Dictionary<int, string>();
			// Without special signs the index list stays empty, so no character takes the
			// highlight path.
			if (dictSpecial != null)
			{
				contentIndex = GetSpecialCharIndex(strContent, dictSpecial);
			}
			var list = GetIndexList(contentIndex);
			// A measured height under one "W" line plus 10 px means the text fits on one row, so
			// it is drawn in a single pass.
			if (sizeRow.Height < sizeFont.Height + 10)
			{
				for (int i = 0; i < strContent.Length; i++)
				{
					if (list.Contains(i))//文本带符号需要特殊处理
					{
						// Each index covered by a sign draws "/" in that sign's font and colour,
						// centred on the plain character's height, and advances by the plain
						// character's width.
						var key = contentIndex[i];
						var left = intLeft;
						var perTextSize = MeasureString(g, strContent[i].ToString(), fontContent);
						intLeft += perTextSize.Width;
						var signSize = MeasureString(g, key, dictSpecial[key].Font);
						var top = intTop + (int)(perTextSize.Height / 2f - signSize.Height / 2f);

						DrawString(g, "/", dictSpecial[key].Color, dictSpecial[key].Font, new Point(left, top));
						continue;
					}
					//判断下一个是否是字母或者数字
					bool isCanMerge = false;
					// A character followed by a letter or digit goes through the CJK path, which
					// never treats it as a line break.
					if (i + 1 < strContent.Length)
					{
						char ch = strContent[i + 1];
						if (char.IsLetterOrDigit(ch))
						{
							isCanMerge = true;
						}
					}
					bool isJCK = strContent[i] >= 0x4e00 && strContent[i] <= 0x9FA5;

					if (isJCK)
					{
						//文件结构特殊处理
						intLeft = DebugLabelCJK(g, rectContent, colorContent, fontContent, lineDiff, sizeFont, paddingContent, strContent[i].ToString(), intLeft, ref intTop);
					}
					else if (isCanMerge)
					{
						intLeft = DebugLabelCJK(g, rectContent, colorContent, fontContent, lineDiff, sizeFont, paddingContent, strContent[i].ToString(), intLeft, ref intTop);
					}
					else
					{
						intLeft = DebugCLabel(g, rectContent, colorContent, fontContent, lineDiff, sizeFont, paddingContent, strContent[i].ToString(), intLeft, ref intTop);
					}
				}
				// The result is the bottom of the last line drawn; wrapping inside the helpers may
				// have moved intTop down several lines.
				return intTop + fontContent.Height;
			}
			//===================================用 split 形式来自动换行=============================================
			var len = strContent.Length;
			// Walks the text in runs; len is set by the measurement below and becomes the step to
			// the next run.
			for (int i = 0; i < strContent.Length; i += len)
			{
				//特殊处理
				if (strContent[i].Equals('\n'))
				{
					// A newline is skipped and starts a new line at the left padding. Only a
					// newline that lands at the start of a measured row is handled this way; one
					// that ends the text leaves nothing more to draw.
					i++;
					intTop += sizeFont.Height + lineDiff;
					intLeft = rectContent.X + paddingContent.Left;
					if (i == strContent.Length)
						break;
				}
				int rowSize = 0;
				// The run grows one character at a time until its measured height passes
				// sizeFont.Height + 10. len is then the last length that stayed within that
				// height, or 1 if none did, or the rest of the text when the end comes first.
				for (int j = 1; ; j++)
				{
					sizeRow = MeasureString(g, strContent.Substring(i, j), fontContent);
					if (sizeRow.Height > sizeFont.Height + 10)
					{
						len = j - 1;
						if (len == 0) len = 1;
						break;
					}
					rowSize = j;
					if (i + j == strContent.Length)
					{
						len = j;
						break;
					}
				}

				sizeRow = MeasureString(g, strContent.Substring(i, rowSize), fontContent);
				//用指定符号适配特殊字段符 


				for (int j = 0; j < len; j++)
				{
					// Highlighted characters in a run draw the whole sign text, centred on the "W"
					// height, and still advance by the plain character's width.
					if (list.Contains(i + j))
					{
						//文本带符号需要特殊处理
						var key = contentIndex[i + j];
						var left = intLeft;
						var perTextSize = MeasureString(g, strContent[i + j].ToString(), fontContent);
						intLeft += perTextSize.Width;
						var signSize = MeasureString(g, key, dictSpecial[key].Font);
						var top = intTop + (int)(sizeFont.Height / 2f - signSize.Height / 2f);
						DrawString(g, key, dictSpecial[key].Color, dictSpecial[key].Font, new Point(left, top));
						continue;
					}
					//判断下一个是否是字母或者数字
					bool isCanMerge = false;
					if (i + j + 1 < strContent.Length)
					{
						char ch = strContent[i + j + 1];
						if (char.IsLetterOrDigit(ch))
						{
							isCanMerge = true;
						}
					}
					bool isJCK = strContent[i + j] >= 0x4e00 && strContent[i + j] <= 0x9FA5;
					if (isJCK)
					{
						//文件结构特殊处理
						intLeft = DebugLabelCJK(g, rectContent, colorContent, fontContent, lineDiff, sizeFont, paddingContent, strContent[i + j].ToString(), intLeft, ref intTop);
					}
					else if (isCanMerge)
					{
						intLeft = DebugLabelCJK(g, rectContent, colorContent, fontContent, lineDiff, sizeFont, paddingContent, strContent[i + j].ToString(), intLeft, ref intTop);
					}
					else
					{
						intLeft = DebugCLabel(g, rectContent, colorContent, fontContent, lineDiff, sizeFont, paddingContent, strContent[i + j].ToString(), intLeft, ref intTop);
					}
				}
			}
			return intTop + fontContent.Height;
		}

        /// <summary>
        /// Rounds both sides up to whole pixels, so 40.2 by 13.6 becomes 41 by 14.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
		public static Size MeasureString(Graphics g, string strText, Font textFont)
		{
			SizeF sizeF = g.MeasureString(strText, textFont);
			return new Size(CeilingToInt(sizeF.Width), CeilingToInt(sizeF.Height));
		}

		/// <summary>
		/// Estimates a wrapped block for maxWidth: the row limit is maxWidth less the font's
		/// HeightPadding, and the row count is the unbounded text width divided by that limit. The
		/// width returned is the row limit, not the text width. Each full row adds the text height
		/// plus lineDiff, and a partial last row adds one more. For example, a text 250 wide and 14
		/// high with a limit of 100 and lineDiff 5 gives 2 full rows plus a partial one, a height
		/// of 3 × 19 − 5 = 52.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Size MeasureString(Graphics g, string strText, Font textFont, int maxWidth, int lineDiff = 5, ContentAlignment textAlign = ContentAlignment.MiddleLeft)
		{
			StringFormat sf = new StringFormat { LineAlignment = StringAlignment.Center };
			SizeF sizeT = g.MeasureString(strText, textFont);
			float intRowsWidthLimit = maxWidth - textFont.HeightPadding();//默认增加一个字符的padding
			float intTmpWidth = intRowsWidthLimit;
			// The division truncates, so text narrower than one row gives 0 rows and uses the
			// single-line branch below.
			int intRows = (int)(sizeT.Width / intRowsWidthLimit);
			int tmpMaxWidth = maxWidth;
			bool blnIsNeedRow = false;
			SizeF tmpSize = sizeT;
			// When the text is narrower than one row, the width is narrowed in 5 px steps until
			// GDI+ wraps it onto two lines. The loop below then keeps narrowing while it stays on
			// one line; the last one-line width becomes the row limit. Text that stays on one line
			// even 1 px wide (empty, or a single character) never wraps and keeps one row.
			if (intRows == 0 && g.MeasureString(strText, textFont, 1, sf).Height > textFont.Height + 5)
			{
				tmpSize = g.MeasureString(strText, textFont, maxWidth, sf);
				//扩充到最大宽度
				while (tmpSize.Height <= textFont.Height + 5)
				{
					tmpMaxWidth -= 5;
					tmpSize = g.MeasureString(strText, textFont, tmpMaxWidth, sf);
				}
				intRowsWidthLimit = tmpMaxWidth - textFont.HeightPadding();
				intTmpWidth = intRowsWidthLimit;
				intRows = (int)(sizeT.Width / intRowsWidthLimit);
				blnIsNeedRow = true;
			}
			//满足的情况下扩充
			while (blnIsNeedRow)
			{
				tmpMaxWidth -= 5;
				tmpSize = g.MeasureString(strText, textFont, tmpMaxWidth, sf);
				if (tmpSize.Height > textFont.Height + 5)
					break;
				intRowsWidthLimit = tmpMaxWidth - textFont.HeightPadding();
				intTmpWidth = intRowsWidthLimit;
				intRows = ((int)sizeT.Width / (int)intRowsWidthLimit);
			}
			// With zero rows, the height is simply the measured height of one line.
			int intTmpHeight = 0;
			float intRowWidth = 0;
			if (intRows == 0)
			{
				intRowWidth = sizeT.Width;
				intTmpWidth = (int)intRowWidth;
				intTmpHeight = (int)sizeT.Height;
			}
			else
			{
				// A remainder of zero means the rows divide evenly and no partial row is added.
				intRowWidth = intRowsWidthLimit;
				intTmpHeight = (int)(intRows * (sizeT.Height + lineDiff) - lineDiff);
				// Both sides are cast to int before the remainder, so fractional widths are
				// dropped first.
				int intNewRows = (int)sizeT.Width%(int)intRowsWidthLimit==0?0:1;//是否有多余的行数
				if (intRows + intNewRows == 1)
				{
					intTmpWidth = (int)sizeT.Width;
				}
				else if (intNewRows == 1)
				{
					try
					{
						intTmpHeight = (int)((intRows + intNewRows) * (sizeT.Height + lineDiff) - lineDiff);
					}
					catch (Exception e)
					{
					}
				}
			}
			// The returned width is the row limit in every branch.
			return new Size((int)intRowsWidthLimit, intTmpHeight);
		}

		/// <summary>
		/// Measures the area the text takes inside textRect with a layout for the given alignment.
		/// A single character range covers the whole string, and its region's bounds are rounded
		/// up. If that measurement throws, the result is the unbounded MeasureString instead.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Size MeasureString(Graphics g, string strText, Font textFont, Rectangle textRect, ContentAlignment textAlign = ContentAlignment.MiddleCenter)
		{
			//根据指定的字符和文本模式测量文字边界
			CharacterRange[] ranges = { new CharacterRange(0, strText.Length) };
			StringFormat sf = new StringFormat { LineAlignment = StringAlignment.Center, Alignment = StringAlignment.Center };
			switch (textAlign)
			{
				case ContentAlignment.TopLeft:
					sf.Alignment = StringAlignment.Near;
					sf.LineAlignment = StringAlignment.Near;
					break;
				case ContentAlignment.MiddleLeft:
					sf.Alignment = StringAlignment.Near;
					sf.LineAlignment = StringAlignment.Center;
					break;
				case ContentAlignment.BottomLeft:
					sf.Alignment = StringAlignment.Near;
					sf.LineAlignment = StringAlignment.Far;
					break;
				case ContentAlignment.TopCenter:
					sf.Alignment = StringAlignment.Center;
					sf.LineAlignment = StringAlignment.Near;
					break;
				case ContentAlignment.MiddleCenter:
					sf.Alignment = StringAlignment.Center;
					sf.LineAlignment = StringAlignment.Center;
					break;
				case ContentAlignment.BottomCenter:
					sf.Alignment = StringAlignment.Center;
					sf.LineAlignment = StringAlignment.Far;
					break;
				case ContentAlignment.TopRight:
					sf.Alignment = StringAlignment.Far;
					sf.LineAlignment = StringAlignment.Near;
					break;
				case ContentAlignment.MiddleRight:
					sf.Alignment = StringAlignment.Far;
					sf.LineAlignment = StringAlignment.Center;
					break;
				case ContentAlignment.BottomRight:
					sf.Alignment = StringAlignment.Far;
					sf.LineAlignment = StringAlignment.Far;
					break;
			}
			try
			{
				// Only one range is set, well within the GDI+ limit on measurable ranges.
				sf.SetMeasurableCharacterRanges(ranges);

				Region[] regions = g.MeasureCharacterRanges(strText, textFont, textRect, sf);
				return new Size(CeilingToInt(regions[0].GetBounds(g).Width), CeilingToInt(regions[0].GetBounds(g).Height));
			}
			catch
			{
			}
			// This point is reached only when the range measurement threw.
			return MeasureString(g, strText, textFont);
		}

		/// <summary>
		/// Measures without a control: a 1x1 bitmap supplies a Graphics at the screen's default
		/// resolution for the unbounded measurement.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Size MeasureText(string strText, Font textFont)
		{
			Bitmap img = new Bitmap(1, 1);
			Graphics g = Graphics.FromImage(img);
			Size size = MeasureString(g, strText, textFont);
			g.Dispose();
			return size;
		}

		/// <summary>
		/// Returns a rectangle relative to rect's own origin (rect.X and rect.Y are not added),
		/// centred in rect's size. Zoom keeps the image aspect ratio; every other mode fills the
		/// whole rect.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Rectangle GetImageDrawRect(Rectangle rect, Image img, PictureBoxSizeMode mode = PictureBoxSizeMode.Zoom)
		{
			int imgWidth = img.Width;
			int imgHeight = img.Height;
			// 计算 图片绘制 起点及尺寸
			int destHeight;
			int destWidth;
			if (mode == PictureBoxSizeMode.Zoom)
			{
				// Compares the aspect ratios by cross-multiplying in long, so large sizes cannot
				// overflow. For a rect of 200x100 and a 400x400 image, 80000 is not below 40000,
				// so the height limits: the result is 100x100 at (50,0).
				if ((long)rect.Width * imgHeight < (long)imgWidth * rect.Height)
				{
					destWidth = rect.Width;
					destHeight = destWidth * imgHeight / imgWidth;
				}
				else
				{
					destHeight = rect.Height;
					destWidth = destHeight * imgWidth / imgHeight;
				}
			}
			else
			{
				destHeight = rect.Height;
				destWidth = rect.Width;
			}
			// Halving each side separately can be off by a pixel on odd sizes; a 101 px rect with
			// a 50 px image gives x 25.
			int destX = (rect.Width / 2) - (destWidth / 2);
			int destY = (rect.Height / 2) - (destHeight / 2);
			return new Rectangle(destX, destY, destWidth, destHeight);
		}

		#endregion
		#region Overloads the callers use

		/// <summary>
		/// A quarter arc of the given diameter; a diameter of 0 adds the corner point itself, since
		/// GDI+ refuses empty arcs.
		/// </summary>
		private static void AddCornerArc(GraphicsPath path, int x, int y, int width, int height, float startAngle, float sweepAngle)
		{
			// A zero or negative box size adds a single point, so the edges before and after still
			// meet at the corner.
			if (width <= 0 || height <= 0)
			{
				path.AddLine(x, y, x, y);
				return;
			}
			path.AddArc(x, y, width, height, startAngle, sweepAngle);
		}

		/// <summary>
		/// The smallest whole number not below the value.
		/// </summary>
		private static int CeilingToInt(float value)
		{
			// Values with a fraction round up, and negative fractions round toward zero, so -0.5
			// gives 0.
			return (int)Math.Ceiling(value);
		}

		/// <summary>
		/// Cached ratio; -1 means it has not been measured yet.
		/// </summary>
		private static float mDPIScale = -1f;

		/// <summary>
		/// Ratio of the screen's DPI to 96.
		/// </summary>
		public static float DPIScale
		{
			get
			{
				// Measured once from a screen-compatible 1x1 bitmap, so 120 DPI gives 1.25 and 96
				// DPI gives 1. A failed measurement, or a zero result, falls back to 1.
				if (mDPIScale <= 0f)
				{
					try
					{
						using (Bitmap bmp = new Bitmap(1, 1))
						using (Graphics g = Graphics.FromImage(bmp))
						{
							mDPIScale = g.DpiX / 96f;
						}
					}
					catch (Exception)
					{
						mDPIScale = 1f;
					}
					if (mDPIScale <= 0f)
						mDPIScale = 1f;
				}
				return mDPIScale;
			}
		}

		/// <summary>
		/// Math.Round rounds halves to the nearest even number, so 0.5 gives 0 and 1.5 gives 2; the
		/// shared pen for that whole width is returned.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Pen GetPen(Color color, float lineWidth)
		{
			return GetPen(color, (int)Math.Round(lineWidth));
		}

		/// <summary>
		/// A pen of its own (not the shared cached one) with a dash style and line caps.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Pen GetPen(Color color, int lineWidth, DashStyle dashStyle, LineCap lineCap)
		{
			// Not cached: each call makes a new Pen that the caller owns. Custom is mapped to
			// Round, any other cap is used as given, and both ends get the same cap.
			Pen pen = new Pen(color, lineWidth);
			pen.DashStyle = dashStyle;
			pen.StartCap = lineCap == LineCap.Custom ? LineCap.Round : lineCap;
			pen.EndCap = pen.StartCap;
			return pen;
		}

		/// <summary>
		/// A pen of its own; with roundCaps its ends are round.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Pen GetPen(Color color, int lineWidth, bool roundCaps)
		{
			// Each call makes a new Pen for the caller to dispose; without roundCaps it keeps the
			// default flat ends.
			Pen pen = new Pen(color, lineWidth);
			if (roundCaps)
			{
				pen.StartCap = LineCap.Round;
				pen.EndCap = LineCap.Round;
			}
			return pen;
		}

		/// <summary>
		/// Fills the rectangle; with endcaps the edges are drawn anti-aliased, otherwise pixel-exact.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void FillRect(Graphics g, Rectangle rect, Color color, bool endcaps)
		{
			// A null Graphics or Color.Empty draws nothing. Smoothing stays on g in whichever mode
			// endcaps chose.
			if (g == null || color == Color.Empty)
				return;
			g.SmoothingMode = endcaps ? SmoothingMode.HighQuality : SmoothingMode.None;
			g.FillRectangle(GetBrush(color), rect);
		}

		/// <summary>
		/// Null graphics, an empty text or a null font draws nothing. The anti-alias text hint
		/// stays set on g after the call.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawString(Graphics g, string strText, Color textColor, Font textFont, Rectangle textRect, StringFormat format)
		{
			if (g == null || string.IsNullOrEmpty(strText) || textFont == null)
				return;
			g.TextRenderingHint = TextRenderingHint.AntiAlias;
			g.DrawString(strText, textFont, GetBrush(textColor), textRect, format);
		}

		/// <summary>
		/// Draws unbounded from location, with the same guards and cached brush as the rectangle
		/// form.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void DrawString(Graphics g, string strText, Color textColor, Font textFont, Point location)
		{
			if (g == null || string.IsNullOrEmpty(strText) || textFont == null)
				return;
			g.TextRenderingHint = TextRenderingHint.AntiAlias;
			g.DrawString(strText, textFont, GetBrush(textColor), location);
		}

		/// <summary>
		/// Forwards with MiddleLeft, so the text is drawn left-aligned but the returned box is
		/// still the centred measurement.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Rectangle DrawString(Graphics g, string strText, Color textColor, Font textFont, Rectangle textRect)
		{
			return DrawString(g, strText, textColor, textFont, textRect, ContentAlignment.MiddleLeft);
		}

		/// <summary>
		/// As the ten-argument form; with endEllipsis a text too long for one line ends in "...".
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Rectangle DrawString(Graphics g, string strText, Color textColor, Font textFont, Rectangle textRect, ContentAlignment textAlign, Padding textPadding, Color textBackColor, bool noWarp, int radius, bool endEllipsis)
		{
			// The ellipsis fit uses textRect's width less the horizontal padding. Text that
			// already fits, or a width of zero or less, passes through unchanged.
			if (endEllipsis && !string.IsNullOrEmpty(strText) && textFont != null)
			{
				int width = textRect.Width - textPadding.Horizontal;
				if (width > 0 && g.MeasureString(strText, textFont).Width > width)
				{
					string text = strText;
					// Drops one character at a time until the text plus "..." fits; if even "..."
					// alone is too wide, the text becomes just "...".
					while (text.Length > 0 && g.MeasureString(text + "...", textFont).Width > width)
						text = text.Substring(0, text.Length - 1);
					strText = text + "...";
				}
			}
			return DrawString(g, strText, textColor, textFont, textRect, textAlign, textPadding, textBackColor, noWarp, radius);
		}

		/// <summary>
		/// Measures the text on one line within maxWidth: charFitted is how many characters fit and
		/// linesFilled is more than 1 when the text would wrap.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Size MeasureStringAsSingleLine(Graphics g, string strText, Font textFont, int maxWidth, ContentAlignment textAlign, out int charFitted, out int linesFilled)
		{
			// Null graphics, empty text or a null font give Size.Empty with both counts at 0.
			charFitted = 0;
			linesFilled = 0;
			if (g == null || string.IsNullOrEmpty(strText) || textFont == null)
				return Size.Empty;
			StringFormat format = CreateStringFormat(textAlign, true);
			// A layout box one and a half font heights tall lets only one line be counted; the
			// width is at least 1.
			SizeF layout = new SizeF(Math.Max(1, maxWidth), textFont.GetHeight(g) * 1.5f);
			SizeF size = g.MeasureString(strText, textFont, layout, format, out charFitted, out linesFilled);
			SizeF full = g.MeasureString(strText, textFont);
			// If the unbounded width overflows maxWidth, linesFilled is raised to 2 even when GDI+
			// reported one clipped line.
			if (full.Width > maxWidth)
				linesFilled = Math.Max(linesFilled, 2);
			return new Size((int)Math.Ceiling(size.Width), (int)Math.Ceiling(size.Height));
		}

		/// <summary>
		/// Size of one state frame of an image strip.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Size GetImageSize(Image srcImage, skImageState imageState, skImageLayout imageLayout)
		{
			// For example, a 120x40 horizontal strip in three states gives 40x40. A state value
			// below 1 counts as one frame, so the whole image is returned.
			if (srcImage == null)
				return Size.Empty;
			int frames = Math.Max(1, (int)imageState);
			if (imageLayout == skImageLayout.Horizontal)
				return new Size(srcImage.Width / frames, srcImage.Height);
			return new Size(srcImage.Width, srcImage.Height / frames);
		}

		/// <summary>
		/// Lays the content out as the eight-argument form does and returns [0] the height used,
		/// [1] the number of lines and [2] the widest line's width. maxLines limits the lines when
		/// it is positive.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static List<object> DrawLabel(Graphics g, string strContent, Rectangle rectContent, Color colorContent, Font fontContent, ContentAlignment alignContent, Padding paddingContent, int lineDiff, bool byWordWrapping, Dictionary<string, skItemInfo> dictSpecial, int maxLines)
		{
			// Content is split into paragraphs, each greedily wrapped to the padded width, cut to
			// maxLines if needed, then drawn line by line with horizontal alignment. For example,
			// three lines with a font height of 14, lineDiff 5 and padding 4 on every side give a
			// height of 4 + 3 × 19 − 5 + 4 = 60. Null content counts as empty text and draws one
			// empty line.
			List<object> result = new List<object>();
			strContent = strContent ?? string.Empty;
			int width = Math.Max(1, rectContent.Width - paddingContent.Horizontal);
			Size sizeFont = GetCharSize(g, fontContent);
			List<string> lines = new List<string>();
			// CRLF pairs become LF first, so each paragraph is one line break apart; an empty
			// paragraph becomes a blank line.
			foreach (string paragraph in strContent.Replace("\r\n", "\n").Split('\n'))
			{
				if (!byWordWrapping)
				{
					lines.Add(paragraph);
					continue;
				}
				string rest = paragraph;
				if (rest.Length == 0)
					lines.Add(rest);
				while (rest.Length > 0)
				{
					int fit = rest.Length;
					// Shrinks from the full paragraph one character at a time; at least one
					// character is always taken, even if it alone is wider than the width.
					while (fit > 1 && MeasureString(g, rest.Substring(0, fit), fontContent).Width > width)
						fit--;
					lines.Add(rest.Substring(0, fit));
					rest = rest.Substring(fit);
				}
			}
			// Extra lines are dropped with no ellipsis; a maxLines of zero or less keeps every
			// line.
			if (maxLines > 0 && lines.Count > maxLines)
				lines.RemoveRange(maxLines, lines.Count - maxLines);
			int top = rectContent.Y + paddingContent.Top;
			int widest = 0;
			foreach (string line in lines)
			{
				Size size = string.IsNullOrEmpty(line) ? new Size(0, sizeFont.Height) : MeasureString(g, line, fontContent);
				widest = Math.Max(widest, size.Width);
				int left = rectContent.X + paddingContent.Left;
				if (alignContent == ContentAlignment.TopCenter || alignContent == ContentAlignment.MiddleCenter || alignContent == ContentAlignment.BottomCenter)
					left += (width - size.Width) / 2;
				else if (alignContent == ContentAlignment.TopRight || alignContent == ContentAlignment.MiddleRight || alignContent == ContentAlignment.BottomRight)
					left += width - size.Width;
				DrawString(g, line, colorContent, fontContent, new Point(left, top));
				top += sizeFont.Height + lineDiff;
			}
			// The returned height ends at the last line's gap minus lineDiff, measured from
			// rectContent.Y, plus the bottom padding.
			result.Add(top - lineDiff - rectContent.Y + paddingContent.Bottom);
			result.Add(lines.Count);
			result.Add(widest + paddingContent.Horizontal);
			return result;
		}

		/// <summary>
		/// Draws one CJK character (or one that joins the next letter) at intLeft, moving to the
		/// next line first when it would pass the right edge. Returns the x after it.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private static int DebugLabelCJK(Graphics g, Rectangle rectContent, Color colorContent, Font fontContent, int lineDiff, Size sizeFont, Padding paddingContent, string strChar, int intLeft, ref int intTop)
		{
			// Nothing stops drawing at the bottom, so text past rectContent's bottom edge is still
			// drawn.
			Size size = MeasureString(g, strChar, fontContent);
			// The character moves to the next line only when its right edge would pass the right
			// padding. For example, with a right limit of 100, a character 12 wide at x 90 moves
			// down, while one at x 88 stays.
			if (intLeft + size.Width > rectContent.Right - paddingContent.Right)
			{
				intLeft = rectContent.X + paddingContent.Left;
				intTop += sizeFont.Height + lineDiff;
			}
			DrawString(g, strChar, colorContent, fontContent, new Point(intLeft, intTop));
			return intLeft + size.Width;
		}

		/// <summary>
		/// Draws one other character at intLeft; a line break character starts a new line, and a
		/// character that would pass the right edge goes to the next line. Returns the x after it.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private static int DebugCLabel(Graphics g, Rectangle rectContent, Color colorContent, Font fontContent, int lineDiff, Size sizeFont, Padding paddingContent, string strChar, int intLeft, ref int intTop)
		{
			// A newline draws nothing, moves down one "W" line plus lineDiff and returns the left
			// padding as the new x.
			if (strChar == "\n")
			{
				intTop += sizeFont.Height + lineDiff;
				return rectContent.X + paddingContent.Left;
			}
			// A carriage return draws nothing and keeps x, so a CRLF pair moves down only once.
			if (strChar == "\r")
				return intLeft;
			return DebugLabelCJK(g, rectContent, colorContent, fontContent, lineDiff, sizeFont, paddingContent, strChar, intLeft, ref intTop);
		}

		#endregion
	}
}
