/*
 * Describes a DataGridView text column whose header cell is an skTableCellHeader, and holds the
 * header's look: background, text, font, colour, alignment, tooltip, border, padding, text spacing
 * and the select-all flags. Most setters only store the value in a field that the constructors
 * fill with defaults. Three setters also touch grid state: skSelectAll repaints the header cell,
 * while skText and skTextAlign write through to the base HeaderText and DefaultCellStyle so the
 * base column stays in step.
 */
using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
	public  class skTableColumn : DataGridViewTextBoxColumn
	{
	             private bool mShowSelectAll;
        public bool skShowSelectAll {
            get {
                return mShowSelectAll;
            }
            set {
                mShowSelectAll = value;
            }
        }

        private bool mSelectAll;
        public bool skSelectAll {
            get {
                return mSelectAll;
            }
            set {
                // Repainting happens only on a real change and only while the column is attached
                // to a grid; row index -1 in InvalidateCell addresses the column's header cell.
                if (value != mSelectAll) {
                    mSelectAll = value;
                    if (this.DataGridView != null) {
                        this.DataGridView.InvalidateCell(this.Index, -1);
                    }
                }
            }
        }

        private Color mBackgroundColor;
        public Color skBackgroundColor {
            get {
                return mBackgroundColor;
            }
            set {
                mBackgroundColor = value;
            }
        }

        private string mText;
        /// <summary>
        /// The getter falls back to HeaderText while the stored text is null or empty, so a header
        /// text set on the base column is still reported; the setter writes both, keeping them
        /// equal.
        /// </summary>
        public string skText {
            get {
                if (string.IsNullOrEmpty(mText)) {
                    return this.HeaderText;
                }
                return mText;
            }
            set {
                mText = value;
                this.HeaderText = value;
            }
        }
        private Color mTextColor;
        public Color skTextColor {
            get {
                return mTextColor;
            }
            set {
                mTextColor = value;
            }
        }
        private Font mTextFont;
        public Font skTextFont {
            get {
                return mTextFont;
            }
            set {
                mTextFont = value;
            }
        }
        private ContentAlignment mTextAlign;
        public ContentAlignment skTextAlign {
            get {
                // When a cell style has an alignment set it wins over the stored field, so a change
                // made on DefaultCellStyle directly is what this returns.
                if (this.DefaultCellStyle != null && this.DefaultCellStyle.Alignment != DataGridViewContentAlignment.NotSet) {
                    return (ContentAlignment)this.DefaultCellStyle.Alignment;
                }
                return mTextAlign;
            }
            set {
                // The cast works because ContentAlignment and DataGridViewContentAlignment give
                // each position the same numeric value, e.g. MiddleCenter maps to MiddleCenter;
                // since it lands on DefaultCellStyle, the column's body cells follow the same
                // alignment.
                mTextAlign = value;
                if (this.DefaultCellStyle != null) {
                    this.DefaultCellStyle.Alignment = (DataGridViewContentAlignment)value;
                }
            }
        }
        private string mToolTip;
        public string skToolTip {
            get {
                return mToolTip;
            }
            set {
                mToolTip = value;
            }
        }
        private Color mBorderColor;
        public Color skBorderColor {
            get {
                return mBorderColor;
            }
            set {
                mBorderColor = value;
            }
        }
        private skBorderType mBorderType;
        public skBorderType skBorderType {
            get {
                return mBorderType;
            }
            set {
                mBorderType = value;
            }
        }
        /// <summary>
        /// control扩展边框
        /// </summary>
        private Padding mPadding;
        public Padding skPadding {
            get {
                         return mPadding;
             } set {
                 mPadding = value;
             }
        }
             
        /// <summary>
        /// 文字显示在指定位置
        /// </summary>
        private int mTextPlaceSort;
        public int skTextPlaceSort {
            get {
                return mTextPlaceSort;
            }
            set {
                mTextPlaceSort = value;
            }
        }
        /// <summary>
        /// Defaults: black text in MyFont.DefaultFontCell, centred, right and bottom borders,
        /// padding of 1 on the left and 5 on the right, text spacing 5; body cells are created from
        /// an skTableCell template.
        /// </summary>
        public skTableColumn() {
            this.mBackgroundColor = Color.FromArgb(247, 247, 247);
            this.mText = string.Empty;
            this.mTextColor = Color.Black;
            this.mTextFont = MyFont.DefaultFontCell;
            mTextAlign = ContentAlignment.MiddleCenter;
            this.mToolTip = string.Empty;
            this.mBorderColor = Color.FromArgb(204, 208, 215);
            mBorderType = skBorderType.Right | skBorderType.Bottom;
            this.mPadding = new Padding(1, 0, 5, 0);
            this.mTextPlaceSort = 5;
            this.CellTemplate = new skTableCell();
            this.HeaderCell = new skTableCellHeader();
        }
        /// <summary>
        /// Same defaults as the parameterless constructor, but body cells are built from the given
        /// cell type instead of skTableCell.
        /// </summary>
        public skTableColumn(Type cellType)
        {
            this.mBackgroundColor = Color.FromArgb(247, 247, 247);
            this.mText = string.Empty;
            this.mTextColor = Color.Black;
            this.mTextFont = MyFont.DefaultFontCell;
            mTextAlign = ContentAlignment.MiddleCenter;
            this.mToolTip = string.Empty;
            this.mBorderColor = Color.FromArgb(204, 208, 215);
            mBorderType = skBorderType.Right | skBorderType.Bottom;
            this.mPadding = new Padding(1, 0, 5, 0);
            this.mTextPlaceSort = 5;
            // The cell type needs a parameterless constructor, which may be non-public because of
            // the NonPublic flag; without one Activator throws MissingMethodException, and a type
            // not derived from DataGridViewCell fails the cast with InvalidCastException.
            this.CellTemplate = (DataGridViewCell)Activator.CreateInstance(cellType, BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.CreateInstance, null, null, null);
            // Like the parameterless constructor, this overload swaps in skTableCellHeader for the
            // header cell.
            this.HeaderCell = new skTableCellHeader();
        }

		
	}


}
