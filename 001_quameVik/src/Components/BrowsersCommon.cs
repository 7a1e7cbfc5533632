using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;

namespace quameVik.Components
{
    /// <summary>
    /// 图片与颜色的公共处理。
    /// </summary>
    public static class BrowsersCommon
    {
        private static readonly Dictionary<string, Image> blendCache = new Dictionary<string, Image>();

        /// <summary>
        /// 把图片与 color 按 factor（0 到 1）混合，透明度保持不变；结果按图片、颜色、比例缓存。
        /// </summary>
        public static Image GetImageCacheTransparentBlend(Image srcImage, Color color, float factor)
        {
            if (srcImage == null)
                return null;
            string key = srcImage.GetHashCode() + "_" + color.ToArgb() + "_" + factor;
            Image cached;
            if (blendCache.TryGetValue(key, out cached))
                return cached;
            float keep = 1f - factor;
            ColorMatrix matrix = new ColorMatrix(new float[][] {
                new float[] { keep, 0, 0, 0, 0 },
                new float[] { 0, keep, 0, 0, 0 },
                new float[] { 0, 0, keep, 0, 0 },
                new float[] { 0, 0, 0, 1, 0 },
                new float[] { color.R / 255f * factor, color.G / 255f * factor, color.B / 255f * factor, 0, 1 } });
            Bitmap result = new Bitmap(srcImage.Width, srcImage.Height);
            using (Graphics g = Graphics.FromImage(result))
            using (ImageAttributes attr = new ImageAttributes())
            {
                attr.SetColorMatrix(matrix);
                g.DrawImage(srcImage, new Rectangle(0, 0, srcImage.Width, srcImage.Height), 0, 0, srcImage.Width, srcImage.Height, GraphicsUnit.Pixel, attr);
            }
            blendCache[key] = result;
            return result;
        }

        /// <summary>
        /// 由 32 位 ARGB 值得到颜色。
        /// </summary>
        public static Color FromArgbColor(int argb)
        {
            return Color.FromArgb(argb);
        }
    }
}
