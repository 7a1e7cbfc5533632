/*
 * Draws an image cell by centring one frame of skIcon inside the cell frame and recording where it
 * landed. skIcon is treated as a horizontal strip of skIconState frames.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace quameVik.CoreModule
{
    public class skTableCellImage : skTableCell
    {
        public override Type ValueType
        {
            get { return typeof(Image); }
        }
        public override void DrawRect(Graphics g, Rectangle cellFrame, skTableCell cellData)
        {
            if (cellData.skIcon == null)
            {
                return;
            }
            Image img = cellData.skIcon;
            skImageState state = cellData.skIconState;
            skMouseState mouseState = cellData.skMouseState;
            // Two-state icons pick their frame from the checked flag rather than the pointer:
            // checked shows the hover frame and unchecked the leave frame.
            if (state == skImageState.TwoState)
            {
                mouseState = cellData.skChecked ? skMouseState.MouseHover : skMouseState.MouseLeave;
            }
            Size sz = new Size(img.Size.Width / (int)state, img.Size.Height);
            Rectangle rt = new Rectangle(cellData.Frame.Left + (cellData.Frame.Width - sz.Width) / 2, cellData.Frame.Top + (cellData.Frame.Height - sz.Height) / 2, sz.Width, sz.Height);
            // Bound stores the drawn rectangle relative to the frame's top-left corner.
            cellData.Bound = new Rectangle(rt.X - cellData.Frame.X, rt.Y - cellData.Frame.Y, rt.Width, rt.Height);
            skGuiHelper.DrawImage(g, rt, cellData.skSplit, img, cellData.Enabled, mouseState, state, skImageLayout.Horizontal);
         }
    }
}
