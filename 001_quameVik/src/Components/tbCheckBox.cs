using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 自绘复选框：未选中画 Image，选中画 ImageChecked；没有图时画方框和勾。
    /// </summary>
    public class tbCheckBox : CheckBox
    {
        private Image mImage;
        private Image mImageChecked;
        private bool mMouseDown;

        public tbCheckBox()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.UserPaint |
                ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            this.AllowMouseEffects = true;
            this.AllowMouseDown = true;
            this.AllowMouseUp = true;
            this.AllowMouseOver = true;
            this.AllowMouseOut = true;
        }

        /// <summary>未选中时的图</summary>
        public new Image Image
        {
            get { return mImage; }
            set { mImage = value; Invalidate(); }
        }

        /// <summary>选中时的图</summary>
        public Image ImageChecked
        {
            get { return mImageChecked; }
            set { mImageChecked = value; Invalidate(); }
        }

        public Color ActiveForeColor { get; set; }
        public Color InActiveForeColor { get; set; }
        public Color DrawCheckBoxColor { get; set; }
        public Color DrawEffectColor { get; set; }
        public Color DrawBackColor { get; set; }
        public Color DrawTextColor { get; set; }
        public Color DownBackColor { get; set; }
        public Color InDeterminateBackColor { get; set; }
        public Color InDeterminateForeColor { get; set; }
        public int EffectWidth { get; set; }
        public bool IsRadioButton { get; set; }
        public bool IsCheck { get; set; }
        public bool AllowMouseDown { get; set; }
        public bool AllowMouseEffects { get; set; }
        public bool AllowMouseOut { get; set; }
        public bool AllowMouseOver { get; set; }
        public bool AllowMouseUp { get; set; }
        public bool DisplayFocus { get; set; }

        protected override void OnCheckedChanged(EventArgs e)
        {
            Invalidate();
            base.OnCheckedChanged(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (AllowMouseEffects && AllowMouseDown && e.Button == MouseButtons.Left)
            {
                mMouseDown = true;
                Invalidate();
            }
            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            if (mMouseDown)
            {
                mMouseDown = false;
                Invalidate();
            }
            base.OnMouseUp(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            Rectangle rect = this.ClientRectangle;
            if (this.BackColor.A < 255)
                InvokePaintBackground(this, e);
            Color back = mMouseDown && !DownBackColor.IsEmpty ? DownBackColor
                : (this.CheckState == CheckState.Indeterminate && !InDeterminateBackColor.IsEmpty ? InDeterminateBackColor : DrawBackColor);
            if (back.IsEmpty)
                back = this.BackColor;
            if (back.A > 0)
            {
                using (SolidBrush brush = new SolidBrush(back))
                    g.FillRectangle(brush, rect);
            }

            // 勾选框
            Image img = this.Checked ? (mImageChecked ?? mImage) : mImage;
            Rectangle box;
            if (img != null)
            {
                box = new Rectangle(new Point(rect.X, rect.Y + (rect.Height - img.Height) / 2), img.Size);
                g.DrawImage(img, box);
            }
            else
            {
                int d = Math.Min(rect.Height - 2, 14);
                box = new Rectangle(rect.X + 1, rect.Y + (rect.Height - d) / 2, d, d);
                Color boxColor = DrawCheckBoxColor.IsEmpty || DrawCheckBoxColor.A == 0 ? SystemColors.ControlDark : DrawCheckBoxColor;
                using (Pen pen = new Pen(boxColor))
                {
                    if (IsRadioButton)
                        g.DrawEllipse(pen, box);
                    else
                        g.DrawRectangle(pen, box);
                }
                if (this.CheckState != CheckState.Unchecked)
                {
                    Color mark = this.CheckState == CheckState.Indeterminate && !InDeterminateForeColor.IsEmpty ? InDeterminateForeColor
                        : (DrawEffectColor.IsEmpty ? this.ForeColor : DrawEffectColor);
                    using (Pen pen = new Pen(mark, EffectWidth > 0 ? EffectWidth : 2))
                    {
                        g.DrawLines(pen, new Point[] {
                            new Point(box.X + d / 5, box.Y + d / 2),
                            new Point(box.X + d * 2 / 5, box.Bottom - d / 4),
                            new Point(box.Right - d / 5, box.Y + d / 4) });
                    }
                }
            }

            // 文字
            if (!string.IsNullOrEmpty(this.Text))
            {
                Color fore = !this.Enabled ? SystemColors.GrayText
                    : (!DrawTextColor.IsEmpty ? DrawTextColor : (this.Checked && !ActiveForeColor.IsEmpty ? ActiveForeColor : this.ForeColor));
                Rectangle textRect = new Rectangle(box.Right + 3, rect.Y, Math.Max(0, rect.Right - box.Right - 3), rect.Height);
                TextRenderer.DrawText(g, this.Text, this.Font, textRect, fore, GuiHelper.CreateTextFormatFlags(ContentAlignment.MiddleLeft, true));
            }
        }
    }
}
