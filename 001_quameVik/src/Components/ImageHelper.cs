using System.Drawing;
using System.IO;

namespace quameVik.Components
{
    /// <summary>
    /// 图片文件的载入。
    /// </summary>
    public static class ImageHelper
    {
        /// <summary>
        /// 从文件载入图片并缩放到 size；文件不存在时得到 size 大小的空白图。
        /// </summary>
        public static Image LoadImage(string path, Size size)
        {
            Bitmap result = new Bitmap(System.Math.Max(1, size.Width), System.Math.Max(1, size.Height));
            if (!string.IsNullOrEmpty(path) && File.Exists(path))
            {
                using (Image src = Image.FromFile(path))
                using (Graphics g = Graphics.FromImage(result))
                {
                    g.DrawImage(src, new Rectangle(0, 0, result.Width, result.Height));
                }
            }
            return result;
        }

        /// <summary>
        /// 下一张图的序号。
        /// </summary>
        public static int NextIndex(int index)
        {
            return index + 1;
        }
    }
}
