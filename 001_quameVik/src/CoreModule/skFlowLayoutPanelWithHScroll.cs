/*
 * A flow-layout panel that scrolls sideways, using its own Scrollbar laid horizontally and only
 * the horizontal native scroll. The wheel moves the Scrollbar by one LargeChange through
 * SetValueWithNoEvent, and a changed Scrollbar value becomes flpContent's AutoScrollPosition.
 * ChangeScrollBar copies the native horizontal range into the Scrollbar.
 */
using System;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    public class skFlowLayoutPanelWithHScroll : skFlowLayoutPanelWithScroll
    {
        public skFlowLayoutPanelWithHScroll() : base()
        {
            Scrollbar.skDirection = skProgressBar.skBarDirection.Horizontal;
        }
        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            flpContent.HorizontalScroll.Visible = true;
            flpContent.VerticalScroll.Visible = false;
        }

        protected override void OnFlowLayoutPanel_MouseWheel(object sender, MouseEventArgs e)
        {
            // Wheel up moves one LargeChange to the left and wheel down moves one
            // LargeChange to the right of the current HorizontalScroll value.
            Scrollbar.SetValueWithNoEvent(flpContent.HorizontalScroll.LargeChange * (e.Delta > 0 ? -1 : 1) + flpContent.HorizontalScroll.Value);
        }

        protected override void OnScrollBar_ValueChanged(object sender, EventArgs e)
        {
            // The offset from the minimum, clamped at zero, becomes the x position. For example,
            // skValue 30 with skMinValue 0 gives AutoScrollPosition (30, 0).
            int value = (int)(Scrollbar.skValue - Scrollbar.skMinValue);
            if (value < 0)
            {
                value = 0;
            }
            flpContent.AutoScrollPosition = new Point(value, 0);
        }

        public override void AutoLayout(bool refreshUI = false)
        {
            flpContent.AutoLayout(refreshUI);

            // topY adds the separator spacing to the header height and drives the content size and
            // Scrollbar placement. The content itself starts at groupNameTopY.
            int topY = pnlGroupName.Height;
            if (skShowSeparator)
            {
                topY += skSeparatorSpacing;
            }
            int groupNameTopY = pnlGroupName.Height;

            if (skShowGroup)
            {
                pnlGroupName.AutoSize = true;
            }
            else
            {
                // With the group hidden, both offsets drop to zero and the header collapses to
                // 0×0.
                topY = 0;
                groupNameTopY = 0;
                pnlGroupName.AutoSize = false;
                pnlGroupName.Size = new Size(0, 0);
            }
            pnlSplit.Visible = false;
            // With Height 255 and topY 31, the content is 248 tall and the Scrollbar sits at y =
            // 31 + 248 − 42 = 237.
            flpContent.Size = new Size(Width, Height - topY + 24);
            flpContent.Location = new Point(0, groupNameTopY);
            Scrollbar.Size = new Size(Width, 8);
            Scrollbar.Location = new Point(0, topY + flpContent.Size.Height - 42);
            Scrollbar.BringToFront();
        }
        protected override void ChangeScrollBar()
        {
            Scrollbar.skMaxValue = flpContent.HorizontalScroll.Maximum;
            Scrollbar.skMinValue = flpContent.HorizontalScroll.Minimum;
            Scrollbar.skLargeChange = flpContent.HorizontalScroll.LargeChange;
            Scrollbar.skSmallChange = flpContent.HorizontalScroll.SmallChange;
            // The Scrollbar is shown only when the content is wider than this control.
            Scrollbar.Visible = flpContent.GetActualWidth() > Width;
            Scrollbar.skBackgroundColor = flpContent.skBackgroundColor;
            Scrollbar.BringToFront();
        }

        private void InitializeComponent()
        {
            this.pnlGroupName.SuspendLayout();
            this.SuspendLayout();
            // 
            // flpContent
            // 
            this.flpContent.Frame = new System.Drawing.Rectangle(0, 20, 401, 231);
            this.flpContent.Location = new System.Drawing.Point(0, 20);
            this.flpContent.Size = new System.Drawing.Size(401, 231);
            // 
            // pnlGroupName
            // 
            this.pnlGroupName.AutoSize = true;
            this.pnlGroupName.Size = new System.Drawing.Size(381, 31);
            // 
            // lblGroupName
            // 
            this.lblGroupName.Location = new System.Drawing.Point(0, 0);
            // 
            // pnlSplit
            // 
            this.pnlSplit.Frame = new System.Drawing.Rectangle(0, 258, 381, 1);
            this.pnlSplit.Location = new System.Drawing.Point(0, 258);
            this.pnlSplit.Size = new System.Drawing.Size(381, 1);
            // 
            // Scrollbar
            // 
            this.Scrollbar.Frame = new System.Drawing.Rectangle(374, 20, 7, 231);
            this.Scrollbar.Location = new System.Drawing.Point(374, 20);
            this.Scrollbar.Size = new System.Drawing.Size(7, 231);
            this.Scrollbar.skIconSliderSize = new System.Drawing.Size(7, 46);
            // 
            // skFlowLayoutPanelWithHScroll
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.Name = "skFlowLayoutPanelWithHScroll";
            this.pnlGroupName.ResumeLayout(false);
            this.pnlGroupName.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
