using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 表格：保存各列多表头的排序方向，切换列显示的表头，记录单元格图标的按下位置。
    /// </summary>
    public class tbDataGridView : DataGridView
    {
        private readonly Dictionary<int, SortOrder[]> mHeadersSortOrder = new Dictionary<int, SortOrder[]>();

        public tbDataGridView()
        {
            this.DoubleBuffered = true;
            this.tbDefaultIconSize = new Size(16, 16);
        }

        /// <summary>单元格图标的默认大小</summary>
        public Size tbDefaultIconSize { get; set; }

        /// <summary>最近一次在单元格图标上按下鼠标的位置</summary>
        public tbDataGridViewMouseDownEventArgs tbDataGridViewMouseDownEventArgs { get; set; }

        public bool EnableDoubleClick { get; set; }

        /// <summary>需要显示单元格提示时触发</summary>
        public event EventHandler ShowToolTip;

        /// <summary>
        /// 某列各表头的排序方向；没有保存过时为 null。
        /// </summary>
        public SortOrder[] GetHeadersSortOrder(int columnIndex)
        {
            SortOrder[] orders;
            return mHeadersSortOrder.TryGetValue(columnIndex, out orders) ? orders : null;
        }

        public void SetHeadersSortOrder(int columnIndex, SortOrder[] orders)
        {
            mHeadersSortOrder[columnIndex] = orders;
            InvalidateColumn(columnIndex);
        }

        /// <summary>
        /// 让多表头列显示第 headerIndex 个表头，并显示该表头的排序方向。
        /// </summary>
        public void ToSelectHeaderText(int columnIndex, int headerIndex)
        {
            if (columnIndex < 0 || columnIndex >= this.Columns.Count)
                return;
            tbDataGridViewTextBoxColumn column = this.Columns[columnIndex] as tbDataGridViewTextBoxColumn;
            if (column == null || column.Headers == null || headerIndex < 0 || headerIndex >= column.Headers.Length)
                return;
            column.HeaderCell.Value = column.Headers[headerIndex];
            SortOrder[] orders = GetHeadersSortOrder(columnIndex);
            if (orders != null && headerIndex < orders.Length)
                column.HeaderCell.SortGlyphDirection = orders[headerIndex];
            InvalidateColumn(columnIndex);
        }

        protected virtual void OnShowToolTip(EventArgs e)
        {
            if (ShowToolTip != null)
                ShowToolTip(this, e);
        }
    }
}
