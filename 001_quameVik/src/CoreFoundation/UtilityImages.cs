using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.IO;

namespace quameVik.CoreFoundation
{
    /// <summary>Utility's thumbnails, byte comparison and error log.</summary>
    public partial class Utility
    {
        public static void LogException(string msg, string funcTitle)
        {
            Common.LogException(msg, funcTitle);
        }

        /// <summary>True when the array begins with the bytes of prefix.</summary>
        public static bool CheckByteArrayIsEqual(byte[] array, byte[] prefix)
        {
            if (array == null || prefix == null || array.Length < prefix.Length)
                return false;
            for (int i = 0; i < prefix.Length; i++)
            {
                if (array[i] != prefix[i])
                    return false;
            }
            return true;
        }

        /// <summary>
        /// Writes a thumbnail of the image file (a phone's PNG when iPhoneThumbnail is set) that fits
        /// desSize; with returnDestineSizeImage the picture is centred on a canvas of exactly desSize.
        /// The format follows the output file's extension (PNG when unknown).
        /// </summary>
        public static bool CreateThumbnail(string sourceImageFile, string outputFile, Size desSize, bool iPhoneThumbnail, bool returnDestineSizeImage)
        {
            try
            {
                using (Image source = iPhoneThumbnail ? iPhonePNG.ImageFromFile(sourceImageFile) : Image.FromFile(sourceImageFile))
                {
                    if (source == null)
                        return false;
                    using (Image thumb = GetThumbnail(source, desSize, iPhoneThumbnail, returnDestineSizeImage, 0))
                    {
                        string ext = Path.GetExtension(outputFile).ToLowerInvariant();
                        ImageFormat format = ext == ".jpg" || ext == ".jpeg" ? ImageFormat.Jpeg : ext == ".bmp" ? ImageFormat.Bmp : ext == ".gif" ? ImageFormat.Gif : ImageFormat.Png;
                        Folder.CheckFolder(Path.GetDirectoryName(outputFile));
                        thumb.Save(outputFile, format);
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                LogException(ex.ToString(), "Utility.CreateThumbnail");
                return false;
            }
        }

        /// <summary>
        /// The image scaled to fit desSize less padding on each side (stretched to it with
        /// stretchSrcImage; never enlarged otherwise). With returnDestineSizeImage the canvas is
        /// desSize with the picture centred, else just the picture with its padding. The canvas is
        /// filled with imgBackgroundColor, or left transparent with blnClearBg.
        /// </summary>
        public static Image GetThumbnail(Image sourceImage, Size desSize, bool iPhoneThumbnail, bool returnDestineSizeImage, bool stretchSrcImage, Color imgBackgroundColor, PixelFormat pixelFormat, int intPadding, bool blnClearBg)
        {
            if (sourceImage == null || desSize.Width <= 0 || desSize.Height <= 0)
                return null;
            int areaW = Math.Max(1, desSize.Width - 2 * intPadding);
            int areaH = Math.Max(1, desSize.Height - 2 * intPadding);
            int w, h;
            if (stretchSrcImage)
            {
                w = areaW;
                h = areaH;
            }
            else
            {
                double scale = Math.Min(1.0, Math.Min((double)areaW / sourceImage.Width, (double)areaH / sourceImage.Height));
                w = Math.Max(1, (int)Math.Round(sourceImage.Width * scale));
                h = Math.Max(1, (int)Math.Round(sourceImage.Height * scale));
            }
            Size canvas = returnDestineSizeImage ? desSize : new Size(w + 2 * intPadding, h + 2 * intPadding);
            Bitmap result = new Bitmap(canvas.Width, canvas.Height, pixelFormat);
            using (Graphics g = Graphics.FromImage(result))
            {
                g.Clear(blnClearBg ? Color.Transparent : imgBackgroundColor);
                g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                g.SmoothingMode = SmoothingMode.HighQuality;
                g.DrawImage(sourceImage, new Rectangle((canvas.Width - w) / 2, (canvas.Height - h) / 2, w, h));
            }
            return result;
        }
    }
}
