// Stand-in for ObjectListView's BeforeSortingEventArgs (namespace BrightIdeasSoftware), which no
// registry serves here: the column and order about to be sorted by; Canceled stops the sort.
using System.Windows.Forms;

namespace BrightIdeasSoftware
{
    public class BeforeSortingEventArgs : System.EventArgs
    {
        public BeforeSortingEventArgs(OLVColumn column, SortOrder order)
        {
            ColumnToSort = column;
            SortOrder = order;
        }

        public OLVColumn ColumnToSort { get; set; }

        public SortOrder SortOrder { get; set; }

        public bool Canceled { get; set; }
    }
}
