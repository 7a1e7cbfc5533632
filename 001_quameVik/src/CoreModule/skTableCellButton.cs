/*
 * Draws a button cell by handing the cell data and frame to the inherited DrawButton.
 */
using System.Drawing;
using System.Drawing.Drawing2D;

namespace quameVik.CoreModule
{
    public class skTableCellButton : skTableCell
    {
        public override void DrawRect(Graphics g, Rectangle cellFrame, skTableCell cellData)
        {
            DrawButton(g, cellData, cellFrame);
        }
    }
}
