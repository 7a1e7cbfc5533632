using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using quameVik.Components.Designs;

namespace quameVik.Components
{
    /// <summary>
    /// 标签页容器：上方是标签栏，下方显示选中页承载的控件。
    /// </summary>
    [Designer(typeof(tbTabPanelDesigner))]
    public class tbTabPanel : Panel
    {
        private readonly tbTabPanelPageCollection mTabPages;
        private readonly tbTabPanelPageContains mPageContains;
        private string mSelectedPageKey = "";

        public tbTabPanel()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            mTabPages = new tbTabPanelPageCollection(this);
            mPageContains = new tbTabPanelPageContains(this);
            this.Padding = new Padding(0, mPageContains.BarHeight, 0, 0);
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public tbTabPanelPageCollection TabPages
        {
            get { return mTabPages; }
        }

        [Browsable(false)]
        public tbTabPanelPageContains tbTabPanelPageContains
        {
            get { return mPageContains; }
        }

        /// <summary>
        /// 选中页的键：显示该页的控件、隐藏其他页的控件。
        /// </summary>
        public string SelectedPageKey
        {
            get { return mSelectedPageKey; }
            set
            {
                mSelectedPageKey = value ?? "";
                foreach (tbTabPanelPage page in mTabPages)
                {
                    page.Visible = page.Name == mSelectedPageKey;
                }
                Invalidate();
            }
        }

        /// <summary>
        /// 把页加到 index 处（-1 或越界时加在最后），页的控件放进内容区；
        /// 新页在 isDefaultSelectFirstPage 为 false 或还没有选中页时被选中。返回页的位置。
        /// </summary>
        public int AddPage(tbTabPanelPage page, bool isDefaultSelectFirstPage, int index)
        {
            page.owner = this;
            IList list = mTabPages;
            int position;
            if (index < 0 || index >= list.Count)
            {
                position = list.Add(page);
            }
            else
            {
                list.Insert(index, page);
                position = index;
            }
            if (page.PageFrom != null)
            {
                page.PageFrom.Dock = DockStyle.Fill;
                this.Controls.Add(page.PageFrom);
            }
            if (!isDefaultSelectFirstPage || string.IsNullOrEmpty(mSelectedPageKey))
            {
                this.SelectedPageKey = page.Name;
            }
            else
            {
                page.Visible = false;
            }
            Refresh();
            return position;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            mPageContains.DrawPages(e.Graphics);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            MouseStates state = tbDrawing.PointInRect(mPageContains.fRefreshPage, e.X, e.Y) ? MouseStates.MouseHover : MouseStates.MouseLeave;
            if (state != mPageContains.fRefreshPage.MouseState)
            {
                mPageContains.fRefreshPage.MouseState = state;
                Invalidate(new Rectangle(0, 0, Width, mPageContains.BarHeight));
            }
            base.OnMouseMove(e);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
            {
                if (tbDrawing.PointInRect(mPageContains.fRefreshPage, e.X, e.Y))
                {
                    mPageContains.fRefreshPage.PerformClick();
                }
                else
                {
                    tbTabPanelPage page = mPageContains.GetTabPageOnMousePoint(e.X, e.Y);
                    if (page != null)
                        this.SelectedPageKey = page.Name;
                }
            }
            else if (e.Button == MouseButtons.Middle)
            {
                tbTabPanelPage page = mPageContains.GetTabPageOnMousePoint(e.X, e.Y);
                if (page != null && page.CanClose)
                    page.Close();
            }
            base.OnMouseClick(e);
        }
    }
}
