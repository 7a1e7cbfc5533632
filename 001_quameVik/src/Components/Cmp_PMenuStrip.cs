using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// Context menu that paints itself through tbContextMenuStripRenderer when built with the
    /// parameterless constructor; the tb* color properties here are not read by any shown code.
    /// </summary>
    public class tbContextMenuStrip : ContextMenuStrip
    {
        int _itemIndent = 1;

        public Color tbBackColor { get; set; }

        public Color tbBorderColor { get; set; }

        public Color tbSelectedItemBackColor { get; set; }

        public Color tbSelectedItemForeColor { get; set; }

        public tbContextMenuStrip( ) 
        { 
            this.Renderer = new tbContextMenuStripRenderer( ); 
        }

        /// <summary>
        /// This overload neither assigns the custom renderer nor adds itself to the container, so
        /// menus made this way keep the default look.
        /// </summary>
        public tbContextMenuStrip( System.ComponentModel.IContainer container )
        {
        }

        /// <summary>
        /// Returning without calling the base skips the Resize event and base resize handling for
        /// this menu.
        /// </summary>
        protected override void OnResize( EventArgs e )
        {
            return;
        }

        void ResetLayout(){ return;}

        /// <summary>
        /// 菜单底色：同时交给自绘的渲染器。
        /// </summary>
        public Color BGColor
        {
            get { return this.BackColor; }
            set
            {
                this.BackColor = value;
                tbContextMenuStripRenderer renderer = this.Renderer as tbContextMenuStripRenderer;
                if (renderer != null)
                {
                    renderer.BackColor = value;
                }
            }
        }

        public Image Image { get; set; }
        public ContentAlignment ImageAlign { get; set; }
        public ContentAlignment TextAlign { get; set; }
        public bool ShowFocus { get; set; }

        /// <summary>
        /// Scales the item font and the item image size by the given factor (1 is 96 DPI).
        /// </summary>
        public void SetDPIScale(float scale)
        {
            this.ImageScalingSize = new Size((int)(16 * scale), (int)(16 * scale));
            this.Font = new Font(Control.DefaultFont.FontFamily, Control.DefaultFont.Size * scale);
        }
    }

