/*
 * Paints a custom grid column header: background, border, an optional sort arrow and the caption.
 * Their styling comes from the owning skTableView and the matching skTableColumn. Mouse enter and
 * leave record a hover state and repaint only this header cell, so that Paint can switch to the
 * grid's hover colour. Paint casts the grid to skTableView and the column at ColumnIndex to
 * skTableColumn and uses both without checks.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;

namespace quameVik.CoreModule
{
    public class skTableCellHeader : System.Windows.Forms.DataGridViewColumnHeaderCell
    {
        /// <summary>
        /// Last hover state, set by the mouse handlers and read by Paint.
        /// </summary>
        protected skMouseState mMouseState;
        /// <summary>
        /// Builds a triangle inside rectSort, apex up for Ascending and apex down otherwise, then
        /// outlines and fills it in one colour.
        /// </summary>
        protected virtual void DrawSort(Graphics g, Rectangle rectSort, Color fillCorlor)
        {
            GraphicsPath gp = new GraphicsPath();

            if (this.SortGlyphDirection == System.Windows.Forms.SortOrder.Ascending)
            {

                gp.AddLine(new PointF(rectSort.Left, rectSort.Bottom), new PointF(rectSort.Right, rectSort.Bottom));
                gp.AddLine(new PointF(rectSort.Right, rectSort.Bottom), new PointF(rectSort.Left + rectSort.Width / 2, rectSort.Top));
                gp.AddLine(new PointF(rectSort.Left, rectSort.Bottom), new PointF(rectSort.Left + rectSort.Width / 2, rectSort.Top));
            }
            else
            {
                gp.AddLine(new PointF(rectSort.Left, rectSort.Top), new PointF(rectSort.Right, rectSort.Top));
                gp.AddLine(new PointF(rectSort.Right, rectSort.Top), new PointF(rectSort.Left + rectSort.Width / 2, rectSort.Bottom));
                gp.AddLine(new PointF(rectSort.Left, rectSort.Top), new PointF(rectSort.Left + rectSort.Width / 2, rectSort.Bottom));
            }
            skGuiHelper.DrawPath(g, gp, fillCorlor, 1, null, DashStyle.Dash);
            skGuiHelper.FillPath(g, gp, fillCorlor);
            gp.Dispose();
        }
        public void Invalidate()
        {
            // Row index -1 targets the header row; nothing happens while the cell is not attached
            // to a grid.
            if (this.DataGridView != null)
            {
                this.DataGridView.InvalidateCell(this.ColumnIndex, -1);
            }       
        }
        protected override void OnMouseEnter(int rowIndex)
        {
            base.OnMouseEnter(rowIndex);
            mMouseState = skMouseState.MouseHover;
            this.Invalidate();
        }

        protected override void OnMouseLeave(int rowIndex)
        {
            base.OnMouseLeave(rowIndex);
            mMouseState = skMouseState.MouseLeave;
            this.Invalidate();
        }
        protected override void Paint(Graphics g, Rectangle clipBounds,
    Rectangle cellBounds, int rowIndex,
    System.Windows.Forms.DataGridViewElementStates cellState, object value,
    object formattedValue, string errorText,
    System.Windows.Forms.DataGridViewCellStyle cellStyle,
    System.Windows.Forms.DataGridViewAdvancedBorderStyle advancedBorderStyle,
    System.Windows.Forms.DataGridViewPaintParts paintParts)
        {
            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;
            skTableView grid = this.DataGridView as skTableView;
            skTableColumn colum = this.DataGridView.Columns[this.ColumnIndex] as skTableColumn;

            // A non-empty grid-level colour overrides the column's own background, and the hover
            // colour applies only when it is set and the mouse is over this header.
            Color bgColor = (grid.skColumnBackgroundColor == Color.Empty) ? colum.skBackgroundColor : grid.skColumnBackgroundColor;
            if (mMouseState == skMouseState.MouseHover && grid.skColumnBackgroundColorHover != Color.Empty)
            {
                bgColor = grid.skColumnBackgroundColorHover;
            }

            skGuiHelper.FillRect(g, cellBounds, bgColor);
            // The first column gets a full border and later ones skip the left edge, which the
            // previous header's right edge already draws.
            skBorderType borderType=(ColumnIndex==0)? skBorderType.Full:skBorderType.RightTopBottom;
            skGuiHelper.FillRoundRect(g, cellBounds, borderType, 
                skBorderRadius.Empty, 1, bgColor, Color.Empty, null, DashStyle.Dash, skTrianglePosition.None, 12, 5, 15);
            // A second pass draws the column's own border type and colour over the background
            // border.
            skGuiHelper.FillRoundRect(g, cellBounds, colum.skBorderType,
               skBorderRadius.Empty, 1, colum.skBorderColor, Color.Empty, null, DashStyle.Dash, skTrianglePosition.None, 12, 5, 15);

            // rt is the cell shrunk by the column padding and bounds both the sort arrow and the
            // caption.
            Rectangle rt = new Rectangle(cellBounds.X + colum.skPadding.Left, cellBounds.Y + colum.skPadding.Top, cellBounds.Width - colum.skPadding.Horizontal, cellBounds.Height - colum.skPadding.Vertical);

            if (SortGlyphDirection != System.Windows.Forms.SortOrder.None)
            {
                int placeSort = 10;
                int arrowHeight = 5;
                // The arrow is 10 by 5 pixels at the right edge of rt, vertically centred: with an
                // rt height of 20, its top sits (20-5)/2 = 7 pixels down.
                Rectangle rtSort = new Rectangle(rt.Right - placeSort, rt.Top + (rt.Height - arrowHeight) / 2, placeSort, arrowHeight);

                DrawSort(g, rtSort, colum.skTextColor);
                ContentAlignment aln = colum.skTextAlign;
                // The caption loses the arrow's width so the two cannot overlap; left-aligned
                // captions (TopLeft, MiddleLeft, BottomLeft) also lose skTextPlaceSort.
                if (aln.ToString().Contains("Left"))
                    placeSort += colum.skTextPlaceSort;
                rt = new Rectangle(rt.Left, rt.Top, rt.Width - placeSort, rt.Height);

            }
            skGuiHelper.DrawString(g, colum.skText, colum.skTextColor, colum.skTextFont, rt, colum.skTextAlign);
        }
    }
}
