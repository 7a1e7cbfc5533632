using System.Drawing;

namespace quameVik.Components
{
    /// <summary>
    /// 窗体主题（Default、Alpha），以及按屏幕 DPI 换算尺寸。
    /// </summary>
    public sealed class Theme
    {
        public static readonly Theme Default = new Theme("Default");
        public static readonly Theme Alpha = new Theme("Alpha");

        private static float dpiScale;
        private readonly string mName;

        private Theme(string name)
        {
            mName = name;
        }

        public override string ToString()
        {
            return mName;
        }

        /// <summary>
        /// A size given at 96 DPI, scaled to the screen's DPI (e.g. 40 at 144 DPI gives 60).
        /// </summary>
        public static int HighDpi(int value)
        {
            if (dpiScale <= 0)
            {
                using (Bitmap bmp = new Bitmap(1, 1))
                using (Graphics g = Graphics.FromImage(bmp))
                {
                    dpiScale = g.DpiX / 96f;
                }
            }
            return (int)(value * dpiScale);
        }
    }
}
