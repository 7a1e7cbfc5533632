/*
 * A text column whose header text can hold several headers joined by a shared separator, with one
 * sort order per header and a selected header index. Setting HeaderText splits the text into
 * Headers, resizes the sort-order array to match and resets the selection, while reading it shows
 * the parts on separate lines. When the column sits in a tbDataGridView, changes to the selected
 * index and sort orders are passed to the grid, and sort orders are read back from it. The column
 * also carries a second cell style that is created lazily.
 */
using System.ComponentModel;
using System.Windows.Forms;
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    public class tbDataGridViewTextBoxColumn : tbDataGridViewColumn
    {
        protected string[] mHeaders;

        protected int mSelectHeaderIndex;

        protected SortOrder[] mHeadersSortOrder;

        protected DataGridViewCellStyle mCellStyleOther;

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [Browsable(false)]
        public new tbDataGridViewTextBoxCell CellTemplate
        {
            get
            {
                return (tbDataGridViewTextBoxCell)base.CellTemplate;
            }
            set
            {
                base.CellTemplate = value;
            }
        }

        public new string HeaderText
        {
            get
            {
                string text = base.HeaderText;
                // The stored text keeps the separator, and on read each separator becomes a
                // newline, so a header joined from "A" and "B" is returned as "A\nB".
                if (text.Contains(Parameters.g_cMultiLinesSeparator))
                {
                    text = text.Replace(Parameters.g_cMultiLinesSeparator, "\n");
                }
                return text;
            }
            set
            {
                // Comparing against the stored text avoids re-splitting the headers and resetting
                // the selection when the same value is assigned again.
                if (base.HeaderText == value)
                {
                    return;
                }
                mHeaders = Utils.GetStringSplit(value);
                // With no earlier orders, a fresh array is made and every entry defaults to
                // SortOrder.None.
                if (mHeadersSortOrder == null || mHeadersSortOrder.Length < 1)
                {
                    mHeadersSortOrder = new SortOrder[mHeaders.Length];
                }
                else
                {
                    // Earlier orders are kept by position, extra slots are set to None, and
                    // surplus old entries are dropped. For example, [Ascending, Descending] with
                    // three new headers gives [Ascending, Descending, None], and with one header
                    // it gives [Ascending].
                    SortOrder[] array = new SortOrder[mHeaders.Length];
                    int num = array.Length;
                    int num2 = mHeadersSortOrder.Length;
                    for (int i = 0; i < num; i++)
                    {
                        if (i < num2)
                        {
                            array[i] = mHeadersSortOrder[i];
                        }
                        else
                        {
                            array[i] = SortOrder.None;
                        }
                    }
                    mHeadersSortOrder = array;
                }
                // The selection is reset through the field, so the grid's ToSelectHeaderText is
                // not called here.
                mSelectHeaderIndex = 0;
                // A single header is stored exactly as given, while several are stored joined with
                // the separator.
                base.HeaderText = ((mHeaders.Length <= 1) ? value : Utils.GetJoinString(mHeaders, Parameters.g_cMultiLinesSeparator));
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public string[] Headers => mHeaders;

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DefaultValue(0)]
        public int SelectHeaderIndex
        {
            get
            {
                return mSelectHeaderIndex;
            }
            set
            {
                if (mSelectHeaderIndex != value)
                {
                    mSelectHeaderIndex = value;
                    tbDataGridView dataGridView = (tbDataGridView)base.DataGridView;
                    if (dataGridView != null)
                    {
                        // Only a changed index reaches the grid, and only once the column is
                        // attached to one.
                        dataGridView.ToSelectHeaderText(Index, SelectHeaderIndex);
                    }
                }
            }
        }

        public DataGridViewCellStyle tbCellStyleOther
        {
            get
            {
                // The style is created on first read, and again after null is assigned, so reads
                // never return null.
                if (mCellStyleOther == null)
                {
                    mCellStyleOther = new DataGridViewCellStyle();
                }
                return mCellStyleOther;
            }
            set
            {
                mCellStyleOther = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [Browsable(false)]
        public SortOrder[] HeadersSortOrder
        {
            get
            {
                tbDataGridView tbDataGridView2 = (tbDataGridView)base.DataGridView;
                if (tbDataGridView2 != null)
                {
                    // Once the column is attached, the grid's record for this column index is
                    // returned instead of the local array.
                    return tbDataGridView2.GetHeadersSortOrder(Index);
                }
                return mHeadersSortOrder;
            }
            set
            {
                if (mHeadersSortOrder != value)
                {
                    mHeadersSortOrder = value;
                    tbDataGridView tbDataGridView2 = (tbDataGridView)base.DataGridView;
                    if (tbDataGridView2 != null)
                    {
                        tbDataGridView2.SetHeadersSortOrder(Index, mHeadersSortOrder);
                    }
                }
            }
        }

        public override object Clone()
        {
            tbDataGridViewTextBoxColumn tbDataGridViewTextBoxColumn = (tbDataGridViewTextBoxColumn)base.Clone();
            // The header array, the sort-order array and the style are copied, so changes to the
            // clone's arrays or style do not reach the original.
            if (mHeaders != null)
            {
                tbDataGridViewTextBoxColumn.mHeaders = mHeaders.Clone() as string[];
            }
            tbDataGridViewTextBoxColumn.mSelectHeaderIndex = mSelectHeaderIndex;
            if (mHeadersSortOrder != null)
            {
                tbDataGridViewTextBoxColumn.mHeadersSortOrder = mHeadersSortOrder.Clone() as SortOrder[];
            }
            if (mCellStyleOther != null)
            {
                tbDataGridViewTextBoxColumn.mCellStyleOther = mCellStyleOther.Clone();
            }
            return tbDataGridViewTextBoxColumn;
        }
    }
}
