/*
 * Extends the picture box with an optional close icon painted near the right edge, and with click
 * events. OnPaint recomputes the icon rectangle on each paint, and OnMouseMove and OnMouseDown
 * hit-test against that stored rectangle, so it stays empty until the first paint. A press on the
 * icon raises CloseClick. Otherwise a left press records the screen pointer position, and a
 * release at exactly that position raises ItemClick and then OnClickUrl.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    public class skPictureBoxEx : skPictureBox, ISupportInitialize
    {
        private EventHandler mCloseClick;
        private EventHandler mItemClick;
        protected bool mShowIconClose;
        protected Image mIconClose;
        protected skImageState mIconCloseState;
        protected int mIconClosePlaceText;
        protected Size mIconCloseSize;
        protected skMouseState mIconCloseMouseState;
        protected Rectangle mIconCloseRect;
        /// <summary>
        /// Screen coordinates of the last left press; Point.Empty means no click is pending.
        /// </summary>
        private Point mMouseDownPosition;
        public event EventHandler CloseClick
        {
            add => mCloseClick += value;
            remove => mCloseClick -= value;
        }
        public event EventHandler ItemClick
        {
            add => mItemClick += value;
            remove => mItemClick -= value;
        }

        /// <summary>
        /// Called on a click of the picture with the address it stands for (skTag as text).
        /// </summary>
        public Action<object, string> OnClickUrl { get; set; }
        public bool skShowIconClose
        {
            get => mShowIconClose;
            set
            {
                mShowIconClose = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }
        public Image skIconClose
        {
            get => mIconClose;
            set
            {
                mIconClose = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }
        public Size skIconCloseSize
        {
            get => mIconCloseSize;
            set
            {
                mIconCloseSize = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }
        public skImageState skIconCloseState
        {
            get => mIconCloseState;
            set
            {
                mIconCloseState = value;
                AdjustSize();
                NeedsDisplay = true;
            }
        }

        protected virtual Padding GetPadding() => Padding;

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            bool flag1 = false;
            if (mShowIconClose)
            {
                // The icon takes the control's mouse state only while the pointer is inside its
                // rectangle, otherwise None.
                skMouseState skMouseState = !mIconCloseRect.Contains(e.Location) ? skMouseState.None : mMouseState;
                if (mIconCloseMouseState != skMouseState) flag1 = true;
                mIconCloseMouseState = skMouseState;
            }
            // Repainting only when the icon's state changes avoids an Invalidate on every mouse
            // move.
            if (flag1) Invalidate();
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            mIsMouseDown = false;
            if (!CheckEnable()) return;
            // Screen coordinates are stored because OnMouseUp compares them exactly, so any
            // pointer movement between press and release cancels the item click.
            if (e.Button == MouseButtons.Left) mMouseDownPosition = Control.MousePosition;
            Point location = e.Location;
            if (!ClientRectangle.Contains(location)) return;
            // With no CloseClick handler attached, a press on the icon falls through to the base
            // handler like any other press.
            if (mShowIconClose && mCloseClick != null && mIconCloseRect.Contains(location))
            {
                // Clearing the pending position stops the following mouse-up from also raising
                // ItemClick.
                mMouseDownPosition = Point.Empty;
                mCloseClick(this, EventArgs.Empty);
            }
            else
            {
                base.OnMouseDown(e);
            }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            // For example, a press and a release both at screen point (120, 45) raise both
            // callbacks, while a release at (121, 45) raises neither.
            if (mMouseDownPosition != Point.Empty && mMouseDownPosition == Control.MousePosition)
            {
                mItemClick?.Invoke(this, EventArgs.Empty);
                // The tag is passed as null when it is not a string.
                OnClickUrl?.Invoke(this, skTag as string);
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics graphics = e.Graphics;
            Padding padding = GetPadding();
            // Because the size defaults to Size.Empty, no icon is drawn or hit-tested until
            // skIconCloseSize is given a positive width.
            if (mShowIconClose && mIconCloseSize.Width > 0)
            {
                // The icon sits 3 pixels inside the right padding, e.g. Width 100, Padding.Right 2
                // and icon width 16 give x = 100 - 2 - 16 - 3 = 79.
                mIconCloseRect = new Rectangle(Width - padding.Right - mIconCloseSize.Width - 3,
                    padding.Top + padding.Vertical + 3, mIconCloseSize.Width, mIconCloseSize.Height);
                skMouseState skMouseState = !mIconCloseRect.Contains(mMousePosition)
                    ? skMouseState.None
                    : mMouseState;
                skGuiHelper.DrawImage(graphics, mIconCloseRect, skSplit.Empty, mIconClose,
                    CheckEnable(), skMouseState, mIconCloseState
                    , skImageLayout.Horizontal, false);
            }
        }

        /// <summary>
        /// These defaults keep the close icon unsized and inactive, with no pending click.
        /// </summary>
        public skPictureBoxEx()
        {
            mIconCloseState = skImageState.OneState;
            mIconClosePlaceText = 3;
            mIconCloseSize = Size.Empty;
            mIconCloseRect = Rectangle.Empty;
            mMouseDownPosition = Point.Empty;
        }
    }
}
