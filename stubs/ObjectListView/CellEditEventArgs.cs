// Stand-in for ObjectListView's CellEditEventArgs (namespace BrightIdeasSoftware), which no registry
// serves here: the cell being edited, its old and new value, and whether to cancel.
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace BrightIdeasSoftware
{
    public class CellEditEventArgs : CancelEventArgs
    {
        public CellEditEventArgs(OLVColumn column, Control control, Rectangle cellBounds, OLVListItem item, int subItemIndex)
        {
            Column = column;
            Control = control;
            CellBounds = cellBounds;
            ListViewItem = item;
            SubItemIndex = subItemIndex;
            RowObject = item == null ? null : item.RowObject;
            Value = column == null ? null : column.GetValue(RowObject);
            NewValue = Value;
        }

        public OLVColumn Column { get; private set; }

        /// <summary>The editor control shown over the cell; a handler may replace it.</summary>
        public Control Control { get; set; }

        public Rectangle CellBounds { get; private set; }

        public OLVListItem ListViewItem { get; private set; }

        public int SubItemIndex { get; private set; }

        public object RowObject { get; private set; }

        public object Value { get; private set; }

        public object NewValue { get; set; }
    }
}
