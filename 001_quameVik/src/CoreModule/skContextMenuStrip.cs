/*
 * Customizes a context menu's look by holding style settings that skContextMenuStripRenderer reads
 * at paint time. Both constructors call DesignProperties, which replaces some field defaults and
 * installs that renderer with a back reference to this menu. Before opening, top-level menu items
 * get a fixed size. On resize, the window is clipped to a rounded region, and in one app type a
 * rounded border is drawn. Property setters only store values, so changes show on the next open,
 * resize or repaint.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Drawing.Drawing2D;
using quameVik;
using quameVik.CoreFoundation;
namespace quameVik.CoreModule
{
    /// <summary>
    /// 控件功能:
    /// 1.加载图片作为背景
    /// 2.自动调整大小
    /// 3.设置背景色/边框色/文字色/边框宽度/边框弧度
    /// 4.在ContextMenuStrip出现时，自动设置Item的宽度
    /// </summary>
    public class skContextMenuStrip : ContextMenuStrip
    {
        #region "私有变量"
        /// <summary>
        /// Height given to every top-level ToolStripMenuItem in OnOpening; zero or a negative value
        /// leaves item sizing alone.
        /// </summary>
        private int skItemHeight_ =32;
        /// <summary>
        /// Corner diameter used for the window region here and in the renderer, and for the
        /// selected-item fill; zero turns off the rounded region in OnResize.
        /// </summary>
        private int skRaduisCorner_=5;
        /// <summary>
        /// Cleared over the whole strip at the start of every background paint, before any
        /// background image is drawn.
        /// </summary>
        private Color skBackgroundColor_ = Color.White;
        /// <summary>
        /// Read only by OnPaint, and only when the app runs as RunType.AAHelper.
        /// </summary>
        private Color skBorderColor_ = Color.White;
        private Color skItemBackgroundColor_ = Color.White;
        private Color skItemTextColor_=Color.Black;
        /// <summary>
        /// Replaced by DesignProperties, so the effective default is the lighter blue set there.
        /// </summary>
        private Color skSelectItemBackgroundColor_ = Color.FromArgb(60, 119, 255);
        private Color skSelectItemTextColor_ = Color.Black;
        /// <summary>
        /// Replaced by DesignProperties; the renderer uses this font for all item text and assigns
        /// it to the strip whenever it rebuilds the region.
        /// </summary>
        private Font skItemFont_ = MyFont.DefaultFont;
        /// <summary>
        /// Inner inset added after skPadding on each side for icons, text and separators; its Top
        /// and Bottom shrink the text box.
        /// </summary>
        private Padding skItemPadding_ = new Padding(5, 0, 5, 0);
        /// <summary>
        /// Size that icons and check marks are drawn at; an empty size makes the renderer use the
        /// image's own size. DesignProperties replaces it with 20×20.
        /// </summary>
        private Size skItemIconSize_ = new Size(16, 16);
        /// <summary>
        /// Horizontal gap between the icon column and the text.
        /// </summary>
        private int skItemIconPlaceText_ = 5;
        private Image skBackgroudImage_=null;
        private Image skItemSelectBackgroudImage_ = null;
        private Image skItemIconCheck_ = null;
        /// <summary>
        /// State layout applied only to the fallback check icon, never to an item's own image.
        /// </summary>
        private skImageState skItemIconState_ = skImageState.OneState ;
        /// <summary>
        /// Outer horizontal inset shared by the selection fill, icons, text and separators; Top and
        /// Bottom are not read.
        /// </summary>
        private Padding skPadding_ = new Padding(5, 0, 5, 0);
        #endregion
        #region "公共属性"
        /// <summary>
        /// 获取或设置菜单项的高度
        /// </summary>
        public virtual int skItemHeight
        {
            get { return skItemHeight_; }
            set { skItemHeight_ = value; }
        }
        /// <summary>
        /// 获取或设置菜单的圆角弧度
        /// </summary>
        public virtual int skRaduisCorner
        {
            // Changing this does not reshape an open menu; the new value applies at the next
            // resize or background paint.
            get { return skRaduisCorner_; }
            set { skRaduisCorner_ = value; }
        }
        /// <summary>
        /// 获取或设置菜单的背景色
        /// </summary>
        public Color skBackgroundColor
        {
            get { return skBackgroundColor_; }
            set { skBackgroundColor_ = value; }
        }
        /// <summary>
        /// 获取或设置菜单的边框色
        /// </summary>
        public Color skBorderColor
        {
            get { return skBorderColor_; }
            set { skBorderColor_ = value; }
        }
        /// <summary>
        /// 获取或设置菜单的Item项背景色
        /// </summary>
        public Color skItemBackgroundColor
        {
            get { return skItemBackgroundColor_; }
            set { skItemBackgroundColor_ = value; }
        }
        /// <summary>
        /// 获取或设置菜单的Item的字体色
        /// </summary>
        public Color skItemTextColor
        {
            get { return skItemTextColor_; }
            set { skItemTextColor_ = value; }
        }
        /// <summary>
        /// 获取或设置菜单的Item项选中时的背景色
        /// </summary>
        public Color skSelectItemBackgroundColor
        {
            get { return skSelectItemBackgroundColor_; }
            set { skSelectItemBackgroundColor_ = value; }
        }
        /// <summary>
        /// 获取或设置菜单的Item项选中时的字体色
        /// </summary>
        public Color skSelectItemTextColor
        {
            get { return skSelectItemTextColor_; }
            set { skSelectItemTextColor_ = value; }
        }
        /// <summary>
        /// 获取或设置菜单的背景图片
        /// </summary>
        public Image skBackgroudImage
        {
            get { return skBackgroudImage_; }
            set { skBackgroudImage_ = value; }
        }
        /// <summary>
        /// 获取或设置菜单的Item选中时的背景时
        /// </summary>
        public Image skItemSelectBackgroudImage
        {
            get { return skItemSelectBackgroudImage_; }
            set { skItemSelectBackgroudImage_ = value; }
        }
        /// <summary>
        /// 获取或设置菜单的Item的字体
        /// </summary>
        public Font skItemFont
        {
            get { return skItemFont_; }
            set { skItemFont_ = value; }
        }
        /// <summary>
        /// 获取或设置菜单项Item的内边距
        /// </summary>
        public Padding skItemPadding
        {
            get { return skItemPadding_; }
            set { skItemPadding_ = value; }
        }
        /// <summary>
        /// 获取或设置菜单项Item的图标大小
        /// </summary>
        public Size skItemIconSize
        {
            get { return skItemIconSize_; }
            set { skItemIconSize_ = value; }
        }
        /// <summary>
        /// 获取或设置菜单项Item的图标和文本之间的距离
        /// </summary>
        public int skItemIconPlaceText
        {
            get { return skItemIconPlaceText_; }
            set { skItemIconPlaceText_ = value; }
        }
        /// <summary>
        /// 获取或设置菜单的选中Item的Check图标
        /// </summary>
        public Image skItemIconCheck
        {
            get { return skItemIconCheck_; }
            set { skItemIconCheck_ = value; }
        }
        /// <summary>
        /// 获取或设置菜单的Item的Check图标的状态
        /// </summary>
        public skImageState skItemIconState
        {
            get { return skItemIconState_; }
            set { skItemIconState_ = value; }
        }
        /// <summary>
        /// 获取或设置菜单的内边距
        /// </summary>
        public Padding skPadding
        {
            get { return skPadding_; }
            set { skPadding_ = value; }
        }
        #endregion
        #region "构造函数"

        public skContextMenuStrip() 
            : base()
        {
            // Runs after the field initializers, so the values set there win over the declarations
            // above.
            DesignProperties();
        }
        public skContextMenuStrip(System.ComponentModel.IContainer container)
            : base(container)
        {
            DesignProperties();
        }
        #endregion
        #region "私有函数"
        private void DesignProperties() 
        {
            this.DropShadowEnabled = false;
            skRaduisCorner_ = 5;
            skSelectItemBackgroundColor_ = Color.FromArgb(224, 233, 254);
            skItemHeight_ = 32;

            skItemIconSize_ = new Size(20, 20);
            skItemFont_ = MyFont.CreateFont(10f);

            // The renderer keeps this instance and reads its properties on each paint rather than
            // copying them.
            Renderer = new skContextMenuStripRenderer(this);
        }
        #endregion
        #region "事件处理函数"
        /// <summary>
        /// 设置圆角区域
        /// </summary>
        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            if (skRaduisCorner_ > 0)
            {
                // Example: a 120×200 client area with radius 5 gives a region from (0,0) to
                // (120,200) with 5×5 rounded corners, applied to this window's handle.
                IntPtr ptr = MyAPI.CreateRoundRectRgn(0, 0, this.ClientRectangle.Width, this.ClientRectangle.Height, skRaduisCorner_, skRaduisCorner_);
                MyAPI.SetWindowRgn(this.Handle, ptr, true);
            }
        }
        /// <summary>
        /// 自动设置成统一的宽度和高度
        /// </summary>
        protected override void OnOpening(CancelEventArgs e)
        {
            // Skipped in the designer so designer-set sizes stay intact. Only direct items are
            // touched; submenu items and non-menu items such as separators keep their own sizing.
            if (!DesignMode && skItemHeight_ > 0)
            {
                foreach (ToolStripItem btn in Items)
                {
                    if (btn is ToolStripMenuItem)
                    {
                        btn.AutoSize = false;
                        // AutoSize is turned off first so layout keeps this fixed size. The width
                        // is this.Width as it stands before the menu opens.
                        btn.Size = new System.Drawing.Size(this.Width, skItemHeight_);
                        btn.Padding= new Padding(0,5,0,5);
                    }
                }
            }
            // The base call comes after sizing, so Opening handlers see the adjusted items.
            base.OnOpening(e);
        }
        /// <summary>
        /// 绘制边框
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            if (Folder.AppType == RunType.AAHelper)
            {
                // The path covers the full client area with the same corner radius as the window
                // region.
                GraphicsPath path = skGuiHelper.CreateRoundPath(new Rectangle(0, 0, this.ClientRectangle.Width, this.ClientRectangle.Height), new skBorderRadius(skRaduisCorner_), skTrianglePosition.None, 10, 15, 30, 1);
                e.Graphics.DrawPath(new Pen(new SolidBrush(skBorderColor_), 1f), path);
            }
            base.OnPaint(e);

        }
        #endregion
    }
}
