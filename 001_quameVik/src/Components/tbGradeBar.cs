/*
 * Paints a grade indicator as a transparent user control. On each paint it hands the layout
 * rectangle, the current grade and four images fetched from DataBuffer by key to
 * GradeHelper.DrawGradeImage, then draws the caption text over them. tbGrade and tbGradeText only
 * store their values and do not invalidate, so a change appears on the next repaint. UpdateLayout
 * runs at construction and on every resize.
 */
using System;

using System.Windows.Forms;
using System.Drawing;

namespace quameVik.Components
{
    public class tbGradeBar : UserControl
    {
        private Font m_FontText;
        private Color m_FontColor;
        private string m_StrText;
        private Point m_PointText;
        private Rectangle m_RectLayout;
        private int m_Grade;
        private string m_Path;

        public int tbGrade
        {
            get { return m_Grade; }
            set { m_Grade = value; }
        }

        public string tbGradeText
        {
            get { return m_StrText; }
            set { m_StrText = value; }
        }

        public tbGradeBar()
        {
            // SupportsTransparentBackColor must be set before BackColor becomes Transparent below,
            // because WinForms rejects a transparent back colour without it. OptimizedDoubleBuffer
            // with AllPaintingInWmPaint avoids flicker, and ResizeRedraw repaints on every size
            // change.
            SetStyle(ControlStyles.UserPaint |
                ControlStyles.AllPaintingInWmPaint |
                ControlStyles.ResizeRedraw |
                ControlStyles.SupportsTransparentBackColor |
                ControlStyles.OptimizedDoubleBuffer, true);
            this.BackColor = Color.Transparent;
            m_FontText = new Font("微软雅黑", 22, FontStyle.Regular);
            m_FontColor = Color.FromArgb(255, 230, 25);

            UpdateLayout();
        }

        private void UpdateLayout()
        {
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            UpdateLayout();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;

            GradeHelper.DrawGradeImage(g, m_RectLayout,
                m_Grade,
                DataBuffer.Instance.GetImage("crown"),
                DataBuffer.Instance.GetImage("sun"),
                DataBuffer.Instance.GetImage("moon"),
                DataBuffer.Instance.GetImage("star")
                );

            // m_StrText is assigned through tbGradeText; until it is set nothing
            // visible is drawn here.
            TextRenderer.DrawText(g, m_StrText, m_FontText
                , m_PointText, m_FontColor);
        }
    }
}
