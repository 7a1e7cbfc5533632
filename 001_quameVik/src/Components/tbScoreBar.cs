/*
 * Draws a partly filled bar in layers: the background image, the left part of the bar image sized
 * by a fraction, a caption giving the value out of 1920, and tiled segment images. tbScore stores
 * the value, recomputes the fraction through GradeHelper.GetPersent and invalidates. UpdateLayout
 * runs at construction and on resize; it sizes the control to the background and loads both tile
 * lists. OnPaint draws nothing until both images and both lists exist. The image setters don't
 * call UpdateLayout, so the lists are built at the next resize after both images are set.
 */
using System;
using System.Collections.Generic;

using System.Windows.Forms;
using System.Drawing;

namespace quameVik.Components
{
    public class tbScoreBar : UserControl
    {
        private Image m_BarBgImage;
        private Image m_BarImage;
        private float m_FactFloat;
        private int m_Score;
        private Rectangle m_RectLayout;
        private Font m_FontText;
        private Color m_FontColor;
        private string m_StrText;
        private Point m_PointText;
        private tbSplitStructure m_SplitStructure;
        private tbSplitStructure m_BarSplitStructure;
        private int m_Grade;

        /// <summary>
        /// The value is kept in m_Grade, and GetPersent reads it as a level, so 5 gives a fraction
        /// of 0.85 while the caption shows 5/1920.
        /// </summary>
        public int tbScore
        {
            get { return m_Grade; }
            set { m_Grade = value; m_FactFloat = GradeHelper.GetPersent(m_Grade); Invalidate(); }
        }

        public Image tbBarBg
        {
            get { return m_BarBgImage; }
            set { m_BarBgImage = value; }
        }

        public string tbSplitBarBg
        {
            get { return m_SplitStructure.imgPath; }
            set { m_SplitStructure.imgPath = value; }
        }

        public Image tbBar
        {
            get { return m_BarImage; }
            set { m_BarImage = value; }
        }

        public string tbSplitBar
        {
            get { return m_BarSplitStructure.imgPath; }
            set { m_BarSplitStructure.imgPath = value; }
        }

        public tbScoreBar()
        {
            SetStyle(ControlStyles.UserPaint |
                ControlStyles.AllPaintingInWmPaint |
                ControlStyles.ResizeRedraw |
                ControlStyles.SupportsTransparentBackColor |
                ControlStyles.OptimizedDoubleBuffer, true);
            this.BackColor = Color.Transparent;

            UpdateLayout();
        }

        private void UpdateLayout()
        {
            if (m_BarBgImage == null || m_BarImage == null)
                return;

            // Setting a new size raises OnResize, which calls this method again. That second pass
            // sees no size change and goes no deeper.
            this.Size = m_BarBgImage.Size;
            m_FactFloat = GradeHelper.GetPersent(m_Grade);
            m_RectLayout = new Rectangle(0, 0, this.Width, this.Height);

            // With numLevel -1, a single tile is loaded from imgPath as given. Otherwise numLevel
            // tiles named imgPath_n.png are loaded from n = numLevel down to 1, so 3 gives _3, _2,
            // _1. Each tile is the background width divided by splits in integer arithmetic (400 /
            // 3 = 133 px), so splits must be nonzero.
            if (m_SplitStructure.numLevel == -1)
            {
                m_SplitStructure.imgGroup = new List<Image>();
                m_SplitStructure.imgGroup.Add(ImageHelper.LoadImage(m_SplitStructure.imgPath, new Size(
                    m_BarBgImage.Size.Width / m_SplitStructure.splits, m_BarBgImage.Size.Height)));
            }
            else
            {
                m_SplitStructure.imgGroup = new List<Image>();
                for (int iC = m_SplitStructure.numLevel; iC > 0; iC--)
                {
                    m_SplitStructure.imgGroup.Add(ImageHelper.LoadImage(m_SplitStructure.imgPath + "_" + iC + ".png", new Size(
                    m_BarBgImage.Size.Width / m_SplitStructure.splits, m_BarBgImage.Size.Height)));
                }
            }
            // Same scheme for the bar's tiles, sized from the bar image instead of the background.
            if (m_BarSplitStructure.numLevel == -1)
            {
                m_BarSplitStructure.imgGroup = new List<Image>();
                m_BarSplitStructure.imgGroup.Add(ImageHelper.LoadImage(m_BarSplitStructure.imgPath, new Size(
                    m_BarImage.Size.Width / m_BarSplitStructure.splits, m_BarImage.Size.Height)));
            }
            else
            {
                m_BarSplitStructure.imgGroup = new List<Image>();
                for (int iC = m_BarSplitStructure.numLevel; iC > 0; iC--)
                {
                    m_BarSplitStructure.imgGroup.Add(ImageHelper.LoadImage(m_BarSplitStructure.imgPath + "_" + iC + ".png", new Size(
                    m_BarImage.Size.Width / m_BarSplitStructure.splits, m_BarImage.Size.Height)));
                }
            }
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            UpdateLayout();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (m_BarBgImage == null || m_BarImage == null
                || m_SplitStructure.imgGroup == null || m_BarSplitStructure.imgGroup == null)
                return;

            Graphics g = e.Graphics;
            g.DrawImageUnscaled(m_BarBgImage, new Point(0, 0));
            // Identical source and destination rectangles crop the bar image without scaling, so a
            // 300 px bar at 0.65 shows its left 195 px.
            g.DrawImage(m_BarImage, new Rectangle(0, 0, (int)(m_BarImage.Width * m_FactFloat), m_BarImage.Height)
                , new Rectangle(0, 0, (int)(m_BarImage.Width * m_FactFloat), m_BarImage.Height), GraphicsUnit.Pixel);
            TextRenderer.DrawText(g, "班级总成绩:  "+m_Grade+"/1920"
                , m_FontText
                , m_PointText
                , m_FontColor, TextFormatFlags.Left | TextFormatFlags.VerticalCenter);

            int imgNum = 0;
            // Tiles the rest of the control only when the layout is wider than splits tiles, from
            // the bar width times splits to the right edge. With one tile, index 0 is used;
            // otherwise ImageHelper.NextIndex picks it.
            if ((m_RectLayout.Width - m_SplitStructure.imgGroup[0].Width * m_SplitStructure.splits) > 0)
            {
                imgNum = m_SplitStructure.imgGroup.Count <= 1 ? 0 : ImageHelper.NextIndex(imgNum);
                TextureBrush tb = new TextureBrush(m_SplitStructure.imgGroup[imgNum]);
                tb.WrapMode = System.Drawing.Drawing2D.WrapMode.Tile;
                g.FillRectangle(tb, new Rectangle(m_BarImage.Width * m_SplitStructure.splits, 0, this.Width - m_BarImage.Width * m_SplitStructure.splits, this.Height));
            }

            // Tiles the filled width beyond splits bar widths, starting at that offset; imgNum
            // carries over from the block above.
            if ((m_BarImage.Width * m_FactFloat - m_BarImage.Width * m_BarSplitStructure.splits) > 0)
            {
                imgNum = m_BarSplitStructure.imgGroup.Count <= 1 ? 0 : ImageHelper.NextIndex(imgNum);
                TextureBrush tb = new TextureBrush(m_BarSplitStructure.imgGroup[imgNum]);
                tb.WrapMode = System.Drawing.Drawing2D.WrapMode.Tile;
                g.FillRectangle(tb, new Rectangle(m_BarImage.Width * m_BarSplitStructure.splits, 0, (int)(m_BarImage.Width * m_FactFloat - m_BarImage.Width * m_BarSplitStructure.splits), this.Height));
            }

        }
    }
}
