/*
 * Keeps the control's cursor set to a configurable cursor (skCursor, default Cursors.Default)
 * whenever the mouse enters, moves over or leaves the label. It also holds a vertical line offset,
 * skLineYOffset, which starts at 3.
 */
using System;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    public class skLinkLabel : skLabel
    {
        private int mLineYOffset;
        protected Cursor mCursor;
        protected override bool AutoRefresh => true;

        public int skLineYOffset
        {
            get => mLineYOffset;
            set => mLineYOffset = value;
        }

        public Cursor skCursor { get => mCursor; set => mCursor = value; }

        protected override void OnMouseEnter(EventArgs e)
        {
            base.OnMouseEnter(e);
            // Assigning only when the cursor differs avoids setting the same value again on each
            // mouse-move event; the same check is repeated in enter and leave.
            if (Cursor != mCursor) Cursor = mCursor;
        }
        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (Cursor != mCursor) Cursor = mCursor;
        }
        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            if (Cursor != mCursor) Cursor = mCursor;
        }

        public skLinkLabel()
        {
            mLineYOffset = 3;
            mCursor = Cursors.Default;
        }
    }
}
