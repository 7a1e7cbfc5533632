// Stand-in for ObjectListView's BaseRenderer (namespace BrightIdeasSoftware), which no registry
// serves here: draws a row of an owner-drawn ObjectListView. The plain form draws the background
// and each cell's text; subclasses draw rows their own way.
using System.Drawing;
using System.Windows.Forms;

namespace BrightIdeasSoftware
{
    public class BaseRenderer
    {
        /// <summary>The list being drawn; set by the list before each call.</summary>
        public ObjectListView ListView { get; set; }

        /// <summary>
        /// Draws the whole row. Returning true tells the list the row is drawn; false lets the
        /// list draw it its own way.
        /// </summary>
        public virtual bool RenderItem(DrawListViewItemEventArgs e, Graphics g, Rectangle itemBounds, object rowObject)
        {
            bool selected = e.Item != null && e.Item.Selected;
            DrawBackground(g, itemBounds, selected);
            if (e.Item == null)
                return true;
            Font font = ListView != null ? ListView.Font : SystemFonts.DefaultFont;
            Color color = selected ? SystemColors.HighlightText : (ListView != null ? ListView.ForeColor : SystemColors.ControlText);
            if (ListView != null && ListView.View == View.Details && ListView.Columns.Count > 0)
            {
                for (int i = 0; i < e.Item.SubItems.Count && i < ListView.Columns.Count; i++)
                {
                    Rectangle cell = e.Item.SubItems[i].Bounds;
                    TextRenderer.DrawText(g, e.Item.SubItems[i].Text, font, cell, color, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                }
            }
            else
            {
                TextRenderer.DrawText(g, e.Item.Text, font, itemBounds, color, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
            }
            return true;
        }

        private void DrawBackground(Graphics g, Rectangle r, bool selected)
        {
            if (selected)
            {
                g.FillRectangle(SystemBrushes.Highlight, r);
                return;
            }
            DrawBackground(g, r);
        }

        /// <summary>Fills the row's background with the list's colour.</summary>
        protected virtual void DrawBackground(Graphics g, Rectangle r)
        {
            Color color = ListView != null ? ListView.BackColor : SystemColors.Window;
            using (SolidBrush brush = new SolidBrush(color))
            {
                g.FillRectangle(brush, r);
            }
        }

        /// <summary>Where the editor of a cell goes: by default the whole cell.</summary>
        public virtual Rectangle GetEditRectangle(Graphics g, Rectangle cellBounds, OLVListItem item, int subItemIndex, Size preferredSize)
        {
            return cellBounds;
        }
    }
}
