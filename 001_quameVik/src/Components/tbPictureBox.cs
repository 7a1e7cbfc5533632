using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 图片框：先用 DrawBackColor 填底，再画图；Image 未设置时画 NormalImage。
    /// </summary>
    public class tbPictureBox : PictureBox
    {
        public tbPictureBox()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.OptimizedDoubleBuffer, true);
            this.CanPlayGif = true;
        }

        public Color DrawBackColor { get; set; }
        public Image NormalImage { get; set; }

        /// <summary>正常状态的图（即 NormalImage）</summary>
        public Image ImageNormal
        {
            get { return NormalImage; }
            set { NormalImage = value; Invalidate(); }
        }
        public Image MaxImage { get; set; }
        public ImageState ImageStyle { get; set; }
        public bool CanPlayGif { get; set; }
        public string FacePath { get; set; }
        public string Prefix { get; set; }

        protected override void OnPaint(PaintEventArgs pe)
        {
            if (!DrawBackColor.IsEmpty && DrawBackColor.A > 0)
            {
                using (SolidBrush brush = new SolidBrush(DrawBackColor))
                    pe.Graphics.FillRectangle(brush, this.ClientRectangle);
            }
            if (this.Image == null && this.NormalImage != null)
            {
                Image img = (int)ImageStyle > 1 ? GuiHelper.GetMouseStateImage(NormalImage, 0, (int)ImageStyle) : NormalImage;
                if (img != null)
                    pe.Graphics.DrawImage(img, this.ClientRectangle);
            }
            base.OnPaint(pe);
        }
    }
}
