/*
 * Paints a fixed-height strip of lightweight tbToolBarButton entries and turns raw mouse events
 * into hover, pressed and click behaviour for each button. Buttons are hit-tested by Location and
 * Size, in the order of ToolButtons. The mouse handlers redraw the affected buttons at once
 * through PaintSplitButton, while OnPaint draws the background and icon of each visible button.
 * m_DownButton carries a press from OnMouseDown to OnMouseUp, where a release over the same
 * enabled button raises its Click. m_HoverButton lets OnMouseMove change the tooltip only when the
 * button under the cursor changes.
 */
namespace quameVik.Components
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Drawing;
    using System.Drawing.Drawing2D;
    using System.Windows.Forms;

    public class tbToolBarPanel : tbPanel
    {
        // Methods
        public tbToolBarPanel()
        {
            // These placeholder buttons belong to no list, so no real button equals them until a
            // mouse event stores one.
            this.m_HoverButton = new tbToolBarButton();
            this.m_DownButton = new tbToolBarButton();
            this.m_ToolTip = new System.Windows.Forms.ToolTip();
            this.m_ToolButtons = new List<tbToolBarButton>();
            base.BackColor = Color.FromArgb(0xf7, 0xf7, 0xf7);
            base.BorderColor = Color.FromArgb(0x82, 0x9d, 0xa9);
            base.BorderSize = 1;
            // Height, MinimumSize and MaximumSize all use 0x40, which holds the panel at 64 pixels
            // tall while its width stays free.
            base.Height = 0x40;
            base.MaximumSize = new Size(0x7fffffff, 0x40);
            base.MinimumSize = new Size(0, 0x40);
            base.Padding = new Padding(2);
            base.DoubleBuffered = true;
            base.ResizeRedraw = true;
        }

        // Properties
        [EditorBrowsable(EditorBrowsableState.Always)]
        public List<tbToolBarButton> ToolButtons
        {
            get
            {
                return this.m_ToolButtons;
            }
            set
            {
                this.m_ToolButtons = value;
            }
        }

        // Methods
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }

        private static Rectangle GetButtonBounds(tbToolBarButton button)
        {
            // Example: a 24 by 24 button at (10, 5) gives (10, 5, 24, 24) in panel coordinates.
            Rectangle clientRect = button.ClientRectangle;
            clientRect.Offset(button.Location);
            return clientRect;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (e.Button != MouseButtons.Left)
            {
                return;
            }
            // The loop does not stop at the first hit, so when enabled buttons overlap, the last
            // one in the list becomes the pressed button.
            foreach (tbToolBarButton button in this.m_ToolButtons)
            {
                if (!button.Visible)
                {
                    continue;
                }
                Rectangle clientRect = GetButtonBounds(button);
                if (clientRect.Contains(e.Location) && button.Enabled)
                {
                    this.m_DownButton = button;
                    this.PaintSplitButton(clientRect, button.tbSplit, button.tbBackgroundImage, true, MouseStates.Down, button.tbBackgroundImageState);
                }
            }
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            // Each visible button is redrawn in its idle state, and the hover record and tooltip
            // are cleared so that the next entry starts fresh.
            foreach (tbToolBarButton button in this.m_ToolButtons)
            {
                if (!button.Visible)
                {
                    continue;
                }
                Rectangle clientRect = GetButtonBounds(button);
                this.PaintSplitButton(clientRect, button.tbSplit, button.tbBackgroundImage, button.Enabled, MouseStates.None, button.tbBackgroundImageState);
            }
            this.m_HoverButton = null;
            if (this.m_ToolTip != null)
            {
                this.m_ToolTip.Hide(this);
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            tbToolBarButton hoverButton = null;
            // Each move repaints every visible button, not only those whose state changed. The
            // last button containing the cursor becomes the hover button.
            foreach (tbToolBarButton button in this.m_ToolButtons)
            {
                if (!button.Visible)
                {
                    continue;
                }
                Rectangle clientRect = GetButtonBounds(button);
                MouseStates state = MouseStates.None;
                if (clientRect.Contains(e.Location))
                {
                    hoverButton = button;
                    // Moving back onto the pressed button with the left button still held shows it
                    // pressed again. Other buttons show only hover.
                    if (e.Button == MouseButtons.Left && button == this.m_DownButton)
                    {
                        state = MouseStates.Down;
                    }
                    else
                    {
                        state = MouseStates.Hover;
                    }
                }
                this.PaintSplitButton(clientRect, button.tbSplit, button.tbBackgroundImage, button.Enabled, state, button.tbBackgroundImageState);
            }

            // The tooltip text changes only when the hovered button changes, so moving within one
            // button does not reset it.
            if (hoverButton != this.m_HoverButton)
            {
                this.m_HoverButton = hoverButton;
                if (this.m_ToolTip != null)
                {
                    // A button that draws its tooltip itself, or has no tooltip text, gets an
                    // empty string, which clears the pop-up.
                    if (hoverButton != null && !hoverButton.tbShowToolTipOnButton && !string.IsNullOrEmpty(hoverButton.tbToolTip))
                    {
                        this.m_ToolTip.SetToolTip(this, hoverButton.tbToolTip);
                    }
                    else
                    {
                        this.m_ToolTip.SetToolTip(this, "");
                    }
                }
            }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            // The press is taken and cleared before the loop. Every release therefore ends the
            // press, whichever mouse button was released and wherever the release lands.
            tbToolBarButton downButton = this.m_DownButton;
            this.m_DownButton = null;
            foreach (tbToolBarButton button in this.m_ToolButtons)
            {
                if (!button.Visible)
                {
                    continue;
                }
                Rectangle clientRect = GetButtonBounds(button);
                if (clientRect.Contains(e.Location))
                {
                    this.PaintSplitButton(clientRect, button.tbSplit, button.tbBackgroundImage, button.Enabled, MouseStates.Hover, button.tbBackgroundImageState);
                    // Click fires only when the release is over the same enabled button that was
                    // pressed, so a release anywhere else cancels the click.
                    if (button.Enabled && button == downButton)
                    {
                        button.MouseDown();
                    }
                }
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic;
            foreach (tbToolBarButton button in this.m_ToolButtons)
            {
                if (!button.Visible)
                {
                    continue;
                }
                Rectangle clientRect = GetButtonBounds(button);
                // Backgrounds are drawn through the four-argument overload in their idle frame,
                // and the icon is then drawn on top.
                if (button.tbBackgroundImage != null)
                {
                    this.PaintSplitButton(clientRect, button.tbSplit, button.tbBackgroundImage, button.Enabled);
                }

                Image icon = button.tbIconImage;
                if (icon != null)
                {
                    // The icon is centred at its own pixel size. A 16 by 16 icon in (10, 5, 24,
                    // 24) lands at (14, 9, 16, 16), while a larger icon gets negative offsets and
                    // spills past the button.
                    Rectangle dstRect = new Rectangle(
                        clientRect.X + (clientRect.Width - icon.Width) / 2,
                        clientRect.Y + (clientRect.Height - icon.Height) / 2,
                        icon.Width,
                        icon.Height);
                    e.Graphics.DrawImage(icon, dstRect, 0, 0, icon.Width, icon.Height, GraphicsUnit.Pixel);
                }
            }
        }

        /// <summary>
        /// Draws a button's sliced background image into its bounds on this panel, greyed when
        /// disabled, in the given mouse state.
        /// </summary>
        protected void PaintSplitButton(Rectangle clientRect, tbSplitStructure split, Image image, bool enabled)
        {
            // MouseStates.Normal matches neither Down nor Hover, so this selects frame 0, or frame
            // 3 for a disabled button. ImageState.MouseState supplies the frame count.
            this.PaintSplitButton(clientRect, split, image, enabled, MouseStates.Normal, ImageState.MouseState);
        }

        protected void PaintSplitButton(Rectangle clientRect, tbSplitStructure split, Image image, bool enabled, MouseStates state, ImageState imageState)
        {
            // Nothing is drawn without an image, or before the window handle exists, because
            // drawing goes through CreateGraphics on this control.
            if (image == null || !this.IsHandleCreated)
            {
                return;
            }
            // The numeric value of imageState is the number of frames in the image, and zero or a
            // negative value counts as one.
            int count = Math.Max(1, (int)imageState);
            // The frame index is 3 when disabled, 2 when pressed, 1 when hovered and 0 otherwise,
            // clamped to the last frame. With two frames, a pressed or disabled button gets min(2
            // or 3, 1) = 1.
            int index = (!enabled) ? 3 : (state == MouseStates.Down ? 2 : (state == MouseStates.Hover ? 1 : 0));
            Image frame = count > 1 ? GuiHelper.GetMouseStateImage(image, Math.Min(index, count - 1), count) : image;
            if (frame == null)
            {
                return;
            }
            // This Graphics draws straight to the window, outside the OnPaint buffer, and is
            // disposed at the end of the block.
            using (Graphics g = this.CreateGraphics())
            {
                g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                // A positive slice length selects sliced drawing through GuiHelper.DrawImage;
                // otherwise the frame is stretched over the whole button. A disabled single-frame
                // image is drawn through GuiHelper.GetCachemageDisabled, while a multi-frame image
                // uses the frame chosen above.
                if (split.LittleLengthLow > 0 || split.LittleLengthRight > 0)
                    GuiHelper.DrawImage(g, clientRect, split, frame, enabled, state, count > 1 ? ImageState.MouseState : ImageState.Disable);
                else
                    g.DrawImage(enabled || count > 1 ? frame : GuiHelper.GetCachemageDisabled(frame), clientRect);
            }
        }

        // Fields
        private tbToolBarButton m_DownButton;
        private tbToolBarButton m_HoverButton;
        private System.Windows.Forms.ToolTip m_ToolTip;
        private List<tbToolBarButton> m_ToolButtons;
    }
}
