using System;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 自定义列表行集合对象
    /// </summary>
    public class tbListViewItemCollection : ListView.ListViewItemCollection
    {
        /// <summary>
        /// 清空
        /// </summary>
        public event EventHandler ItemClear;
        /// <summary>
        /// 要改变的事件定义
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="item"></param>
        public delegate void ItemChangeEventHandler(object sender, ListViewItem item);
        /// <summary>
        /// 添加行
        /// </summary>
        public event ItemChangeEventHandler ItemAdd;
        /// <summary>
        /// 移除行
        /// </summary>
        public event ItemChangeEventHandler ItemRemove;

        /// <summary>
        /// 构造函数
        /// </summary>
        /// <param name="lvwParent"></param>
        public tbListViewItemCollection(ListView lvwParent) : base(lvwParent)
        { }

        /// <summary>
        /// 添加行
        /// </summary>
        /// <param name="text"></param>
        /// <returns></returns>
        public override ListViewItem Add(string text)
        {
            // None of the string-based Add or Insert overloads raise ItemAdd; only
            // Add(ListViewItem) does.
            return base.Add(text);
        }

        /// <summary>
        /// 添加
        /// </summary>
        /// <param name="text"></param>
        /// <param name="imageKey"></param>
        /// <returns></returns>
        public override ListViewItem Add(string text, string imageKey)
        {
            return base.Add(text, imageKey);
        }

        /// <summary>
        /// 添加
        /// </summary>
        /// <param name="text"></param>
        /// <param name="imageIndex"></param>
        /// <returns></returns>
        public override ListViewItem Add(string text, int imageIndex)
        {
            return base.Add(text, imageIndex);
        }

        /// <summary>
        /// 添加
        /// </summary>
        /// <param name="key"></param>
        /// <param name="text"></param>
        /// <param name="imageKey"></param>
        /// <returns></returns>
        public override ListViewItem Add(string key, string text, string imageKey)
        {
            return base.Add(key, text, imageKey);
        }

        /// <summary>
        /// 添加
        /// </summary>
        /// <param name="key"></param>
        /// <param name="text"></param>
        /// <param name="imageIndex"></param>
        /// <returns></returns>
        public override ListViewItem Add(string key, string text, int imageIndex)
        {
            return base.Add(key, text, imageIndex);
        }

        /// <summary>
        /// 添加
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        public override ListViewItem Add(ListViewItem value)
        {
            ListViewItem item = base.Add(value);
            if (this.ItemAdd != null)
            {
                // Raised after the base Add, with the item that the base returned.
                this.ItemAdd(this, item);
            }
            return item;
        }

        /// <summary>
        /// 清空
        /// </summary>
        public override void Clear()
        {
            // ItemRemove is not raised for each row; subscribers get only the one ItemClear, after
            // the rows are gone.
            base.Clear();
            if (this.ItemClear != null)
            {
                this.ItemClear(this, EventArgs.Empty);
            }
        }
        /// <summary>
        /// 插入
        /// </summary>
        /// <param name="index"></param>
        /// <param name="key"></param>
        /// <param name="text"></param>
        /// <param name="imageIndex"></param>
        /// <returns></returns>
        public override ListViewItem Insert(int index, string key, string text, int imageIndex)
        {
            return base.Insert(index, key, text, imageIndex);
        }
        /// <summary>
        /// 插入
        /// </summary>
        /// <param name="index"></param>
        /// <param name="key"></param>
        /// <param name="text"></param>
        /// <param name="imageKey"></param>
        /// <returns></returns>
        public override ListViewItem Insert(int index, string key, string text, string imageKey)
        {
            return base.Insert(index, key, text, imageKey);
        }

        /// <summary>
        /// 删除
        /// </summary>
        /// <param name="item"></param>
        public override void Remove(ListViewItem item)
        {
            // Raised before removal, so handlers still see the item inside the collection.
            if (this.ItemRemove != null)
            {
                this.ItemRemove(this, item);
            }
            base.Remove(item);
        }
        /// <summary>
        /// 删除
        /// </summary>
        /// <param name="index"></param>
        public override void RemoveAt(int index)
        {
            // The indexer throws for an index out of range, so no event is raised in that case.
            ListViewItem lvi = this[index];
            if (this.ItemRemove != null)
            {
                this.ItemRemove(this, lvi);
            }
            // Removes by item rather than by index, so the row taken out is exactly the one passed
            // to the event.
            base.Remove(lvi);
        }

        /// <summary>
        /// 删除
        /// </summary>
        /// <param name="key"></param>
        public override void RemoveByKey(string key)
        {
            // A key that is not found gives a null item, and ItemRemove then receives that null.
            ListViewItem lvi = this[key];
            if (this.ItemRemove != null)
            {
                this.ItemRemove(this, lvi);
            }
            base.Remove(lvi);
        }
    }
}
