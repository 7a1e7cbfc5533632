using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 自绘单选按钮：选中与未选中各用一张图（或颜色圆点），再画文字。
    /// </summary>
    public class tbRadioButton : RadioButton, System.ComponentModel.ISupportInitialize
    {
        private Image mCheckedImage;
        private Image mUnCheckedImage;

        public tbRadioButton()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.UserPaint |
                ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            this.ImageRadioAlign = ContentAlignment.MiddleLeft;
            this.ImageCheckAlign = ContentAlignment.MiddleLeft;
        }

        public Image CheckedImage
        {
            get { return mCheckedImage; }
            set { mCheckedImage = value; Invalidate(); }
        }

        public Image UnCheckedImage
        {
            get { return mUnCheckedImage; }
            set { mUnCheckedImage = value; Invalidate(); }
        }

        public Color ColorChecked { get; set; }
        public Color ColorNormal { get; set; }
        public Color DrawBackColor { get; set; }
        public string DrawText { get; set; }
        public Color DrawTextColor { get; set; }
        public RoundStyle RoundStart { get; set; }
        public RoundStyle RoundEnd { get; set; }
        public string AppName { get; set; }
        public ContentAlignment ImageRadioAlign { get; set; }
        public Point ImageRadioOffset { get; set; }
        public Size ImageRadioSize { get; set; }
        public ContentAlignment ImageCheckAlign { get; set; }
        public Point ImageCheckOffset { get; set; }
        public Size ImageCheckSize { get; set; }

        /// <summary>设置选中状态</summary>
        public void setChecked(bool value)
        {
            this.Checked = value;
        }

        protected override void OnCheckedChanged(EventArgs e)
        {
            Invalidate();
            base.OnCheckedChanged(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            Rectangle rect = this.ClientRectangle;
            if (this.Parent != null && (this.BackColor.A < 255))
                InvokePaintBackground(this, e);
            if (!DrawBackColor.IsEmpty && DrawBackColor.A > 0)
            {
                using (SolidBrush brush = new SolidBrush(DrawBackColor))
                    g.FillRectangle(brush, rect);
            }
            else if (this.BackColor.A > 0)
            {
                using (SolidBrush brush = new SolidBrush(this.BackColor))
                    g.FillRectangle(brush, rect);
            }

            // 选中状态的图（或圆点）
            Image img = this.Checked ? (mCheckedImage ?? this.Image) : (mUnCheckedImage ?? this.Image);
            Rectangle markRect;
            if (img != null)
            {
                Size size = (ImageRadioSize.Width > 0 && ImageRadioSize.Height > 0) ? ImageRadioSize : img.Size;
                Point pt = Point.Round(ImageRadioAlign.Location(rect, size, Padding.Empty, 0));
                pt.Offset(ImageRadioOffset);
                markRect = new Rectangle(pt, size);
                g.DrawImage(img, markRect);
            }
            else
            {
                int d = Math.Min(rect.Height - 2, 14);
                Point pt = Point.Round(ImageRadioAlign.Location(rect, new Size(d, d), Padding.Empty, 1));
                markRect = new Rectangle(pt, new Size(d, d));
                Color c = this.Checked ? (ColorChecked.IsEmpty ? this.ForeColor : ColorChecked) : (ColorNormal.IsEmpty ? SystemColors.ControlDark : ColorNormal);
                using (Pen pen = new Pen(c))
                    g.DrawEllipse(pen, markRect);
                if (this.Checked)
                {
                    using (SolidBrush brush = new SolidBrush(c))
                        g.FillEllipse(brush, Rectangle.Inflate(markRect, -3, -3));
                }
            }

            // 文字
            string text = string.IsNullOrEmpty(this.Text) ? this.DrawText : this.Text;
            if (!string.IsNullOrEmpty(text))
            {
                Rectangle textRect = (ImageRadioAlign == ContentAlignment.MiddleLeft || ImageRadioAlign == ContentAlignment.TopLeft || ImageRadioAlign == ContentAlignment.BottomLeft)
                    ? new Rectangle(markRect.Right + 3, rect.Y, Math.Max(0, rect.Right - markRect.Right - 3), rect.Height)
                    : rect;
                Color fore = (!DrawTextColor.IsEmpty && DrawTextColor.A > 0) ? DrawTextColor : this.ForeColor;
                if (!this.Enabled)
                    fore = SystemColors.GrayText;
                TextRenderer.DrawText(g, text, this.Font, textRect, fore, GuiHelper.CreateTextFormatFlags(this.TextAlign, true));
            }
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
