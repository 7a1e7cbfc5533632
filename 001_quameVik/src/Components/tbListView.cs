using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 双缓冲列表视图；Items 为带添加、移除、清空事件的行集合。
    /// </summary>
    public class tbListView : ListView
    {
        private tbListViewItemCollection mItems;

        public tbListView()
        {
            this.DoubleBuffered = true;
        }

        public new tbListViewItemCollection Items
        {
            get
            {
                if (mItems == null)
                    mItems = new tbListViewItemCollection(this);
                return mItems;
            }
        }
    }
}
