/*
 * A FlowLayoutPanel that records when a layout pass has run, and that lets derived classes size
 * the scroll area from the sizes of the child controls.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik
{
    namespace Components
    {
        public class tbFlowLayoutPanel : FlowLayoutPanel
        {
            protected bool mHasLayout = false;

            public tbFlowLayoutPanel()
            { 
            }
            protected override void OnSizeChanged(EventArgs e)
            {
                base.OnSizeChanged(e);
            }
 
            protected override void OnLayout(LayoutEventArgs levent)
            {
                base.OnLayout(levent);
                // Set after the base layout finishes and never reset here, so derived code can
                // tell that the children have been placed at least once.
                this.mHasLayout = true;
            }

            protected void CheckHScroll()
            {
                Size r = new Size();
                foreach (Control c in this.Controls)
                {
                    r.Width += c.Width;
                    r.Height += c.Height;
                }
                // Widths and heights are summed over every child. Example: with a client width of
                // 200 and children 120 and 150 wide, the sum is 270, so the minimum width becomes
                // 201.
                if (this.ClientSize.Width < r.Width)
                {
                    this.AutoScroll = false;
                    this.AutoScroll = true;
                    this.AutoScrollMinSize = new Size(this.ClientSize.Width + 1, r.Height);
                }
                else
                {
                    this.AutoScrollMinSize = new Size(r.Width, r.Height); 
                }
            }
        }
    }
}
