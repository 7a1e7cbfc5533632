using System;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 进度条：按 Value（0 到 100）画出已完成部分和百分比文字。
    /// </summary>
    public class tbControlBar : Control
    {
        private int mValue;

        public tbControlBar()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer |
                ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor, true);
            this.ForeColor = Color.FromArgb(0x47, 0xa9, 0xf7);
        }

        /// <summary>进度百分比，限制在 0 到 100</summary>
        public int Value
        {
            get { return mValue; }
            set
            {
                mValue = Math.Max(0, Math.Min(100, value));
                Invalidate();
            }
        }

        /// <summary>用较小的字体显示百分比</summary>
        public bool MinimistFont { get; set; }

        /// <summary>进度为 0 时也显示百分比</summary>
        public bool ShowMinimumPercent { get; set; }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            Rectangle rect = this.ClientRectangle;
            using (SolidBrush back = new SolidBrush(Color.FromArgb(0xe6, 0xe6, 0xe6)))
                g.FillRectangle(back, rect);
            int done = rect.Width * mValue / 100;
            if (done > 0)
            {
                using (SolidBrush bar = new SolidBrush(this.ForeColor))
                    g.FillRectangle(bar, new Rectangle(rect.X, rect.Y, done, rect.Height));
            }
            if (mValue > 0 || ShowMinimumPercent)
            {
                using (Font font = new Font(this.Font.FontFamily, MinimistFont ? Math.Max(6f, this.Font.Size - 2f) : this.Font.Size))
                {
                    TextRenderer.DrawText(g, mValue + "%", font, rect, Color.Black,
                        TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.SingleLine);
                }
            }
        }
    }
}
