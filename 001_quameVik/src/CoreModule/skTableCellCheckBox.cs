/*
 * Draws a checkbox cell as a centred image. An image held in the cell value is used if there is
 * one; otherwise one of two built-in images is chosen by the checked flag. Each image is treated
 * as a horizontal strip of equal-width frames, and one frame is drawn.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace quameVik.CoreModule
{
    public class skTableCellCheckBox : skTableCell
    {
        protected Image mSystemCheck;
        protected Image mSystemUncheck;
        public skTableCellCheckBox()
        {
            // Both built-in images are loaded once per instance and reused on every paint.
            mSystemCheck = MyResource.GetImage("ios_checkbox_checked-033_27x27", RotateFlipType.RotateNoneFlipNone, false);
            mSystemUncheck = MyResource.GetImage("ios_checkbox_unchecked_27x27", RotateFlipType.RotateNoneFlipNone, false);
        }
        public override Type ValueType
        {
            get { return typeof(Boolean); }
        }
        public override void DrawRect(Graphics g, Rectangle cellFrame, skTableCell cellData)
        {
            Image img = null;
            skImageState state = skImageState.FourState;
            // An Image value takes priority over the checked flag and brings its own frame count
            // from skIconState, while the built-in images keep FourState.
            if (cellData.Value != null && cellData.Value is Image)
            {
                img = (Image)cellData.Value;
                state = cellData.skIconState;
            }
            else  if (cellData.skChecked)
            {
                img = mSystemCheck;
    
            }
            else
            {
                img = mSystemUncheck;
            }
            if (img == null)
            {
                return;
            }
            // Frame width is the strip width divided by the state's integer value, so the drawn
            // rectangle covers one frame, centred in cellData.Frame.
            Size sz =new Size( img.Size.Width / (int)state,img.Size.Height);
            Rectangle rt = new Rectangle(cellData.Frame.Left + (cellData.Frame.Width - sz.Width) / 2, cellData.Frame.Top + (cellData.Frame.Height - sz.Height) / 2, sz.Width, sz.Height);

            skGuiHelper.DrawImage(g, rt, cellData.skSplit, img, cellData.Enabled, cellData.skMouseState, state, skImageLayout.Horizontal);
        }
    }
}
