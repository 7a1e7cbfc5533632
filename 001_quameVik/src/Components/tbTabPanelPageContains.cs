using System;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 标签页栏：排列并绘制 tbTabPanel 的各页标签，查找鼠标下的标签，带一个“刷新当前页”按钮。
    /// </summary>
    public class tbTabPanelPageContains
    {
        /// <summary>
        /// 自绘的小按钮：区域、鼠标状态和单击事件；可直接当作它的区域使用。
        /// </summary>
        public class PageButton
        {
            public Rectangle ButtonRect;
            public MouseStates MouseState;

            public event EventHandler Click;

            public void PerformClick()
            {
                if (Click != null)
                    Click(this, EventArgs.Empty);
            }

            public static implicit operator Rectangle(PageButton button)
            {
                return button.ButtonRect;
            }
        }

        private const int PageWidthMax = 160;
        private const int PageSpace = 2;
        private readonly tbTabPanel mOwner;

        /// <summary>刷新当前页的按钮（在最后一个标签之后）</summary>
        public PageButton fRefreshPage;

        public tbTabPanelPageContains(tbTabPanel owner)
        {
            mOwner = owner;
            fRefreshPage = new PageButton();
            fRefreshPage.MouseState = MouseStates.MouseLeave;
            fRefreshPage.Click += delegate { mOwner.Refresh(); };
        }

        /// <summary>标签栏的高度</summary>
        public int BarHeight
        {
            get { return 30; }
        }

        /// <summary>位于 (x, y) 的标签页；没有时为 null</summary>
        public tbTabPanelPage GetTabPageOnMousePoint(int x, int y)
        {
            foreach (tbTabPanelPage page in mOwner.TabPages)
            {
                if (page.Bounds.Contains(x, y))
                    return page;
            }
            return null;
        }

        /// <summary>
        /// 从左到右排列各页标签（等宽，最宽 PageWidthMax），然后画出来：选中页用白底。
        /// </summary>
        public void DrawPages(Graphics g)
        {
            int count = mOwner.TabPages.Count;
            int height = BarHeight;
            int width = count == 0 ? 0 : Math.Min(PageWidthMax, Math.Max(24, (mOwner.Width - height) / count - PageSpace));
            int x = 0;
            foreach (tbTabPanelPage page in mOwner.TabPages)
            {
                page.Selected = page.Name == mOwner.SelectedPageKey;
                page.Bounds = new Rectangle(x, 0, width, height);
                x += width + PageSpace;

                using (SolidBrush brush = new SolidBrush(page.Selected ? Color.White : Color.FromArgb(0xe8, 0xe8, 0xe8)))
                    g.FillRectangle(brush, page.Bounds);
                Rectangle textRect = page.Bounds;
                if (page.IconImage != null)
                {
                    Image icon = page.IconImage;
                    g.DrawImage(icon, new Rectangle(textRect.X + 4, textRect.Y + (height - icon.Height) / 2, icon.Width, icon.Height));
                    textRect = new Rectangle(textRect.X + icon.Width + 8, textRect.Y, Math.Max(0, textRect.Width - icon.Width - 8), textRect.Height);
                }
                TextRenderer.DrawText(g, page.Text, mOwner.Font, textRect, mOwner.ForeColor,
                    TextFormatFlags.VerticalCenter | TextFormatFlags.HorizontalCenter | TextFormatFlags.SingleLine | TextFormatFlags.EndEllipsis);
            }
            fRefreshPage.ButtonRect = new Rectangle(x, 0, height, height);
            Color mark = fRefreshPage.MouseState == MouseStates.MouseHover ? SystemColors.HotTrack : SystemColors.ControlDark;
            using (Pen pen = new Pen(mark, 2))
                g.DrawArc(pen, Rectangle.Inflate(fRefreshPage.ButtonRect, -9, -9), 30, 300);
        }
    }
}
