/*
 * Static drawing helpers for WinForms controls. They build rounded-rectangle paths and hand out
 * brushes, pens and greyed-out images from static dictionaries keyed by colour, by colour and
 * width, or by source image. They also paint a nine-slice skin into a rectangle, cut one state
 * frame from a horizontal strip, and draw text with alignment, truncation and an optional offset
 * shadow. The text helpers feed each other: DrawText uses BuildTextFormatFlags, CreateStringFormat
 * and CalculateLocation. Nothing in the class removes cache entries, so every returned brush, pen
 * or greyed image is shared by all later callers. The last members place images around an anchor
 * point and position a form against its parent and the primary screen's working area.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Text;
using System.Windows.Forms;
using System.Collections;// 同 list

namespace quameVik.Components
{
    /// <summary>
    /// GUI控制 基础类。
    /// </summary>
    public class GuiHelper
    {

        #region RoundRect
        /// <summary>
        /// Builds a closed path clockwise from the top edge. Each straight edge is shortened by the
        /// radii at its two ends, and a quarter arc is added only where that corner's radius is
        /// positive, so a radius of 0 gives a square corner. Example: rectangle (0,0,100,50) with
        /// all radii 10 gives a top line from x=10 to x=90, then a 20×20 arc box at (80,0) sweeping
        /// from 270° through 90°.
        /// </summary>
        public static GraphicsPath RoundRect(System.Drawing.RectangleF r, float r1, float r2, float r3, float r4)
        //圆角半径（左上角，右上角，左下角，右下角）
        {
            GraphicsPath gp = new GraphicsPath();
            gp.AddLine(r.X + r1, r.Y, r.X + r.Width - r2, r.Y);
            if (r2 > 0)
                gp.AddArc(r.X + r.Width - (r2 * 2), r.Y, r2 * 2, r2 * 2, 270, 90);

            // Right edge runs from below the top-right radius down to above the bottom-right
            // radius; note that r4 is the bottom-right radius and r3 the bottom-left.
            gp.AddLine(r.X + r.Width, r.Y + r2, r.X + r.Width, r.Y + r.Height - r4);
            if (r4 > 0)
                gp.AddArc(r.X + r.Width - (r4 * 2), r.Y + r.Height - (r4 * 2),
                r4 * 2, r4 * 2, 0, 90);

            // Bottom edge is traced right to left, so the bottom-left arc that follows starts at
            // 90° and sweeps toward 180°.
            gp.AddLine(r.X + r.Width - r4, r.Y + r.Height, r.X + r3, r.Y + r.Height);
            if (r3 > 0)
                gp.AddArc(r.X, r.Y + r.Height - (r3 * 2), r3 * 2, r3 * 2, 90, 90);

            // Left edge goes upward. When r1 is 0 it ends exactly at (X, Y), which is where the
            // first line started.
            gp.AddLine(r.X, r.Y + r.Height - r3, r.X, r.Y + r1);
            if (r1 > 0)
                gp.AddArc(r.X, r.Y, r1 * 2, r1 * 2, 180, 90);
            // CloseFigure joins the end of the top-left arc, which lies at (X+r1, Y), back to the
            // start of the first line, so the outline has no gap.
            gp.CloseFigure();
            return gp;
        }
        #endregion RoundRect

        #region Property
        /// <summary>
        /// One SolidBrush per colour, filled lazily by GetCacheBrush. Every caller asking for the
        /// same colour gets the same instance, so disposing or changing a returned brush affects
        /// every later caller.
        /// </summary>
        private static Dictionary<Color, SolidBrush> brushCache = new Dictionary<Color, SolidBrush>();
        #endregion

        #region 非托管画刷快速请求，避免资源重复创建和释放
        /// <summary>
        /// Creates and stores the brush on the first request for a colour and returns the stored
        /// object afterwards. Color equality also compares the name state, so Color.Red and
        /// Color.FromArgb(255,255,0,0) are different keys and get two brushes.
        /// </summary>
        public static SolidBrush GetCacheBrush(Color color)
        {
            if (!brushCache.ContainsKey(color))
                brushCache.Add(color, new SolidBrush(color));

            SolidBrush backBrush = brushCache[color];
            return backBrush;
        }
        #endregion 非托管画刷快速请求，避免资源重复创建和释放
        #region Member
        /// <summary>
        /// Width-1 pens keyed by colour. Like the brush cache, entries are shared by all callers
        /// and stay for the lifetime of the static field.
        /// </summary>
        private static Dictionary<Color, Pen> penCache = new Dictionary<Color, Pen>();
        #endregion
        #region 请求非托管Pen，避免资源重复创建和释放
        /// <summary>
        /// Same lookup-or-create pattern as GetCacheBrush; the pen is built from a new SolidBrush
        /// of that colour, at the default width.
        /// </summary>
        public static Pen GetCachePen(Color color)
        {
            if (!penCache.ContainsKey(color))
                penCache.Add(color, new Pen(new SolidBrush(color)));

            Pen penBackColor = penCache[color];
            return penBackColor;
        }
        #endregion 请求非托管Pen，避免资源重复创建和释放

        /// <summary>
        /// Pens with an explicit width, keyed by a string that combines the colour's ARGB value and
        /// the width.
        /// </summary>
        private static Dictionary<string, Pen> widthPenCache = new Dictionary<string, Pen>();

        #region WTRC_GetCachePen
        public static Pen GetCachePen(Color color, int intWidth)
        {
            // The key is the signed decimal ARGB followed by the width in hexadecimal; X0 adds no
            // padding. Example: opaque black (ARGB -16777216) at width 2 gives "-167772162", and
            // width 10 would append "A".
            string strKey = string.Format("{0}{1:X0}", color.ToArgb(), intWidth);
            if (!widthPenCache.ContainsKey(strKey))
                widthPenCache.Add(strKey, new Pen(new SolidBrush(color), intWidth));

            Pen penBackColor = widthPenCache[strKey];
            return penBackColor;
        }
        #endregion WTRC_GetCachePen


        /// <summary>
        /// 生成灰图。
		/// </summary>
        /// <param name="aImage">需绘制的基础图像。</param>
		public static Image CreateDisabledImage(Image aImage)
        {
            // Works on a copy: a new bitmap built from the source, so the caller's image is left
            // untouched. The returned bitmap is a new object for whoever called, or for the
            // disabled-image cache.
            Bitmap bitmap2 = new Bitmap(aImage);
            ColorMap colorMap = new ColorMap();
            // The remap table replaces opaque pure black with a fixed colour; no other pixels are
            // affected by the remap itself.
            colorMap.OldColor = Color.FromArgb(255, 0, 0, 0);
            colorMap.NewColor = Color.FromArgb(255, 172, 168, 153);
            ColorMap[] colorMapArray = new ColorMap[] { colorMap };
            ImageAttributes imageAttributes = new ImageAttributes();
            imageAttributes.SetRemapTable(colorMapArray);
            // Each output channel is the same weighted sum of the input R, G and B plus the
            // constant in the last row, so R, G and B come out equal and every pixel turns grey.
            // Alpha passes through unchanged because the fourth row and column only carry 1 on the
            // diagonal.
            ColorMatrix colorMatrix2 = new ColorMatrix(new float[][] { new float[] { 0.2125f, 0.2125f, 0.2125f, 0f, 0f }, new float[] { 0.5f, 0.5f, 0.5f, 0f, 0f }, new float[] { 0.0625f, 0.0625f, 0.0625f, 0f, 0f }, new float[] { 0f, 0f, 0f, 1f, 0f }, new float[] { 0.34902f, 0.34902f, 0.34902f, 0f, 1f } });
            imageAttributes.SetColorMatrix(colorMatrix2);
            Graphics graphics = Graphics.FromImage(bitmap2);
            // Source and destination are the same bitmap at the same size, so each pixel is
            // redrawn over itself with the remap and matrix applied.
            graphics.DrawImage(bitmap2, new Rectangle(0, 0, bitmap2.Width, bitmap2.Height), 0, 0, bitmap2.Width, bitmap2.Height, GraphicsUnit.Pixel, imageAttributes);
            return bitmap2;
        }
        private static Dictionary<Size, Image> sizeImageCache = new Dictionary<Size, Image>();
        /// <summary>
        /// Maps each source Image object to its greyed copy, built on first use by
        /// GetCachemageDisabled.
        /// </summary>
        private static Dictionary<Image, Image> disabledImageCache = new Dictionary<Image, Image>();
        #region 将整个图像设置为disable。
        /// <summary>
        /// 将整个图像设置为disable。
        /// </summary>
        /// <param name="srcImage">源图像。</param>
		public static Image GetCachemageDisabled(Image srcImage)
        {
            // The first call for an image builds the greyed copy. Later calls return that same
            // bitmap, so changes made to the source after caching do not show in the greyed
            // version.
            Image mkCache = srcImage;
            if (!disabledImageCache.ContainsKey(mkCache))
                disabledImageCache.Add(mkCache, CreateDisabledImage(srcImage));

            Image img = disabledImageCache[mkCache];

            return img;
        }
        #endregion 将整个图像设置为disable。

        #region 进行图像的绘制
        /// <summary>
        /// Shortest overload. It forwards as enabled, in normal mouse state and with the default
        /// layout, through the chain of overloads below to the full one.
        /// </summary>
        public static void DrawImage(Graphics g, Rectangle clientRect, tbSplitStructure split,
            Image bgImage)
        {
            DrawImage(g, clientRect, split, bgImage, true);
        }
        public static void DrawImage(Graphics g, Rectangle clientRect, tbSplitStructure split,
            Image bgImage, bool enable)
        {
            // Passes ImageState.MouseState, never Disable, so this overload and the ones that call
            // it never grey the image even when enable is false.
            DrawImage(g, clientRect, split, bgImage, enable, MouseStates.Normal, ImageState.MouseState);
        }
        public static void DrawImage(Graphics g, Rectangle clientRect, tbSplitStructure split,
            Image bgImage, bool enable, MouseStates currentState, ImageState totalState)
        {
            DrawImage(g, clientRect, split, bgImage, enable, currentState, totalState, ImageLayout.Default);
        }
        /// <summary>
        /// Full overload. In Default layout it paints a nine-slice frame. Four corners,
        /// LittleLengthLow wide and LittleLengthRight tall, are copied 1:1 from the matching
        /// corners of the source image and inset by generalPadding. The top, left, bottom and right
        /// edges and the centre are then stretched from split's own imgU, imgL, imgB, imgR and
        /// imgCenter images. Because those edge and centre images come from split, the greyed
        /// substitution below changes only the corners.
        /// </summary>
        public static void DrawImage(Graphics g, Rectangle clientRect, tbSplitStructure split,
            Image srcImage, bool enable, MouseStates currentState, ImageState totalState, ImageLayout imgLayout)
        {
            // The greyed cached image is used only when totalState is Disable and enable is false
            // at the same time.
            if (totalState == ImageState.Disable && !enable)
                srcImage = GetCachemageDisabled(srcImage);

            //图像绘制居中模式
            if (imgLayout == ImageLayout.Default)
            {
                //画九宫图的四个顶点。
                g.DrawImage(srcImage,
                    new Rectangle(
                        clientRect.X + split.generalPadding,
                        clientRect.Y + split.generalPadding,
                        split.LittleLengthLow,
                        split.LittleLengthRight),
                    new Rectangle(
                        0,
                        0,
                        split.LittleLengthLow,
                        split.LittleLengthRight),
                    GraphicsUnit.Pixel);
                //右上
                g.DrawImage(srcImage,
                    new Rectangle(
                        clientRect.X + clientRect.Width - split.generalPadding - split.LittleLengthLow,
                        clientRect.Y + split.generalPadding,
                        split.LittleLengthLow,
                        split.LittleLengthRight),
                    new Rectangle(
                        srcImage.Width - split.LittleLengthLow,
                        0,
                        split.LittleLengthLow,
                        split.LittleLengthRight),
                    GraphicsUnit.Pixel);

                //左下
                g.DrawImage(srcImage,
                    new Rectangle(
                        clientRect.X + split.generalPadding,
                        clientRect.Y + clientRect.Height - split.generalPadding - split.LittleLengthRight,
                        split.LittleLengthLow,
                        split.LittleLengthRight),
                    new Rectangle(
                        0,
                        srcImage.Height - split.LittleLengthRight,
                        split.LittleLengthLow,
                        split.LittleLengthRight),
                    GraphicsUnit.Pixel);
                //右下
                g.DrawImage(srcImage,
                    new Rectangle(
                        clientRect.X + clientRect.Width - split.generalPadding - split.LittleLengthLow,
                        clientRect.Y + clientRect.Height - split.generalPadding - split.LittleLengthRight,
                        split.LittleLengthLow,
                        split.LittleLengthRight),
                    new Rectangle(
                        srcImage.Width - split.LittleLengthLow,
                        srcImage.Height - split.LittleLengthRight,
                        split.LittleLengthLow,
                        split.LittleLengthRight),
                    GraphicsUnit.Pixel);

                // The top edge spans the gap between the two corners. Example: client width 100,
                // padding 2, corner width 6 gives x = X+8 and width 100−4−12 = 84.
                if (split.LittleLengthLow > 0)
                {
                    Image imgCacheU = split.imgU;
                    // When the corner width is even and two corners fit across the client width,
                    // CalculateImage first reduces the top piece to a 2-pixel-wide sample of
                    // corner height, which is then stretched along the strip. Otherwise the whole
                    // imgU is stretched.
                    if (split.LittleLengthLow % 2 == 0 && split.LittleLengthLow * 2 < clientRect.Width)
                    {
                        imgCacheU = CalculateImage(split.imgU, new Size(2, split.LittleLengthRight));
                    }

                    //上                            
                    g.DrawImage(imgCacheU,
                        new Rectangle(
                            clientRect.X + split.generalPadding + split.LittleLengthLow,
                            clientRect.Y + split.generalPadding,
                            clientRect.Width - split.generalPadding * 2 - split.LittleLengthLow - split.LittleLengthLow,
                            split.LittleLengthRight),
                        new Rectangle(
                            0,
                            0,
                            imgCacheU.Width,
                            imgCacheU.Height),
                        GraphicsUnit.Pixel);
                }

                // The left edge is drawn only when the corner height is positive. It fills the
                // space between the top and bottom corners at corner width.
                if (split.LittleLengthRight > 0)
                {
                    Image imgCacheL = split.imgL;
                    // When two corner heights fit in the client height, a sample that is
                    // corner-width wide and 2 pixels tall is taken and stretched vertically.
                    if (split.LittleLengthRight * 2 < clientRect.Height)
                    {
                        imgCacheL = CalculateImage(split.imgL, new Size(split.LittleLengthLow, 2));
                    }
                    //左
                    g.DrawImage(imgCacheL,
                        new Rectangle(
                            clientRect.X + split.generalPadding,
                            clientRect.Y + split.generalPadding + split.LittleLengthRight,
                            split.LittleLengthLow,
                            clientRect.Height - split.generalPadding * 2 - split.LittleLengthRight - split.LittleLengthRight),
                        new Rectangle(
                            0,
                            0,
                            imgCacheL.Width,
                            imgCacheL.Height),
                        GraphicsUnit.Pixel);
                }

                if (split.LittleLengthLow > 0)
                {
                    Image imgCacheB = split.imgB;
                    // Unlike the top edge, there is no even-width test here: the 2-pixel sample is
                    // used whenever two corner widths fit across the client.
                    if (split.LittleLengthLow * 2 < clientRect.Width)
                    {
                        imgCacheB = CalculateImage(split.imgB, new Size(2, split.LittleLengthRight));
                    }

                    //下
                    g.DrawImage(imgCacheB,
                        new Rectangle(
                        clientRect.X + split.generalPadding + split.LittleLengthLow,
                        clientRect.Y + clientRect.Height - split.generalPadding - split.LittleLengthRight,
                        clientRect.Width - split.generalPadding * 2 - split.LittleLengthLow - split.LittleLengthLow,
                        split.LittleLengthRight),
                        new Rectangle(0,
                        0,
                        imgCacheB.Width,
                        imgCacheB.Height),
                        GraphicsUnit.Pixel);
                }

                if (split.LittleLengthRight > 0)
                {
                    Image imgCacheR = split.imgR;
                    // Same rule as the left edge. The right strip starts at the right corner's x
                    // and fills the space between the corners.
                    if (split.LittleLengthRight * 2 < clientRect.Height)
                    {
                        imgCacheR = CalculateImage(split.imgR, new Size(split.LittleLengthLow, 2));
                    }

                    //右
                    g.DrawImage(imgCacheR,
                        new Rectangle(
                            clientRect.X + clientRect.Width - split.generalPadding - split.LittleLengthLow,
                            clientRect.Y + split.generalPadding + split.LittleLengthRight,
                            split.LittleLengthLow,
                            clientRect.Height - split.generalPadding * 2 - split.LittleLengthRight - split.LittleLengthRight),
                        new Rectangle(
                            0,
                            0,
                            imgCacheR.Width,
                            imgCacheR.Height),
                        GraphicsUnit.Pixel);
                }


                //中间部分
                Image imgCacheCenter = null;
                // The centre is drawn only when both corner sizes are non-zero and the client is
                // at least one corner wide and one corner tall. Otherwise the empty branch leaves
                // the centre unpainted.
                if (split.LittleLengthLow != 0 && split.LittleLengthRight != 0)
                {
                    if (clientRect.Width < split.LittleLengthLow
                        || clientRect.Height < split.LittleLengthRight)
                    {

                    }
                    else
                    {
                        imgCacheCenter = split.imgCenter;

                        // The centre is reduced to a tile of corner size when the client exceeds
                        // two corners in either direction. The result is then stretched over the
                        // inner area that lies between all four edges.
                        if (split.LittleLengthRight * 2 < clientRect.Height || split.LittleLengthLow * 2 < clientRect.Width)
                        {

                            imgCacheCenter = CalculateImage(split.imgCenter, new Size(split.LittleLengthLow, split.LittleLengthRight));
                        }

                        g.DrawImage(imgCacheCenter,
                            new Rectangle(
                                clientRect.X + split.generalPadding + split.LittleLengthLow,
                                clientRect.Y + split.generalPadding + split.LittleLengthRight,
                                clientRect.Width - split.generalPadding * 2 - split.LittleLengthLow - split.LittleLengthLow,
                                clientRect.Height - split.generalPadding * 2 - split.LittleLengthRight - split.LittleLengthRight),
                            new Rectangle(
                                0,
                                0,
                                imgCacheCenter.Width,
                                imgCacheCenter.Height),
                            GraphicsUnit.Pixel);
                    }
                }
            }
            //图像绘制拉伸模式
            else
            {
                // Any layout other than Default stretches the whole source image over clientRect
                // and ignores split and its padding.
                g.DrawImage(
                    srcImage,
                    clientRect,
                    0,
                    0,
                    srcImage.Width,
                    srcImage.Height,
                    GraphicsUnit.Pixel
                    );
            }
        }
        #endregion 进行图像的绘制

        #region 获取具有指定2^n状态存在的鼠标状态图
        /// <summary>
        /// Treats the source as a horizontal strip of maxStateCount equal frames and copies frame
        /// imageIndex into a new bitmap. Example: a 90×20 strip with 3 states and index 2 gives a
        /// 30×20 bitmap taken from source x 60–89. Returns null for a null source, a negative
        /// index, or any exception while building the bitmap. An index past the last frame is not
        /// checked.
        /// </summary>
        public static Image GetMouseStateImage(Image sourceImage, int imageIndex, int maxStateCount = 3)
        {
            if (sourceImage == null)
                return null;

            if (imageIndex < 0)
                return null;

            // Integer division; a maxStateCount of 0 throws here, before the try block. Strips
            // narrower than the state count give 0, which the next check raises to 1.
            int wPixelMulitply = sourceImage.Width / maxStateCount;

            if (wPixelMulitply <= 0)
                wPixelMulitply = 1;

            Image newImage = null;
            try
            {
                newImage = new Bitmap(wPixelMulitply, sourceImage.Height);
                Graphics g1 = Graphics.FromImage(newImage);
                g1.DrawImage(sourceImage,
                    new Rectangle(0, 0, wPixelMulitply, sourceImage.Height),
                    new Rectangle(imageIndex * wPixelMulitply, 0, wPixelMulitply, sourceImage.Height),
                    GraphicsUnit.Pixel);
            }
            catch (Exception ex)
            {
                // Failures go to the console and reach the caller only as a null result.
                Console.Write(ex.Message + "-" + ex.StackTrace);
                return null;
            }

            return newImage;
        }
        #endregion 获取具有指定2^n状态存在的鼠标状态图
        #region WTRC_WTRC_DrawText
        public static void DrawText(Graphics g, string aText, Font aFont, Rectangle aRect, Color aForeColor, Color aBackColor, ContentAlignment aAlign)
        {
            // The DrawText overloads fill in, in order: enabled true, no end ellipsis, not
            // single-line, prefix processing kept.
            DrawText(g, aText, aFont, aRect, aForeColor, aBackColor, aAlign, true);
        }
        public static void DrawText(Graphics g, string aText, Font aFont, Rectangle aRect, Color aForeColor, Color aBackColor, ContentAlignment aAlign,
            bool aEnabled)
        {
            DrawText(g, aText, aFont, aRect, aForeColor, aBackColor, aAlign, aEnabled, false);
        }
        public static void DrawText(Graphics g, string aText, Font aFont, Rectangle aRect, Color aForeColor, Color aBackColor, ContentAlignment aAlign,
            bool aEnabled, bool blnEndEllipsis)
        {
            DrawText(g, aText, aFont, aRect, aForeColor, aBackColor, aAlign, aEnabled, blnEndEllipsis, false);
        }
        public static void DrawText(Graphics g,
            string aText,
            Font aFont,
            Rectangle aRect,
            Color aForeColor,
            Color aBackColor,
            ContentAlignment aAlign,
            bool aEnabled,
            bool blnEndEllipsis,
            bool blnSingleLine)
        {
            DrawText(g, aText, aFont, aRect, aForeColor, aBackColor, aAlign, aEnabled, blnEndEllipsis, blnSingleLine, false);
        }
        /// <summary>
        /// Full text drawer with three paths. Text containing CR, LF or tab is split into rows
        /// drawn one font height apart. Other text at least as wide as aRect is cut down
        /// proportionally and drawn with a StringFormat. The rest goes through TextRenderer with
        /// alignment flags. aText must not be null, because Contains is called on it first.
        /// </summary>
        public static void DrawText(Graphics g,
            string aText,
            Font aFont,
            Rectangle aRect,
            Color aForeColor,
            Color aBackColor,
            ContentAlignment aAlign,
            bool aEnabled,
            bool blnEndEllipsis,
            bool blnSingleLine,
            bool blnNoPrefix)
        {
            #region Color cForeColor
            Color cForeColor = aForeColor;

            // Alpha is not checked, so any colour with R, G and B all 255 is replaced by opaque
            // (240,240,240) before any drawing.
            if (cForeColor.R == 255 && cForeColor.G == 255 && cForeColor.B == 255)
            {
                cForeColor = Color.FromArgb(240, 240, 240);
            }
            #endregion

            #region Text
            //清除掉无用的字符。换行符，回车符，制表符。

            if (aText.Contains("\r\n") ||
                aText.Contains("\r") ||
                aText.Contains("\n") ||
                aText.Contains("\t")
                )
            {
                // 有换行符的处理
                string[] strarrRow = aText.Split(new string[] { "\r\n", "\r", "\n" }, StringSplitOptions.None);

                // A tab only sends text to this path; rows are split on line breaks alone. Row n
                // is drawn at aRect.Y + n·font height + 1, so rows past aRect's height still draw
                // below it.
                for (int indexRow = 0; indexRow < strarrRow.Length; indexRow++)
                {
                    //判断当前行是否超长
                    SizeF currSizeF = g.MeasureString(strarrRow[indexRow], aFont);
                    // A row wider than aRect is shortened one character at a time from the end,
                    // with "..." appended, until it is strictly narrower than the rect. If even
                    // one character plus "..." does not fit, nothing is drawn for that row.
                    if (currSizeF.Width > aRect.Width)
                    {
                        //说明长了
                        //需要去掉部分的字符，直到能够放到
                        //然后在后面加入...
                        for (int indexWord = strarrRow[indexRow].Length; indexWord > 0; indexWord--)
                        {
                            string tempString = strarrRow[indexRow].Substring(0, indexWord) + "...";

                            SizeF tempSizeF = g.MeasureString(tempString, aFont);
                            if (tempSizeF.Width < aRect.Width)
                            {
                                g.DrawString(
                                    tempString,
                                    aFont,
                                    new SolidBrush(cForeColor),
                                    new Rectangle(aRect.X + 1, aRect.Y + indexRow * aFont.Height + 1, aRect.Width, aFont.Height));
                                // Stops at the longest prefix that fits, so each truncated row is
                                // drawn once.
                                break;
                            }
                        }
                    }
                    else
                    {
                        g.DrawString(
                            strarrRow[indexRow],
                            aFont,
                            new SolidBrush(cForeColor),
                            new Rectangle(aRect.X + 1, aRect.Y + indexRow * aFont.Height + 1, aRect.Width, aFont.Height));
                    }

                    // When aBackColor is not Transparent, a disabled-style copy of the full,
                    // untruncated row is drawn at +2 offset after the text, using the colour from
                    // BrowsersCommon.FromArgbColor(0).
                    if (aBackColor != Color.Transparent)
                    {
                        ControlPaint.DrawStringDisabled(
                            g,
                            strarrRow[indexRow],
                            aFont,
                            BrowsersCommon.FromArgbColor(0),
                            new Rectangle(aRect.X + 2, aRect.Y + indexRow * aFont.Height + 2, aRect.Width, aFont.Height),
                            TextFormatFlags.Default);
                    }
                }

                // Multi-line text never reaches the TextRenderer path below.
                return;
            }
            else
            {
                SizeF currSizeF = g.MeasureString(aText, aFont);
                // Uses >=, so text exactly as wide as the rect also takes this cut path.
                if (currSizeF.Width >= aRect.Width)
                {

                    #region DrawString

                    SizeF aSize = g.MeasureString(aText, aFont);

                    //判断是否仍然是超长文本
                    if (aSize.Width >= aRect.Width)
                    {
                        // Keeps the share of characters matching the width ratio. Example: 20
                        // characters measuring 200 px in a 150 px rect keep (int)(150/200·20) = 15
                        // characters.
                        int wordCount = (int)(aRect.Width / aSize.Width * aText.Length);
                        aText = aText.Substring(0, wordCount);
                    }

                    // Drawn with wrapping allowed and the alignment mapped by CreateStringFormat;
                    // this path draws no shadow.
                    g.DrawString(
                        aText,
                        aFont,
                        new SolidBrush(cForeColor),
                        new Rectangle(aRect.X, aRect.Y, aRect.Width, aRect.Height),
                        CreateStringFormat(aAlign, false));
                    return;
                    #endregion
                }
            }
            #endregion

            #region 单行字符串
            // Reached only by text with no line breaks or tabs that measures narrower than aRect.
            TextFormatFlags textFormat = BuildTextFormatFlags(aAlign, blnEndEllipsis, blnNoPrefix, blnSingleLine);

            // TextRenderer measures with GDI, so this size can differ from the
            // Graphics.MeasureString widths used above.
            Size textSize = TextRenderer.MeasureText(g, aText, aFont);

            // For top and bottom alignments the location is computed by CalculateLocation. The
            // shadow is drawn first at +2 and the text at +1, in a box exactly the measured size,
            // so the text stays on top. Middle alignments pass aRect and the flags to
            // TextRenderer, which aligns the text itself, and draw no shadow.
            if (aAlign == ContentAlignment.TopCenter || aAlign == ContentAlignment.TopRight || aAlign == ContentAlignment.TopLeft || aAlign == ContentAlignment.BottomCenter || aAlign == ContentAlignment.BottomRight || aAlign == ContentAlignment.BottomLeft)
            {
                //在TopLeft时,文字无需纵向对齐。先画字符再画阴影会遮住字符
                Point p = Point.Round(GuiHelper.CalculateLocation(aRect, textSize, aAlign));

                if (aBackColor != Color.Transparent)
                {
                    ControlPaint.DrawStringDisabled(
                        g,
                        aText,
                        aFont,
                        BrowsersCommon.FromArgbColor(0),
                        new Rectangle(p.X + 2, p.Y + 2, textSize.Width, textSize.Height),
                        TextFormatFlags.Default);
                }

                TextRenderer.DrawText(
                    g,
                    aText,
                    aFont,
                    new Rectangle(p.X + 1, p.Y + 1, textSize.Width, textSize.Height),
                    cForeColor,
                    textFormat);
            }
            else
            {
                TextRenderer.DrawText(
                    g,
                    aText,
                    aFont,
                    aRect,
                    cForeColor,
                    textFormat);
            }
            #endregion
        }
        #endregion WTRC_WTRC_DrawText

        #region WTRC_CalculateImage
        //根据图像和尺寸创建图像
        private static Image CalculateImage(Image srcImage, Size size)
        {
            // Creates a bitmap of the requested size and copies into it, 1:1, a block of that size
            // from the source, starting at one eighth of the source's width and height. Example: a
            // 100×100 source and size 2×6 read the source block at (12,12), size 2×6, because 12.5
            // is truncated to 12.
            Image image = new Bitmap(size.Width, size.Height);
            Graphics g = Graphics.FromImage(image);

            // With nearest-neighbour sampling, source pixels are copied without blending.
            g.InterpolationMode = InterpolationMode.NearestNeighbor;

            //例子：把100*100,切成九宫格。求1个20*20的图片。

            float w1 = ((float)srcImage.Width) / 8;
            float h1 = ((float)srcImage.Height) / 8;
            // Multiplying by 8 and dividing by 8 leaves w2 and h2 equal to the requested width and
            // height.
            float w2 = ((float)size.Width * 8) / 8;
            float h2 = ((float)size.Height * 8) / 8;

            //角
            g.DrawImage(srcImage,
                new RectangleF(new PointF(
                    0, 0),
                    new Size((int)w2, (int)h2)),
                    new RectangleF(
                        new PointF((int)w1, (int)h1),
                        new SizeF(w2, h2)),
                GraphicsUnit.Pixel);
            // The caller owns the returned bitmap; DrawImage calls this for each sampled piece at
            // every paint.
            return image;
        }
        #endregion WTRC_CalculateImage

        #region 合并图像

        /// <summary>
        /// Lays the images left to right in one bitmap whose width is their total width and whose
        /// height is the tallest image, each drawn at its own size from the top. Example: 10×20 and
        /// 30×5 give 40×20, with the second drawn at x=10. An empty array throws from Max.
        /// </summary>
        public static Image ImagesMerge(Image[] imgs)
        {
            int rh = imgs.Max(x => x.Height), rw = imgs.Sum(x => x.Width);
            Bitmap bmp = new Bitmap(rw, rh);
            Graphics g = Graphics.FromImage(bmp);
            // w grows by each image's width after it is drawn, so image i starts at the sum of the
            // widths before it.
            for (int i = 0, w = 0; i < imgs.Length; w += imgs[i].Width, i++)
            {
                g.DrawImage(imgs[i], w, 0, imgs[i].Width, imgs[i].Height);
            }
            return bmp;
        }

        #endregion 合并图像

        #region GetTreeNodeSelect_BackroundColor
        public static void DrawString(Graphics g, string aText, Font aFont, RectangleF aRect, Color aForeColor,
           ContentAlignment aAlign)
        {
            // The DrawString overloads default to enabled and to wrapping allowed.
            DrawString(g, aText, aFont, aRect, aForeColor, aAlign, true);
        }
        public static void DrawString(Graphics g, string aText, Font aFont, RectangleF aRect, Color aForeColor,
            ContentAlignment aAlign, bool aEnabled)
        {
            DrawString(g, aText, aFont, aRect, aForeColor, aAlign, aEnabled, false);
        }
        public static void DrawString(Graphics g, string aText, Font aFont, RectangleF aRect, Color aForeColor,
            ContentAlignment aAlign, bool aEnabled, bool noWrap)
        {
            StringFormat stringFormat = GuiHelper.CreateStringFormat(aAlign, noWrap);

            // Disabled text is drawn twice: a white copy one pixel right and down, then grey text
            // at the original rect over it.
            if (aEnabled)
                g.DrawString(aText, aFont, new SolidBrush(aForeColor), aRect, stringFormat);
            else
            {
                g.DrawString(aText, aFont, new SolidBrush(Color.White), new RectangleF(aRect.X + 1, aRect.Y + 1, aRect.Width, aRect.Height), stringFormat);
                g.DrawString(aText, aFont, new SolidBrush(Color.Gray), aRect, stringFormat);
            }
        }
        #endregion GetTreeNodeSelect_BackroundColor

        /// <summary>
        /// 创建字符格式器。
        /// </summary>
        /// <param name="align">字符位置。</param>
        /// <returns>字符格式对象。</returns>
        public static System.Windows.Forms.TextFormatFlags CreateTextFormatFlags(System.Drawing.ContentAlignment align)
        {
            // The CreateTextFormatFlags overloads forward to BuildTextFormatFlags, passing false
            // for each option they omit.
            return BuildTextFormatFlags(align, false, false, false);
        }

        /// <summary>
        /// 创建字符格式器。
        /// </summary>
        /// <param name="align">字符位置。</param>
        /// <param name="blnEndEllipsis">行尾是否采用省略号。</param>
        /// <returns>字符格式对象。</returns>
        public static System.Windows.Forms.TextFormatFlags CreateTextFormatFlags(System.Drawing.ContentAlignment align, bool blnEndEllipsis)
        {
            return BuildTextFormatFlags(align, blnEndEllipsis, false, false);
        }

        /// <summary>
        /// 创建字符格式器。
        /// </summary>
        /// <param name="align">字符位置。</param>
        /// <param name="blnEndEllipsis">行尾是否采用省略号。</param>
        /// <param name="blnNoPrefix">是否没有前缀。</param>
        /// <returns>字符格式对象。</returns>
        public static System.Windows.Forms.TextFormatFlags CreateTextFormatFlags(System.Drawing.ContentAlignment align, bool blnEndEllipsis, bool blnNoPrefix)
        {
            return BuildTextFormatFlags(align, blnEndEllipsis, blnNoPrefix, false);
        }

        /// <summary>
        /// 创建字符格式器。
        /// </summary>
        /// <param name="align">字符位置。</param>
        /// <param name="blnEndEllipsis">行尾是否采用省略号。</param>
        /// <param name="blnNoPrefix">是否没有前缀。</param>
        /// <param name="blnSingleLine">为true则只显示最前面一行。</param>
        /// <returns>字符格式对象。</returns>
        public static System.Windows.Forms.TextFormatFlags CreateTextFormatFlags(System.Drawing.ContentAlignment align, bool blnEndEllipsis, bool blnNoPrefix, bool blnSingleLine)
        {
            return BuildTextFormatFlags(align, blnEndEllipsis, blnNoPrefix, blnSingleLine);
        }

        /// <summary>
        /// 根据对齐方式及选项生成字符格式。
        /// </summary>
        internal static System.Windows.Forms.TextFormatFlags BuildTextFormatFlags(System.Drawing.ContentAlignment align, bool blnEndEllipsis, bool blnNoPrefix, bool blnSingleLine)
        {
            // Maps each of the nine alignments to one vertical and one horizontal flag. Any other
            // value keeps Default, whose value equals Top|Left, so it behaves like TopLeft. The
            // option flags are then OR-ed on independently.
            TextFormatFlags flags = TextFormatFlags.Default;
            switch (align)
            {
                case ContentAlignment.TopLeft:
                    flags = TextFormatFlags.Top | TextFormatFlags.Left;
                    break;
                case ContentAlignment.TopCenter:
                    flags = TextFormatFlags.Top | TextFormatFlags.HorizontalCenter;
                    break;
                case ContentAlignment.TopRight:
                    flags = TextFormatFlags.Top | TextFormatFlags.Right;
                    break;
                case ContentAlignment.MiddleLeft:
                    flags = TextFormatFlags.VerticalCenter | TextFormatFlags.Left;
                    break;
                case ContentAlignment.MiddleCenter:
                    flags = TextFormatFlags.VerticalCenter | TextFormatFlags.HorizontalCenter;
                    break;
                case ContentAlignment.MiddleRight:
                    flags = TextFormatFlags.VerticalCenter | TextFormatFlags.Right;
                    break;
                case ContentAlignment.BottomLeft:
                    flags = TextFormatFlags.Bottom | TextFormatFlags.Left;
                    break;
                case ContentAlignment.BottomCenter:
                    flags = TextFormatFlags.Bottom | TextFormatFlags.HorizontalCenter;
                    break;
                case ContentAlignment.BottomRight:
                    flags = TextFormatFlags.Bottom | TextFormatFlags.Right;
                    break;
            }
            if (blnEndEllipsis)
                flags |= TextFormatFlags.EndEllipsis;
            if (blnNoPrefix)
                flags |= TextFormatFlags.NoPrefix;
            if (blnSingleLine)
                flags |= TextFormatFlags.SingleLine;

            return flags;
        }

        #region StringFormat CreateStringFormat(ContentAlignment align,bool noWrap)
        /// <summary>
        ///          *    |   ^   |   *
        ///          ----------------------
        ///           <   | ====| =  >
        ///          ---------------------
        ///          *    |   v   |   *
        /// 根据参数生成一个字符型格式器。
        /// </summary>
        /// <param name="align">字符格式的对齐方式。</param>
        /// <param name="noWrap">是否进行自动换行，true为不换行。</param>
        /// <returns></returns>
        public static StringFormat CreateStringFormat(ContentAlignment align, bool noWrap)
        {
            // Alignment sets horizontal placement and LineAlignment vertical, using Near, Center
            // or Far. An unmatched value keeps the StringFormat defaults. The caller owns the
            // returned StringFormat.
            StringFormat stringFormat = new StringFormat();
            switch (align)
            {
                case ContentAlignment.TopRight:
                    stringFormat.Alignment = StringAlignment.Far;
                    stringFormat.LineAlignment = StringAlignment.Near;
                    break;
                case ContentAlignment.TopCenter:
                    stringFormat.Alignment = StringAlignment.Center;
                    stringFormat.LineAlignment = StringAlignment.Near;
                    break;
                case ContentAlignment.TopLeft:
                    stringFormat.Alignment = StringAlignment.Near;
                    stringFormat.LineAlignment = StringAlignment.Near;
                    break;
                case ContentAlignment.MiddleRight:
                    stringFormat.Alignment = StringAlignment.Far;
                    stringFormat.LineAlignment = StringAlignment.Center;
                    break;
                case ContentAlignment.MiddleCenter:
                    stringFormat.Alignment = StringAlignment.Center;
                    stringFormat.LineAlignment = StringAlignment.Center;
                    break;
                case ContentAlignment.MiddleLeft:
                    stringFormat.Alignment = StringAlignment.Near;
                    stringFormat.LineAlignment = StringAlignment.Center;
                    break;
                case ContentAlignment.BottomRight:
                    stringFormat.Alignment = StringAlignment.Far;
                    stringFormat.LineAlignment = StringAlignment.Far;
                    break;
                case ContentAlignment.BottomCenter:
                    stringFormat.Alignment = StringAlignment.Center;
                    stringFormat.LineAlignment = StringAlignment.Far;
                    break;
                case ContentAlignment.BottomLeft:
                    stringFormat.Alignment = StringAlignment.Near;
                    stringFormat.LineAlignment = StringAlignment.Far;
                    break;
            }
            // NoWrap is added only when noWrap is true; otherwise text may wrap inside the layout
            // rectangle.
            if (noWrap)
                stringFormat.FormatFlags |= StringFormatFlags.NoWrap;

            return stringFormat;
        }
        #endregion

        #region Point CalculateLocation(Rectangle rect, Size cSize, ContentAlignment align)
        /// <summary>
        /// 计算对象在矩形中按对齐方式放置时的左上角位置。
        /// 若提供padding，结果将按 padding 的左、上边距偏移。
        /// </summary>
        public static PointF CalculateLocation(
           Rectangle rect,
           SizeF textSize,
           ContentAlignment align,
           Padding padding)
        {
            // Padding.All is 0 only when all four sides are 0; with unequal sides it returns -1,
            // so non-uniform padding counts as non-empty and is applied.
            bool dpPaddEmpty = padding.All == 0;

            float x, y;
            float hh = textSize.Height;
            float ww = textSize.Width;

            // These defaults mean an alignment outside the nine cases returns rect's top-left.
            y = (float)rect.Y;
            switch (align)
            {
                case ContentAlignment.TopCenter:
                    y = rect.Y;
                    break;
                case ContentAlignment.TopRight:
                    y = rect.Y;
                    break;
                case ContentAlignment.TopLeft:
                    y = rect.Y;
                    break;
                case ContentAlignment.MiddleRight:
                    // Vertical centring can give a y above rect.Y when the text is taller than the
                    // rect, because (rect.Height − hh) is negative.
                    y = rect.Y + (rect.Height - hh) / 2.0f;
                    break;
                case ContentAlignment.MiddleCenter:
                    y = rect.Y + (rect.Height - hh) / 2.0f;
                    break;
                case ContentAlignment.MiddleLeft:
                    y = rect.Y + (rect.Height - hh) / 2.0f;
                    break;
                case ContentAlignment.BottomRight:
                    y = (rect.Y + rect.Height) - hh;
                    break;
                case ContentAlignment.BottomCenter:
                    y = (rect.Y + rect.Height) - hh;
                    break;
                case ContentAlignment.BottomLeft:
                    y = (rect.Y + rect.Height) - hh;
                    break;
            }
            x = (float)rect.X;
            switch (align)
            {
                case ContentAlignment.TopCenter:
                    x = rect.X + (rect.Width - ww) / 2.0f;
                    break;
                case ContentAlignment.TopRight:
                    x = (rect.X + rect.Width) - ww;
                    break;
                case ContentAlignment.TopLeft:
                    x = (float)rect.X;
                    break;
                case ContentAlignment.MiddleRight:
                    x = (rect.X + rect.Width) - ww;
                    break;
                case ContentAlignment.MiddleCenter:
                    x = rect.X + (rect.Width - ww) / 2.0f;
                    break;
                case ContentAlignment.MiddleLeft:
                    x = (float)rect.X;
                    break;
                case ContentAlignment.BottomRight:
                    x = (rect.X + rect.Width) - ww;
                    break;
                case ContentAlignment.BottomCenter:
                    x = rect.X + (rect.Width - ww) / 2.0f;
                    break;
                case ContentAlignment.BottomLeft:
                    x = (float)rect.X;
                    break;
            }

            // Example: rect (10,20,100,40), text 30×10 and MiddleRight give x = 10+100−30 = 80 and
            // y = 20+(40−10)/2 = 35. Left padding 4 and top padding 2 then move the point to
            // (84,37).
            return dpPaddEmpty ? new PointF(x, y) : new PointF(x + padding.Left, y + padding.Top);
        }

        public static PointF CalculateLocation(
          Rectangle  rect,
           SizeF  textSize,
           ContentAlignment align)
        {
            // The overload without padding passes Padding.Empty, so the point is not shifted.
            return CalculateLocation(rect, textSize, align, Padding.Empty);
        }

        //前一个方法对于 align 为 Top,middle,Buttom 对齐的多行文本，很难对齐个性化间距。

        public static PointF CalculateLocation(
            Rectangle rect,
            SizeF cSize,
            ContentAlignment align,
            Padding padding,
            System.Drawing.Size  textSize,
            int  iconPlaceText)
        {
            //textSize 包含所有行。

            PointF cacheT = CalculateLocation(rect, textSize, align, padding);

            // Position comes from the full multi-line textSize. Middle alignments keep it, top
            // alignments move it down by one iconPlaceText and bottom alignments by two. Example:
            // with iconPlaceText 16, TopLeft adds 16 and BottomRight adds 32.
            var x = cacheT.X;
            var y = cacheT.Y;
            var h = iconPlaceText;

            int j = 0;
            //处理某些对齐模式的特殊花边问题
            switch (align)
            {
                case ContentAlignment.MiddleLeft:
                case ContentAlignment.MiddleRight:
                case ContentAlignment.MiddleCenter:
                    j = 1;
                    break;
                case ContentAlignment.TopCenter:
                case ContentAlignment.TopLeft:
                case ContentAlignment.TopRight:
                    j = 2;
                    break;
                case ContentAlignment.BottomCenter:
                case ContentAlignment.BottomLeft:
                case ContentAlignment.BottomRight:
                    j = 3;
                    break;
            }
            // j is 0 only for an alignment outside the nine cases, which leaves y unchanged.
            if (j > 0) { y += h * (j - 1); }
            return new PointF(x, y);
        }
        #endregion

        /// <summary>
        /// Treats pos as an anchor relative to rect's origin. Returns the image's top-left such
        /// that the anchor sits at the image's left, centre or right edge and its top, middle or
        /// bottom, as align names. Halving uses integer division. Example: rect at (0,0), pos
        /// (50,50), a 21×10 image and MiddleCenter give (40,45).
        /// </summary>
        public static System.Drawing.Point CalculateImageLoaction(
            Rectangle rect,
            System.Drawing.Point  pos,
            Size  imgSize,
            ContentAlignment align)
        {
            int x, y;

            // An alignment outside the nine cases leaves x, and likewise y, at 0 rather than at
            // rect's origin.
            x = 0;
            switch (align)
            {
                case ContentAlignment.TopCenter:
                case ContentAlignment.MiddleCenter:
                case ContentAlignment.BottomCenter:
                    x = rect.X + pos.X - imgSize.Width / 2;
                    break;
                case ContentAlignment.TopLeft:
                case ContentAlignment.MiddleLeft:
                case ContentAlignment.BottomLeft:
                    x = rect.X + pos.X;
                    break;
                case ContentAlignment.TopRight:
                case ContentAlignment.MiddleRight:
                case ContentAlignment.BottomRight:
                    x = rect.X + pos.X - imgSize.Width;
                    break;
                default:
                    break;
            }

            y = 0;
            switch (align)
            {
                case ContentAlignment.TopLeft:
                case ContentAlignment.TopCenter:
                case ContentAlignment.TopRight:
                    y = rect.Y + pos.Y;
                    break;
                case ContentAlignment.MiddleLeft:
                case ContentAlignment.MiddleCenter:
                case ContentAlignment.MiddleRight:
                    y = rect.Y + pos.Y - imgSize.Height / 2;
                    break;
                case ContentAlignment.BottomLeft:
                case ContentAlignment.BottomCenter:
                case ContentAlignment.BottomRight:
                    y = rect.Y + pos.Y - imgSize.Height;
                    break;
                default:
                    break;
            }

            return new Point { X = x, Y = y };
        }

        #region IniPosition
        /// <summary>
        /// With a maximized parent, the form is centred on the primary working area. With a normal
        /// parent and a CenterParent start position, it is centred over the parent. Any other case
        /// keeps its current position. The result is then clamped to the working area, and a hidden
        /// form is shown.
        /// </summary>
        public static void IniLocation(Form frmParent, Form frmShow)
        {
            if (frmParent.WindowState == FormWindowState.Maximized)
            {
                CenterScreen(frmShow);
            }
            else if (frmParent.WindowState == FormWindowState.Normal)
            {
                if (frmShow.StartPosition == FormStartPosition.CenterParent)
                {
                    frmShow.Left = frmParent.Left + (frmParent.Width - frmShow.Width) / 2;
                    frmShow.Top = frmParent.Top + (frmParent.Height - frmShow.Height) / 2;
                }
            }

            // Bottom and right overflow is pulled back first; the negative checks run after it, so
            // a form larger than the working area ends at 0.
            if (Screen.PrimaryScreen.WorkingArea.Height < frmShow.Top + frmShow.Height)
            {
                frmShow.Top = Screen.PrimaryScreen.WorkingArea.Height - frmShow.Height;
            }
            if (frmShow.Top < 0)
            {
                frmShow.Top = 0;
            }

            if (Screen.PrimaryScreen.WorkingArea.Width < frmShow.Left + frmShow.Width)
            {
                frmShow.Left = Screen.PrimaryScreen.WorkingArea.Width - frmShow.Width;
            }
            if (frmShow.Left < 0)
            {
                frmShow.Left = 0;
            }
            if (!frmShow.Visible)
            {
                // Manual is set before Show so the form keeps the computed location instead of
                // being placed by its start position when first shown.
                frmShow.StartPosition = FormStartPosition.Manual;
                frmShow.Show();
            }
        }

        /// <summary>
        /// 窗口居中
        /// </summary>
        /// <param name="frmShow"></param>
        public static void CenterScreen(Form frmShow)
        {
            int screenWidth = Screen.PrimaryScreen.WorkingArea.Width;
            int screenHeight = Screen.PrimaryScreen.WorkingArea.Height;

            int frmWidth = frmShow.Width;
            int frmHeight = frmShow.Height;

            // Only the working area's width and height are used, so the result is measured from
            // (0,0). Example: a 1920×1040 area and an 800×600 form give (560,220); a form larger
            // than the area gets negative coordinates.
            int x = (screenWidth - frmWidth) / 2;
            int y = (screenHeight - frmHeight) / 2;

            frmShow.Location = new System.Drawing.Point(x, y);
        }

        #endregion
    }
}