#region tbContextMenuStripRenderer

    /// <summary>
    /// Hidden from the designer toolbox since it is assigned in code rather than dropped on a form.
    /// </summary>
    [ToolboxItem( false )]
    public class tbContextMenuStripRenderer : ToolStripProfessionalRenderer
    {
        private Color _backSelColor = Color.FromArgb( 50, 0, 0, 0 );     //  Background color when seleted color
        private Color _selectBackColor = Color.FromArgb( 100, Color.Blue );      //  Background color when select color
        private Color _selectTextBackColor = Color.FromArgb( 150, Color.Blue );      //  Background color of text when seleted.
        private Color _highlightBorderColor = Color.FromArgb( 40, 0, 0, 0 );        //  Highlight border color

        Font _titleFont = new Font("Times New Roman",10.5f , FontStyle.Bold);

        Font _itemFont = new Font("Type writer", 12);

        int _lineStart = 1;

        /// <summary>
        /// Color properties default to Color.Empty until set, and the drawing methods below paint
        /// with whatever value they hold.
        /// </summary>
        public Color BorderColor { get; set; }

        public Color BackColor { get; set; }

        public Color SelectedItemBackColor { get; set; }

        public Color SelectedItemForeColor { get; set; }
        public tbContextMenuStripRenderer() {
        }

        /// <summary>
        /// Creates an instance of a custom menu renderer.
        /// </summary>
        /// <param name="menuColor">The color scheme for the menu.</param>
        public tbContextMenuStripRenderer( Color menuColor ) {

        }

        protected override void OnRenderToolStripBackground(ToolStripRenderEventArgs e)
        {
            //  Drawing menu behind the background
            e.Graphics.FillRectangle(new SolidBrush(BackColor), e.AffectedBounds);
        }

        protected override void OnRenderToolStripBorder(ToolStripRenderEventArgs e)
        {
            //  Dropdowned menu border
            Rectangle bounds = new Rectangle(0, 0, e.ToolStrip.Width - 1, e.ToolStrip.Height - 1);
            // Smoothing is switched off so the one-pixel border stays sharp, then the caller's
            // mode is put back.
            var mode = e.Graphics.SmoothingMode;
            e.Graphics.SmoothingMode = SmoothingMode.None;
            e.Graphics.DrawRectangle(new Pen(BorderColor), bounds);
            e.Graphics.SmoothingMode = mode;
        }

        protected override void OnRenderMenuItemBackground(ToolStripItemRenderEventArgs e)
        {
            //  Item background when rendering
            if (e.Item.OwnerItem != null)
            {
                // Only items with an owner item get painted here; top-level items get no
                // background from this method.
                if (!e.Item.Selected)
                {
                    // An unselected item gets a line in the back color across its top row, from x
                    // 1 to x 62.
                    e.Graphics.DrawLines(new Pen(BackColor), new Point[] { new Point(_lineStart, 1), new Point(0x3e, 1) });
                }
                else
                {
                    //  Draw back color
                    e.Graphics.FillRectangle(new SolidBrush(SelectedItemBackColor), new Rectangle(0, 0, e.Item.Width, e.Item.Height));
                }
            }
        }

        /// <summary>
        /// Left empty so item images are not drawn.
        /// </summary>
        protected override void OnRenderItemImage(ToolStripItemImageRenderEventArgs e)
        {
        }

        /// <summary>
        /// Text is drawn directly and the base is not called, so only ToolStripMenuItem text
        /// appears.
        /// </summary>
        protected override void OnRenderItemText(ToolStripItemTextRenderEventArgs e)
        {
            //  Text when rendering
            if (e.Item as ToolStripMenuItem != null)
            {
                //  Set font with display content font
                if (e.Item.Font != _itemFont) e.Item.Font = _itemFont;
                //  Render display content color
                e.TextColor = TextColorOf(e.Item);
                //  Print display content in center
                TextFormatFlags flags = TextFormatFlags.Default | TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter;
                // A transparent background keeps the selection fill painted underneath visible.
                TextRenderer.DrawText(e.Graphics, e.Text, e.Item.Font, e.TextRectangle, e.TextColor, Color.Transparent, flags);
            }
        }

        /// <summary>
        /// White on a dark menu, black on a light one (such as the mirror's light grey menus); a
        /// selected item takes SelectedItemForeColor where one is set.
        /// </summary>
        private Color TextColorOf(ToolStripItem item)
        {
            if (item.Selected && !SelectedItemForeColor.IsEmpty) return SelectedItemForeColor;
            return BackColor.GetBrightness() < 0.5f ? Color.White : Color.Black;
        }

        protected override void OnRenderImageMargin(ToolStripRenderEventArgs e)
        {
        }

        protected override void OnRenderSeparator(ToolStripSeparatorRenderEventArgs e)
        {
            //  Render split line
            Rectangle clientRect = e.ToolStrip.ClientRectangle;
            // The separator runs from 5 px in to 5 px before the right edge, at half height; a
            // 100x6 strip gives a line from x 5 to 95 at y 3.
            tbSplitStructure split = new tbSplitStructure(5, clientRect.Width - 5, (float)clientRect.Height / 2, false);
            e.Graphics.DrawLine(new Pen(System.Drawing.Color.Orchid, 1), new Point(split.SplitDotBegin, (int)split.SplitDotY), new Point(split.SplitDotEnd, (int)split.SplitDotY));
        }

        protected override void OnRenderItemCheck(ToolStripItemImageRenderEventArgs e)
        {
            //  A checked item gets a tick in its image area, in the colour of its text
            Rectangle r = e.ImageRectangle.Width > 0 ? e.ImageRectangle : new Rectangle(4, (e.Item.Height - 12) / 2, 12, 12);
            var mode = e.Graphics.SmoothingMode;
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias;
            using (Pen pen = new Pen(TextColorOf(e.Item), 2))
                e.Graphics.DrawLines(pen, new Point[] { new Point(r.Left + r.Width / 5, r.Top + r.Height / 2), new Point(r.Left + r.Width * 2 / 5, r.Bottom - r.Height / 4), new Point(r.Right - r.Width / 5, r.Top + r.Height / 4) });
            e.Graphics.SmoothingMode = mode;
        }
    }



    #endregion
}
