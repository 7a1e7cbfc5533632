using System.Collections.Generic;
using System.Drawing;

namespace quameVik.Components
{
    /// <summary>
    /// 按名称缓存界面用的图片。
    /// 图片资源不在本仓库中，每个名称得到一张空白占位图。
    /// </summary>
    public class DataBuffer
    {
        private static readonly DataBuffer instance = new DataBuffer();
        private readonly Dictionary<string, Image> images = new Dictionary<string, Image>();

        public static DataBuffer Instance
        {
            get { return instance; }
        }

        public Image GetImage(string name)
        {
            lock (images)
            {
                Image img;
                if (!images.TryGetValue(name, out img))
                {
                    img = new Bitmap(16, 16);
                    images[name] = img;
                }
                return img;
            }
        }
    }
}
