using System;
using System.Drawing;

namespace quameVik.Components
{
    /// <summary>
    /// 单元格图标上的按下：所在列、行和图标区域。
    /// </summary>
    public class tbDataGridViewMouseDownEventArgs : EventArgs
    {
        public tbDataGridViewMouseDownEventArgs(int columnIndex, int rowIndex, Rectangle iconRect)
        {
            this.ColumnIndex = columnIndex;
            this.RowIndex = rowIndex;
            this.IconRect = iconRect;
        }

        public int ColumnIndex { get; private set; }
        public int RowIndex { get; private set; }
        public Rectangle IconRect { get; private set; }
    }
}
