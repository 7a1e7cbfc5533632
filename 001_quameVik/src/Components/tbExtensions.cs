using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 控件绘制用的扩展方法：按对齐方式定位、按文字对齐切分区域、颜色转换。
    /// </summary>
    public static class tbExtensions
    {
        /// <summary>
        /// 按对齐方式把 size 大小的内容放进 rect（扣除 padding），左、右对齐时再离边 space 像素。
        /// 例：MiddleCenter 把 20x10 放进 (0,0,100,40) 得 (40,15)。
        /// </summary>
        public static PointF Location(this ContentAlignment align, Rectangle rect, SizeF size, Padding padding, int space)
        {
            Rectangle inner = new Rectangle(rect.X + padding.Left, rect.Y + padding.Top, rect.Width - padding.Horizontal, rect.Height - padding.Vertical);
            PointF pt = GuiHelper.CalculateLocation(inner, size, align);
            if ((align & (ContentAlignment.TopLeft | ContentAlignment.MiddleLeft | ContentAlignment.BottomLeft)) != 0)
                pt.X += space;
            else if ((align & (ContentAlignment.TopRight | ContentAlignment.MiddleRight | ContentAlignment.BottomRight)) != 0)
                pt.X -= space;
            return pt;
        }

        /// <summary>
        /// 按文字对齐方式把 rect 分成文字区和其余部分：ButtonRect 为文字区，
        /// Left/Top/Width/Height 为文字区四周剩下的宽度。
        /// </summary>
        public static tbSplitStructure SplitRectangleByTextAlign(this Rectangle rect, ContentAlignment align, string text, Rectangle textRect)
        {
            tbSplitStructure split = new tbSplitStructure();
            Rectangle inner = Rectangle.Intersect(rect, textRect);
            split.ButtonRect = inner;
            split.Left = inner.Left - rect.Left;
            split.Top = inner.Top - rect.Top;
            split.Width = rect.Right - inner.Right;
            split.Height = rect.Bottom - inner.Bottom;
            return split;
        }

        /// <summary>
        /// 鼠标左键当前的状态：按着为 Down，否则为 Up。
        /// </summary>
        public static MouseStates GetMouseState(this MouseStates state)
        {
            return (Control.MouseButtons & MouseButtons.Left) == MouseButtons.Left ? MouseStates.Down : MouseStates.Up;
        }

        /// <summary>
        /// 去掉颜色的名称（系统色、已知色），只保留 ARGB 值。
        /// </summary>
        public static Color ToStdColor(this Color color)
        {
            return Color.FromArgb(color.ToArgb());
        }
    }
}
