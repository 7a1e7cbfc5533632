/*
 * A DataGridView cell base class that paints its own background and border instead of the stock
 * cell painting. Paint fills the cell with the style's normal or selection back colour, then calls
 * PaintBorder. It also adds an Enabled flag and a skip-paint flag, and exposes the owning grid as
 * a tbDataGridView.
 */
using System.Windows.Forms;
using System.Drawing;

namespace quameVik.Components
{
    public class tbDataGridViewCell : DataGridViewCell
    {
        #region Event handling

        protected bool mSkipPaint = false;
        protected bool m_Enable = false;
        /// <summary>
        /// 跳过绘制
        /// </summary>
        protected bool tbSkipPaint
        {
            get { return mSkipPaint; }
            set { mSkipPaint = value; }
        }

        public bool Enabled
        {
            get { return m_Enable; }
            set { m_Enable = value; }
        }

        /// <summary>
        /// This hides the base property. The direct cast throws InvalidCastException when the
        /// owning grid is a plain DataGridView, and gives null while the cell is not attached to a
        /// grid.
        /// </summary>
        public new tbDataGridView DataGridView
        {
            get
            {
                return ((tbDataGridView)(base.DataGridView));
            }
        }

        #region Mouse

        #region MouseDown

        public void MouseDown(DataGridViewCellMouseEventArgs e)
        {
        }
        #endregion

        #region MouseMove

        internal static int Compare(Color a, Color b)
        {
            return 0;
        }

        internal void GetPen(Color a, ref Pen b, ref Pen c)
        {
        }

        protected override void OnMouseMove(DataGridViewCellMouseEventArgs e)
        {
        }

        #endregion

        #region PaintBorder

        protected override void PaintBorder(Graphics graphics, Rectangle clipBounds, Rectangle bounds, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle)
        {
        }
        #endregion

        #region Paint
        /// <summary>
        /// The background is painted before the border so the border lands on top. The value,
        /// formattedValue and paintParts arguments are not used here, so this method draws no cell
        /// text.
        /// </summary>
        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex
            , DataGridViewElementStates elementState, object value, object formattedValue, string errorText, DataGridViewCellStyle cellStyle
            , DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            PaintBackground(graphics, cellBounds, cellStyle);
            //绘制边框
            PaintBorder(graphics, clipBounds, cellBounds, cellStyle, advancedBorderStyle);
        }
        #endregion

        #endregion
        #region methodes
        /// <summary>
        /// Fills the cell with the style's back colour (the selection colour when selected).
        /// </summary>
        protected virtual void PaintBackground(Graphics graphics, Rectangle cellBounds, DataGridViewCellStyle cellStyle)
        {
            // Selected is tested on the cell's own state flags, not on the elementState passed to
            // Paint.
            bool selected = (base.State & DataGridViewElementStates.Selected) != 0;
            Color back = selected ? cellStyle.SelectionBackColor : cellStyle.BackColor;
            // A fully transparent colour (alpha 0) skips the fill, leaving whatever the grid had
            // already drawn under the cell.
            if (back.A > 0)
            {
                // The brush is created and disposed on every paint, so no GDI object outlives the
                // call.
                using (SolidBrush brush = new SolidBrush(back))
                {
                    graphics.FillRectangle(brush, cellBounds);
                }
            }
        }

        protected void tbClone(tbDataGridViewCell cell)
        {
        }

        public void Invalidate()
        {
        }
        #endregion
        #endregion


    }
}
