using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 窗体外形的辅助方法。
    /// </summary>
    public static class WinApi
    {
        public static class UserInterface
        {
            /// <summary>
            /// 把控件的区域设为圆角矩形 (x, y, width, height)，圆角的横、纵直径为 ellipseWidth、ellipseHeight。
            /// </summary>
            public static void DivFillet(Control ctrl, int x, int y, int width, int height, int ellipseWidth, int ellipseHeight)
            {
                using (GraphicsPath path = new GraphicsPath())
                {
                    int w = System.Math.Max(1, System.Math.Min(ellipseWidth, width));
                    int h = System.Math.Max(1, System.Math.Min(ellipseHeight, height));
                    path.AddArc(x, y, w, h, 180, 90);
                    path.AddArc(x + width - w, y, w, h, 270, 90);
                    path.AddArc(x + width - w, y + height - h, w, h, 0, 90);
                    path.AddArc(x, y + height - h, w, h, 90, 90);
                    path.CloseFigure();
                    Region old = ctrl.Region;
                    ctrl.Region = new Region(path);
                    if (old != null)
                        old.Dispose();
                }
            }
        }
    }
}
