/*
 * Orders ListView rows by the text of one subitem column, as an IComparer that a ListView can sort
 * with. Column, SortOrder and ignoreCase come from the constructors or the properties, and Compare
 * reads them on every call, so a change takes effect at the next sort. Ascending returns the
 * string.Compare result as it is, and any other order negates it.
 */
using System.Windows.Forms;
using System.Collections;

namespace quameVik
{
    namespace Components
    {
        public class ListViewItemComparer : IComparer
        {
            public int Column
            {
                get;
                set;
            }

            public SortOrder SortOrder
            {
                get;
                set;
            }


            /// <summary>
            /// Defaults to true, so the parameterless and the two-argument constructors both
            /// compare without regard to case.
            /// </summary>
            public bool ignoreCase { get; set; } = true;

            public ListViewItemComparer()
            {
            }


            public ListViewItemComparer(int column, SortOrder order)



            {


                Column = column;


                SortOrder = order;


            }


            public ListViewItemComparer(int column, SortOrder order, bool ignoreCase)


            {


                Column = column;


                SortOrder = order;


                this.ignoreCase = ignoreCase;


            }


            /// <summary>
            /// Both arguments are cast to ListViewItem and indexed by Column, so an argument that
            /// is not an item, or a row with fewer than Column + 1 subitems, throws.
            /// </summary>
            public int Compare(object x, object y)


            {


                if (SortOrder == SortOrder.Ascending)


                {


                    if (ignoreCase == true)


                    {


                        return (string.Compare(((ListViewItem)x).SubItems[Column].Text, ((ListViewItem)y).SubItems[Column].Text, true));


                    }


                    else


                    {


                        return (string.Compare(((ListViewItem)x).SubItems[Column].Text, ((ListViewItem)y).SubItems[Column].Text));


                    }


                }


                else


                {


                    // This branch runs for Descending and also for SortOrder.None. Multiplying by
                    // -1 flips the sign, so the negative result for "apple" against "Banana"
                    // becomes positive.
                    if (ignoreCase == true)


                    {


                        return (string.Compare(((ListViewItem)x).SubItems[Column].Text, ((ListViewItem)y).SubItems[Column].Text, true) * (-1));


                    }


                    else


                    {


                        return (string.Compare(((ListViewItem)x).SubItems[Column].Text, ((ListViewItem)y).SubItems[Column].Text) * (-1));


                    }


                }

            }
        }
    }
}
