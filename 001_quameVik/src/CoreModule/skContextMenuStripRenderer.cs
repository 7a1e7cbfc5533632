/*
 * Paints skContextMenuStrip menus from the settings of the one menu passed to the constructor,
 * replacing the professional renderer's drawing. The background step resizes items to the strip
 * width and rebuilds the rounded window region only when the strip's size changes. It then fills
 * the background color and draws an optional image. Item hooks share one horizontal layout:
 * skPadding, then skItemPadding, then an icon column of skItemIconSize, then skItemIconPlaceText
 * before the text. Checked items draw their icon through the check hook instead of the image hook,
 * so no item draws two icons.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.ComponentModel;
using System.Drawing.Drawing2D;
using quameVik;
namespace quameVik.CoreModule
{
    [ToolboxItem(false)]
    public class skContextMenuStripRenderer : ToolStripProfessionalRenderer
    {
        /// <summary>
        /// Owning menu whose properties are read on every paint, including for any other strip this
        /// renderer draws.
        /// </summary>
        private skContextMenuStrip ContextMenuStrip;
        public skContextMenuStripRenderer(skContextMenuStrip contextMenuStrip) 
        {
            ContextMenuStrip = contextMenuStrip;
        }

        #region '私有函数'

        private bool IsTarget(ToolStrip ts)
        {
            // Returns true for any non-null strip, so the custom branches below run for every
            // strip passed in.
            if(ts is MenuStrip|| ts is ToolStripDropDown ||ts!=null)
                return true;
            return false;
        }

        #endregion
        #region '事件处理函数'
        /// <summary>
        /// 目标控件绘制背景事件 MenuStrip也是继承自ToolStripDropDownMenu
        /// </summary>
        /// <param name="e"></param>
        protected override void OnRenderToolStripBackground(ToolStripRenderEventArgs e)
        {

            ToolStrip ts = e.ToolStrip;
            // Sets every item, separators included, to the strip width so selection fills and
            // separator lines can span the whole menu.
            foreach (ToolStripItem item in ts.Items)
            {
                item.Width = ts.Width;
            }
            //气泡需要参考这里进行绘图， 不然左边会多出几像素进行显示不够完美
            string id = string.Format("{0},{1}", e.ToolStrip.Width, e.ToolStrip.Height);
            // Example: a 150×96 strip gives the id "150,96". AccessibleDescription stores the last
            // id, so the region and font are set once per size rather than on every paint.
            if (ContextMenuStrip.skRaduisCorner > 0 && e.ToolStrip.AccessibleDescription != id)
            {
                e.ToolStrip.AccessibleDescription = id;
                // The region is one pixel larger than the strip in each direction, e.g. 151×97 for
                // a 150×96 strip.
                IntPtr ptr = MyAPI.CreateRoundRectRgn(0, 0, ts.Width+1, ts.Height+1, ContextMenuStrip.skRaduisCorner, ContextMenuStrip.skRaduisCorner);
                MyAPI.SetWindowRgn(ts.Handle, ptr, true);
                // The font is assigned only when the region is rebuilt, so a skItemFont change
                // reaches the strip after its next size change.
                e.ToolStrip.Font = ContextMenuStrip.skItemFont;
            }


            if (IsTarget(ts))
            {
                Graphics g = e.Graphics;
                g.SmoothingMode = SmoothingMode.HighQuality;
                // Clearing first means the color shows everywhere when no background image is set,
                // and under any transparent parts of one.
                g.Clear(ContextMenuStrip.skBackgroundColor);
                if (ContextMenuStrip.skBackgroudImage == null)
                    return;
                RoundedEdges = true;
                Rectangle rect = new Rectangle(Point.Empty, new Size(ts.Size.Width, ts.Size.Height));
                // The image is drawn over the whole strip with a 5-pixel split on each edge passed
                // to skGuiHelper.DrawImage.
                skGuiHelper.DrawImage(g, rect, new skSplit(5, 5, 5, 5), ContextMenuStrip.skBackgroudImage,true, skMouseState.MouseLeave, skImageState.OneState,skImageLayout.Horizontal,false);
            }
            else
                base.OnRenderToolStripBorder(e);
        }
        /// <summary>
        /// 目标控件绘制边框事件 原型是左上角斜角加亮白边
        /// </summary>
        /// <param name="e"></param>
        protected override void OnRenderToolStripBorder(ToolStripRenderEventArgs e)
        {
            // Draws nothing for targeted strips, which drops the professional renderer's border.
            // The outline comes from the window region and, in one app type, from
            // skContextMenuStrip.OnPaint.
            if (!IsTarget(e.ToolStrip))
                base.OnRenderToolStripBorder(e);
        }
        /// <summary>
        /// 目标控件绘制Item背景事件
        /// </summary>
        protected override void OnRenderMenuItemBackground(ToolStripItemRenderEventArgs e)
        {
            if (IsTarget(e.ToolStrip))
            {
                ToolStripItem item = e.Item;
                // Only enabled, selected items get a fill; the others show the strip background
                // painted earlier.
                if (item.Enabled && item.Selected)
                {
                    Graphics g = e.Graphics;
                    g.SmoothingMode = SmoothingMode.HighQuality;
                    Rectangle rect = e.Item.ContentRectangle;
                    // Example: with item bounds 150 wide and skPadding 5 left and right, the fill
                    // starts at x 5 and is 140 wide, using the content rectangle's top and height.
                    Rectangle fill = new Rectangle(ContextMenuStrip.skPadding.Left, rect.Top, e.Item.Bounds.Width - ContextMenuStrip.skPadding.Horizontal , rect.Height);
                    // A selection image takes precedence over the selection color.
                    if (ContextMenuStrip.skItemSelectBackgroudImage != null)
                    {
                        skGuiHelper.DrawImage(g, fill, new skSplit(5, 5, 5, 5), ContextMenuStrip.skItemSelectBackgroudImage, true, skMouseState.MouseLeave, skImageState.OneState, skImageLayout.Horizontal, false);
                    }
                    else
                    {
                        // Fill and border colors are both the selection color, with corners
                        // matching skRaduisCorner.
                        skGuiHelper.FillRoundRect(g, fill, skBorderType.Round, new skBorderRadius(ContextMenuStrip.skRaduisCorner), 1, ContextMenuStrip.skSelectItemBackgroundColor, ContextMenuStrip.skSelectItemBackgroundColor, null, DashStyle.Dash, skTrianglePosition.None, 12, 5, 15);
                    }
                }
            }
            else
                base.OnRenderMenuItemBackground(e);
        }
        /// <summary>
        /// 目标控件绘制Image事件
        /// </summary>
        /// <param name="e"></param>
        protected override void OnRenderItemImage(ToolStripItemImageRenderEventArgs e)
        {
            if (IsTarget(e.ToolStrip))
            {
                ToolStripItem item = e.Item;
                // Checked items are skipped here because OnRenderItemCheck draws their image, so
                // it is not drawn twice.
                if ((item is ToolStripMenuItem) && (item as ToolStripMenuItem).Checked)
                    return;
                Image image = e.Item.Image;
                if (image == null)
                    return;
                Graphics g = e.Graphics;
                g.SmoothingMode = SmoothingMode.HighQuality;
                Size itemSize = ContextMenuStrip.skItemIconSize;
                if (itemSize.IsEmpty)
                    itemSize = image.Size;
                Rectangle rect = e.Item.ContentRectangle;
                // Example: content left 2, skPadding.Left 5, skItemPadding.Left 5 and a 20×20 icon
                // in a 22-high content rect give x 12 and y top + 1, centering the icon
                // vertically.
                Rectangle fill = new Rectangle(rect.Left + ContextMenuStrip.skPadding.Left + ContextMenuStrip.skItemPadding.Left, rect.Top + (rect.Height - itemSize.Height) / 2, itemSize.Width, itemSize.Height);
                g.DrawImage(image, fill);
            }
            else
                base.OnRenderItemImage(e);
        }
        /// <summary>
        /// 目标控件绘制Text事件
        /// </summary>
        /// <param name="e"></param>
        protected override void OnRenderItemText(ToolStripItemTextRenderEventArgs e)
        {
            if (IsTarget(e.ToolStrip))
            {
                ToolStripItem item = e.Item;
                Color textColor = ContextMenuStrip.skItemTextColor;
                // Disabled gray takes priority over the selected color.
                if (!item.Enabled)
                    textColor = Color.Gray;
                else
                    if (item.Selected)
                        textColor = ContextMenuStrip.skSelectItemTextColor;
                Graphics g = e.Graphics;
                g.SmoothingMode = SmoothingMode.HighQuality;
                // The icon width is reserved even for items without an image, unless
                // skItemIconSize is empty, so all item texts line up in one column.
                Size itemSize = ContextMenuStrip.skItemIconSize;
                if (itemSize.IsEmpty && item.Image != null)
                    itemSize = item.Image.Size;
                Rectangle rect = e.Item.ContentRectangle;
                // Example with the sizes DesignProperties sets: content left 2 + skPadding 5 +
                // skItemPadding 5 + icon 20 + gap 5 puts the text at x 37.
                int left = rect.Left + ContextMenuStrip.skPadding.Left + ContextMenuStrip.skItemPadding.Left + itemSize.Width + ContextMenuStrip.skItemIconPlaceText;
                // The right edge mirrors the left insets; the top and height shrink by
                // skItemPadding's vertical parts, which are zero by default.
                Rectangle fill = new Rectangle(left, rect.Top + ContextMenuStrip.skItemPadding.Top, rect.Right - ContextMenuStrip.skPadding.Right - ContextMenuStrip.skItemPadding.Right - left, rect.Height - ContextMenuStrip.skItemPadding.Vertical);
                // Uses skItemFont rather than the item's own Font.
                skGuiHelper.DrawText(g, e.Text, textColor, ContextMenuStrip.skItemFont, fill, System.Drawing.ContentAlignment.MiddleLeft, skLineBreakMode.WordWrap, true,true);

            }
            else
                base.OnRenderItemText(e);

        }
        /// <summary>
        /// 目标控件绘制ImageMargin事件
        /// </summary>
        /// <param name="e"></param>
        protected override void OnRenderImageMargin(ToolStripRenderEventArgs e)
        {
        }
        /// <summary>
        /// 目标控件分割线事件
        /// </summary>
        protected override void OnRenderSeparator(ToolStripSeparatorRenderEventArgs e)
        {
            if (IsTarget(e.ToolStrip))
            {
                Graphics g=e.Graphics;
                g.SmoothingMode = SmoothingMode.HighQuality;
                Rectangle rect = e.Item.ContentRectangle;
                // The line runs along the bottom of the separator's content rectangle, inset on
                // both sides by the same padding as icons and text, in a fixed light gray.
                Point start = new Point(rect.Left + ContextMenuStrip.skPadding.Left+ ContextMenuStrip.skItemPadding.Left, rect.Bottom);
                Point end = new Point(rect.Right - ContextMenuStrip.skPadding.Right- ContextMenuStrip.skItemPadding.Right, rect.Bottom);
                g.DrawLine(skGuiHelper.GetPen(Color.FromArgb(218, 224, 233), 1, true), start, end);
            }
            else
                base.OnRenderSeparator(e);
        }
        /// <summary>
        /// 目标控件绘制CheckBox事件
        /// </summary>
        protected override void OnRenderItemCheck(ToolStripItemImageRenderEventArgs e)
        {
            if (IsTarget(e.ToolStrip))
            {
                ToolStripItem item = e.Item;
                // An item's own image becomes its check mark when present. The configured or
                // built-in check icon is used only when the item has none.
                Image image = item.Image;
                skImageState imageState = skImageState.OneState;
                if (image == null)
                {
                    if (ContextMenuStrip.skItemIconCheck != null)
                    {
                        image = ContextMenuStrip.skItemIconCheck;
                    }
                    else
                    {
                        image = MyResource.GetImage("%QUAMEVIK%\\Databackup\\itunes_check.png");
                    }
                    // The multi-state layout applies only to the fallback icon; when the item has
                    // its own image, imageState stays OneState.
                    imageState = ContextMenuStrip.skItemIconState;
                }
                if (image == null)
                    return;
                Graphics g = e.Graphics;
                g.SmoothingMode = SmoothingMode.HighQuality;
                Size itemSize = ContextMenuStrip.skItemIconSize;
                if (itemSize.IsEmpty)
                    itemSize = image.Size;
                Rectangle rect = e.Item.ContentRectangle;
                Rectangle fill = new Rectangle(rect.Left + ContextMenuStrip.skPadding.Left + ContextMenuStrip.skItemPadding.Left, rect.Top + (rect.Height - itemSize.Height) / 2, itemSize.Width, itemSize.Height);
                // The hover state is shown only for selected items whose imageState is above
                // OneState; otherwise the resting state is drawn.
                skMouseState mouseState = item.Selected && imageState > skImageState.OneState ? skMouseState.MouseOver : skMouseState.MouseLeave;
                // No split is passed here, unlike the background and selection images.
                skGuiHelper.DrawImage(g, fill, skSplit.Empty, image, item.Enabled, mouseState, imageState, skImageLayout.Horizontal,false);
            }
            else
                base.OnRenderItemCheck(e);
        }
        #endregion
    }
}
