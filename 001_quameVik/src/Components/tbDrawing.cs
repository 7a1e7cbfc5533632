using System.Drawing;

namespace quameVik.Components
{
    /// <summary>
    /// 自绘控件共用的几何判断。
    /// </summary>
    public static class tbDrawing
    {
        /// <summary>点 (x, y) 是否在矩形内</summary>
        public static bool PointInRect(Rectangle rect, int x, int y)
        {
            return rect.Contains(x, y);
        }
    }
}
