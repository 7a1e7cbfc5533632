using System.Drawing;

namespace quameVik.CoreFoundation
{
    /// <summary>Images that stand for a picture that could not be read.</summary>
    public static class ImageSize
    {
        private static Image _invalidImage;

        /// <summary>A blank 16x16 image.</summary>
        public static Image InvalidImage
        {
            get
            {
                if (_invalidImage == null)
                    _invalidImage = new Bitmap(16, 16);
                return _invalidImage;
            }
        }
    }
}
