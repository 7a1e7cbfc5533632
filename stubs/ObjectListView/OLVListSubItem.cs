// Stand-in for ObjectListView's OLVListSubItem (namespace BrightIdeasSoftware), which no registry
// serves here: one cell of a row, holding the value it shows.
using System.Windows.Forms;

namespace BrightIdeasSoftware
{
    public class OLVListSubItem : ListViewItem.ListViewSubItem
    {
        public OLVListSubItem()
        {
        }

        public OLVListSubItem(object modelValue, string text)
        {
            ModelValue = modelValue;
            Text = text;
        }

        /// <summary>The value the cell's text was made from.</summary>
        public object ModelValue { get; set; }
    }
}
