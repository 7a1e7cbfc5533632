using System.Drawing;
using quameVik.CoreModule;

namespace quameVik.Components
{
    /// <summary>
    /// 按名称取界面用的图片（经 MyResource，找不到时为空白占位图）。
    /// </summary>
    public class DataBuffer
    {
        private static readonly DataBuffer instance = new DataBuffer();

        public static DataBuffer Instance
        {
            get { return instance; }
        }

        public Image GetImage(string name)
        {
            return MyResource.GetImage(name);
        }
    }
}
