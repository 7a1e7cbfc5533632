// Adapter: part of quameVik.Taglib, TagLibSharp's picture with its decoded image.
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;

namespace quameVik.Taglib
{
    public interface IPicture : TagLib.IPicture
    {
    }

    public class Picture : TagLib.Picture, IPicture, ICloneable
    {
        private Image mBitmap;

        public Picture()
        {
        }

        public Picture(TagLib.IPicture picture) : base(picture)
        {
        }

        /// <summary>
        /// The picture as an image. Setting it stores the image's bytes (in its own format, JPEG
        /// when that is not known) as the picture data, with the matching MIME type.
        /// </summary>
        public Image Bitmap
        {
            get
            {
                if (this.mBitmap == null && this.Data != null && this.Data.Count > 0)
                {
                    this.mBitmap = Image.FromStream(new MemoryStream(this.Data.Data));
                }
                return this.mBitmap;
            }
            set
            {
                this.mBitmap = value;
                if (value == null)
                {
                    this.Data = new TagLib.ByteVector();
                    return;
                }
                ImageFormat format = ImageFormat.Png.Equals(value.RawFormat) ? ImageFormat.Png
                    : ImageFormat.Gif.Equals(value.RawFormat) ? ImageFormat.Gif
                    : ImageFormat.Bmp.Equals(value.RawFormat) ? ImageFormat.Bmp
                    : ImageFormat.Jpeg;
                using (MemoryStream stream = new MemoryStream())
                {
                    value.Save(stream, format);
                    this.Data = new TagLib.ByteVector(stream.ToArray());
                }
                this.MimeType = format == ImageFormat.Png ? "image/png"
                    : format == ImageFormat.Gif ? "image/gif"
                    : format == ImageFormat.Bmp ? "image/bmp"
                    : "image/jpeg";
            }
        }

        public object Clone()
        {
            Picture copy = new Picture(this);
            copy.mBitmap = this.mBitmap;
            return copy;
        }
    }
}
