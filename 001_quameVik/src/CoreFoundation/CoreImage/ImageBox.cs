using System;
using System.Drawing;
using System.IO;

namespace quameVik.CoreImage
{
    /// <summary>
    /// An image loaded from a file without keeping the file open or locked.
    /// </summary>
    public class ImageBox : IDisposable
    {
        private Image mImage;

        public ImageBox(string filePath)
        {
            using (MemoryStream stream = new MemoryStream(File.ReadAllBytes(filePath)))
            using (Image image = Image.FromStream(stream))
            {
                this.mImage = new Bitmap(image);
            }
        }

        /// <summary>
        /// A copy of the image that the caller owns; disposing the box does not touch it.
        /// </summary>
        public Image toImage()
        {
            return new Bitmap(this.mImage);
        }

        public void Dispose()
        {
            if (this.mImage != null)
            {
                this.mImage.Dispose();
                this.mImage = null;
            }
        }
    }
}
