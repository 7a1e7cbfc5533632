/*
 * A text cell for a tbDataGridView that keeps its value both as one source string and as an array
 * of lines, along with per-cell icon, padding and text layout settings. Values arrive through
 * SetValue, which for string columns rebuilds the lines with SetSourceText before storing the
 * value in the base cell. SetLines goes the other way and joins given lines into the source text.
 * TextPadding and TextWidthOffset repaint the cell when changed, ShowCrackedIcon raises a value
 * change, and a mouse down on a row with an icon hands the icon rectangle to the grid.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    public class tbDataGridViewTextBoxCell : tbDataGridViewCell
    {
        protected string mSourceText;

        protected string[] mLinesText;

        protected bool mShowCrackedIcon;

        protected Image mIcon;

        protected int mIconPlaceText;

        protected Padding mPadding;

        protected Size mIconSize;

        protected bool mIconShadow;

        protected Rectangle mIconRect;

        protected Padding mIconPadding;

        protected RectangleF[] mRectLines;

        private Image mIconBottomRight;

        private int mTextPadding;

        private int mTextWidthOffset;

        public Size tbIconSize
        {
            get
            {
                if (mIconSize.IsEmpty)
                {
                    // An empty size is replaced on first read by the grid's default and then kept,
                    // so later changes to that default do not reach this cell. The cast needs the
                    // cell to sit in a tbDataGridView.
                    mIconSize = ((tbDataGridView)base.DataGridView).tbDefaultIconSize;
                }
                return mIconSize;
            }
            set
            {
                mIconSize = value;
            }
        }

        [DefaultValue(true)]
        public bool tbIconShadow
        {
            get
            {
                return mIconShadow;
            }
            set
            {
                mIconShadow = value;
            }
        }

        public Image tbIcon
        {
            get
            {
                return mIcon;
            }
            set
            {
                mIcon = value;
            }
        }

        public Image tbIconBottomRight
        {
            get
            {
                return mIconBottomRight;
            }
            set
            {
                mIconBottomRight = value;
            }
        }

        [DefaultValue(0)]
        public int tbIconPlaceText
        {
            get
            {
                return mIconPlaceText;
            }
            set
            {
                mIconPlaceText = value;
            }
        }

        public string[] tbLines => mLinesText;

        public string tbSourceText => mSourceText;

        /// <summary>
        /// Repaints the cell after its text padding changed.
        /// </summary>
        protected virtual void OnTextPaddingChanged()
        {
            // A row index below zero means a shared or template cell with no single place on
            // screen, so there is nothing to invalidate. The same holds while the cell is not in a
            // grid.
            if (base.DataGridView != null && base.RowIndex >= 0)
            {
                base.DataGridView.InvalidateCell(this);
            }
        }

        /// <summary>
        /// Repaints the cell after its text width offset changed.
        /// </summary>
        protected virtual void OnTextWidthOffset()
        {
            if (base.DataGridView != null && base.RowIndex >= 0)
            {
                base.DataGridView.InvalidateCell(this);
            }
        }

        [DefaultValue(0)]
        public int TextPadding
        {
            get
            {
                return mTextPadding;
            }
            set
            {
                if (mTextPadding != value)
                {
                    mTextPadding = value;
                    OnTextPaddingChanged();
                }
            }
        }

        [DefaultValue(0)]
        public int TextWidthOffset
        {
            get
            {
                return mTextWidthOffset;
            }
            set
            {
                if (mTextWidthOffset != value)
                {
                    mTextWidthOffset = value;
                    OnTextWidthOffset();
                }
            }
        }

        [DefaultValue(true)]
        public bool ShowCrackedIcon
        {
            get
            {
                // Reports true whenever an icon is set, even if the flag itself is false; only
                // when there is no icon does the stored flag decide.
                if (!mShowCrackedIcon)
                {
                    return tbIcon != null;
                }
                return true;
            }
            set
            {
                if (mShowCrackedIcon != value)
                {
                    mShowCrackedIcon = value;
                    // The change is reported through the value-changed event for this cell's
                    // column and row indices, not through a direct repaint.
                    RaiseCellValueChanged(new DataGridViewCellEventArgs(base.ColumnIndex, base.RowIndex));
                }
            }
        }

        [DefaultValue(typeof(Padding), "0, 0")]
        public Padding tbIconPadding
        {
            get
            {
                return mIconPadding;
            }
            set
            {
                mIconPadding = value;
            }
        }

        public Padding tbPadding
        {
            get
            {
                return mPadding;
            }
            set
            {
                mPadding = value;
            }
        }

        public override object DefaultNewRowValue => string.Empty;

        public override Type ValueType
        {
            get
            {
                Type valueType = base.ValueType;
                if (valueType == null)
                {
                    return typeof(string);
                }
                return valueType;
            }
            set
            {
                if (!(value == typeof(string)) && (null == OwningColumn || DataGridView == null))
                {
                    throw new ApplicationException("tbDataGridViewTextBoxCell value type can only be string or derived from string="+ OwningColumn+" @"+ DataGridView);
                }
                base.ValueType = value;
            }
        }

        public tbDataGridViewTextBoxCell()
        {
            // This goes through the setter, which calls OnTextPaddingChanged, but no grid is
            // attached yet, so nothing is invalidated. The width offset is written to the field
            // directly.
            TextPadding = 15;
            mTextWidthOffset = 45;
        }

        protected void SetSourceText(string sourceText)
        {
            mSourceText = sourceText;
            // Null or empty text yields a one-element array holding that same null or empty value,
            // so tbLines returns one entry, not zero.
            if (string.IsNullOrEmpty(sourceText))
            {
                mLinesText = new string[1]
                {
                mSourceText
                };
                return;
            }
            // Windows line ends are unified first and empty entries are then dropped. For example,
            // "a\r\n\r\nb\n" becomes ["a", "b"], so blank lines are not kept.
            mLinesText = sourceText.Replace("\r\n", "\n").Split(new string[1]
            {
            "\n"
            }, StringSplitOptions.RemoveEmptyEntries);
        }

        protected void SetLines(string[] lines)
        {
            // A null array leaves both the source text and the lines unchanged.
            if (lines == null)
            {
                return;
            }
            // The source text is rebuilt by joining the lines with the shared multi-line
            // separator, and the caller's array itself is stored as the lines.
            mSourceText = Utils.GetJoinString(lines, Parameters.g_cMultiLinesSeparator);
            mLinesText = lines;
        }

        public RectangleF[] GetRectLines => mRectLines;

        public override object Clone()
        {
            tbDataGridViewTextBoxCell tbDataGridViewTextBoxCell = (tbDataGridViewTextBoxCell)base.Clone();
            tbDataGridViewTextBoxCell.mSourceText = mSourceText;
            if (mLinesText != null)
            {
                // The lines are copied into a new array, so replacing an element in one cell's
                // array does not affect the other cell.
                tbDataGridViewTextBoxCell.mLinesText = mLinesText.Clone() as string[];
            }
            tbDataGridViewTextBoxCell.mShowCrackedIcon = mShowCrackedIcon;
            return tbDataGridViewTextBoxCell;
        }

        protected override bool SetValue(int rowIndex, object value)
        {
            // When the value type is not string, only null or a value whose text is empty is
            // stored, and anything else throws. In this branch the source text and lines are left
            // as they were.
            if (base.ValueType != typeof(string))
            {
                if (value == null)
                {
                    return base.SetValue(rowIndex, value);
                }
                if (string.IsNullOrEmpty(value.ToString()))
                {
                    return base.SetValue(rowIndex, value);
                }
                throw new ApplicationException("Ensure the value type before assigning a value to tbDataGridViewTextBoxCell value type =" + value.GetType().ToString());
            }
            // A null value becomes a null source text, which SetSourceText turns into a
            // one-element line array.
            SetSourceText(value?.ToString());
            return base.SetValue(rowIndex, value);
        }

        protected override void OnMouseDown(DataGridViewCellMouseEventArgs e)
        {
            // Only a real cell (both indices non-negative) with an icon records anything; the
            // click position is not compared with the icon rectangle here.
            if (base.ColumnIndex >= 0 && base.RowIndex >= 0 && tbIcon != null)
            {
                var tbDataGridView = (tbDataGridView)DataGridView;
                // The record holds the column, the row and the current icon rectangle, and each
                // such click replaces the grid's previous record.
                tbDataGridView.tbDataGridViewMouseDownEventArgs = new tbDataGridViewMouseDownEventArgs(base.ColumnIndex, base.RowIndex, mIconRect);
            }
        }
    }
}
