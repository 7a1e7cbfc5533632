using System;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 图片按钮：鼠标悬停时用 InteractiveColor 画一圈边框。
    /// </summary>
    public class tbImageButton : PictureBox
    {
        private bool mHover;

        public tbImageButton()
        {
            this.SizeMode = PictureBoxSizeMode.Zoom;
            this.Cursor = Cursors.Hand;
        }

        /// <summary>悬停时边框的颜色</summary>
        public Color InteractiveColor { get; set; }

        protected override void OnMouseEnter(EventArgs e)
        {
            mHover = true;
            Invalidate();
            base.OnMouseEnter(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            mHover = false;
            Invalidate();
            base.OnMouseLeave(e);
        }

        protected override void OnPaint(PaintEventArgs pe)
        {
            base.OnPaint(pe);
            if (mHover && !InteractiveColor.IsEmpty)
            {
                using (Pen pen = new Pen(InteractiveColor, 2))
                    pe.Graphics.DrawRectangle(pen, 1, 1, Width - 2, Height - 2);
            }
        }
    }
}
