/*
 * Owner-draws tooltips. Setup in both constructors turns on OwnerDraw, sets the delays and hooks
 * the Draw event. Its handler paints a skinned background image and then black text over the
 * tooltip bounds. Dispose unhooks that handler.
 */
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    /// <summary>
    /// 控件功能:
    /// 1.自定义绘制
    /// </summary>
    public class skToolTip:ToolTip
    {
        #region "构造函数"
        public skToolTip() 
        {
            SetContextMenuStrip();
        }
        public skToolTip(System.ComponentModel.IContainer container)
            : base(container)
        {
            SetContextMenuStrip();
        }
        private void SetContextMenuStrip()
        {
            this.OwnerDraw = true;
            // Delays are in milliseconds: 500 before the first tip appears and 800 before showing
            // another.
            this.ReshowDelay = 800;
            this.InitialDelay = 500;
            this.Draw += new DrawToolTipEventHandler(skToolTip_Draw);
        }
        #endregion
        #region "事件处理函数"

        private void skToolTip_Draw(object sender, DrawToolTipEventArgs e)
        {
            Graphics g = e.Graphics;
            g.InterpolationMode = InterpolationMode.HighQualityBicubic;
            // The background image fills e.Bounds with a 3-pixel split. Text is then drawn over it
            // in the same bounds using the tooltip's font.
            skGuiHelper.DrawImage(g,e.Bounds,new skSplit(3),MyResource.GetImage("%QUAMEVIK%\\Databackup\\contextmenustrip.bk.bk.png"),true,skMouseState.MouseLeave,skImageState.OneState,skImageLayout.Horizontal,false);
            skGuiHelper.DrawText(g, e.ToolTipText, Color.Black, e.Font, e.Bounds, ContentAlignment.MiddleLeft, skLineBreakMode.WordWrap,false,false,false);
        }

        private void skToolTip_Popup(object sender, PopupEventArgs e)
        {
        }
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
            if (disposing) {
                this.Draw -= new DrawToolTipEventHandler(skToolTip_Draw);
            }
        }
        #endregion
    }
}
