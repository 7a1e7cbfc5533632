// Stand-in for ObjectListView's OLVListItem (namespace BrightIdeasSoftware), which no registry
// serves here: a row of the list that stands for one model object.
using System.Windows.Forms;

namespace BrightIdeasSoftware
{
    public class OLVListItem : ListViewItem
    {
        public OLVListItem(object rowObject)
        {
            RowObject = rowObject;
        }

        /// <summary>The model object this row shows.</summary>
        public object RowObject { get; set; }

        /// <summary>The cell at that index, or null when there is none.</summary>
        public OLVListSubItem GetSubItem(int index)
        {
            if (index < 0 || index >= SubItems.Count)
                return null;
            return SubItems[index] as OLVListSubItem;
        }
    }
}
