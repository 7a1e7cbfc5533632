/*
 * Shows one picture at a time from a list in a large picture box, with previous and next buttons
 * beside it and a row of dots, one per picture, marking the current one. The selected position is
 * kept in ImageIndexSelect. The two buttons, CurrentIndex, SetListImage and, in transparent mode,
 * a click released on the same dot it was pressed on all change it. UpdateLocation then resizes
 * the picture box to the picture's aspect and sets DirectionPlaceImage and DotPlaceImage, whose
 * setters call UpdateUI to place the buttons, raise SelectChanged and repaint. OnPaint hands the
 * selected picture to the box and draws the dots, recording their rectangles for GetDotIndex's
 * hover and click tests until the next paint.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;


namespace quameVik.CoreModule
{
    // 大导航图 - [支持透明] - [B]
    public class skPanelGuid : skPanel
    {
        #region ===== 事件 ======

        // 导航选择改变
        public event EventHandler SelectChanged;

        #endregion

        #region ===== 属性 ======

        // 资源图片位置 - 横向排列方式
        public int DirectionPlaceImage
        {
            get { return mDirectionPlaceImage; }
            set
            {
                // Only a real change calls UpdateUI, so assigning the same value again does not
                // move the buttons, raise SelectChanged or repaint.
                if (mDirectionPlaceImage != value)
                {
                    mDirectionPlaceImage = value;

                    UpdateUI();
                }
            }
        }

        // 圆点位置 - 横向排列方式
        public int DotPlaceImage
        {
            get { return mDotPlaceImage; }
            set
            {
                if (mDotPlaceImage != value)
                {
                    mDotPlaceImage = value;

                    UpdateUI();
                }
            }
        }

        // 圆点之间隔多少像素 - 横向排列方式
        public int DotDiff
        {
            get { return mDotDiff; }
            set
            {
                if (mDotDiff != value)
                {
                    mDotDiff = value;

                    // DotDiff is read only when OnPaint spaces the dots; UpdateLocation leads to a
                    // repaint only when a valid picture is selected, because otherwise it returns
                    // at once.
                    UpdateLocation();
                }
            }
        }

        // 导航小点选择后要显示的图片
        public Image DotImageSelect
        {
            get { return mDotImageSelect; }
            set
            {
                // The image and colour setters only store the value; it shows at the next paint,
                // since OnPaint reads these fields on every pass.
                mDotImageSelect = value;
            }
        }

        // 导航小点获取焦点时显示的图片
        public Image DotImageHover
        {
            get { return mDotImageHover; }
            set
            {
                mDotImageHover = value;
            }
        }

        // 导航小点正常显示的图片
        public Image DotImage
        {
            get { return mDotImage; }
            set
            {
                mDotImage = value;
            }
        }

        // 导航小点选择后要显示的颜色
        public Color DotColorSelect
        {
            get { return mDotColorSelect; }
            set
            {
                mDotColorSelect = value;
            }
        }

        // 导航小点获取焦点时显示的颜色
        public Color DotColorHover
        {
            get { return mDotColorHover; }
            set
            {
                mDotColorHover = value;
            }
        }

        // 导航小点正常显示的颜色
        public Color DotColor
        {
            get { return mDotColor; }
            set
            {
                mDotColor = value;
            }
        }

        // 导航小点大小
        public Size DotSize
        {
            get { return mDotSize; }
            set
            {
                if (mDotSize != value)
                {
                    mDotSize = value;

                    // UpdateUI ends with Invalidate, so the dots are redrawn at the new size.
                    UpdateUI();
                }
            }
        }

        // 当前显示的图片的序号
        public int CurrentIndex
        {
            // Writes the index directly with no redraw; a value outside 0..Count-1 makes
            // UpdateLocation return early, and OnPaint then draws no dot in the selected style.
            set { ImageIndexSelect = value; }
            get { return ImageIndexSelect; }
        }

        #endregion

        #region ===== 方法 ======

        // 得到图片列表
        public List<Image> GetListImage()
        {
            // Returns the stored list itself rather than a copy, so a caller's changes to it
            // appear at the next paint without calling SetListImage.
            return mListImage;
        }

        // 设置图片列表 [注意:会清空之前的图片]
        public void SetListImage(List<Image> list)
        {
            // The list is stored as given; a selection past its end is cleared and the panel is
            // redrawn. A null list is accepted, because UpdateLocation and OnPaint both check for null.
            mListImage = list;
            // Example: index 4 with a new list of three pictures becomes -1 and the box is
            // emptied; index 1 is kept and now shows picture 1 of the new list; -1 stays -1.
            if (mListImage == null || ImageIndexSelect >= mListImage.Count)
            {
                ImageIndexSelect = -1;
                picImage.Image = null;
            }
            // UpdateLocation does nothing while the index is -1, so after a reset the box keeps
            // its old size until a picture is selected.
            UpdateLocation();
            // Invalidate is called here because UpdateLocation repaints only through the placement
            // setters, and not at all when it returns early.
            Invalidate();
        }

        #endregion

        #region ===== 内部变量 ======

        /// <summary>
        /// Dot under the mouse, drawn in the hover style; set to -1 when the mouse leaves the
        /// panel.
        /// </summary>
        protected int mHoverIndex;
        /// <summary>
        /// Dot the button went down on in transparent mode; a release selects only if it lands on
        /// this same dot, and it is reset to -1 after each release.
        /// </summary>
        protected int mMouseDownIndex;
        /// <summary>
        /// Dot rectangles from the last paint, in picture order, so a rectangle's position in the
        /// list is its picture's index.
        /// </summary>
        protected List<Rectangle> mListRectDot = new List<Rectangle>();
        #endregion

        #region ===== 内部变量 ======

        // - 导航按钮已经选中的图片所在的序号
        private int ImageIndexSelect = -1;

        // F. 资源图片位置 - 横向排列方式. 负值表示居中;
        private int mDirectionPlaceImage;

        // F. 圆点位置 - 横向排列方式;
        private int mDotPlaceImage;

        // F. 圆点之间隔多少像素 - 横向排列方式;
        private int mDotDiff;

        // F. 大导航图的图片列表;
        private List<Image> mListImage = new List<Image>();

        // 导航按钮
        public skButton btnPrev;
        public skButton btnNext;

        // F. 正常显示图片
        public skPictureBox picImage;

        // F. 导航小点选择后要显示的图片
        private Image mDotImageSelect;

        // F. 导航小点获取焦点时显示的图片
        private Image mDotImageHover;

        // F. 导航小点正常显示的图片
        private Image mDotImage;

        // F. 导航小点选择后要显示的颜色
        private Color mDotColorSelect;

        // F. 导航小点获取焦点时显示的颜色
        private Color mDotColorHover;

        // F. 导航小点正常显示的颜色
        private Color mDotColor;

        // F. 导航小点大小
        private Size mDotSize;

        #endregion

        // 构造函数
        public skPanelGuid()
        {
            BorderThick = new Padding(0);
            BorderColor = Color.Red;
            MouseDownGradientMode = LinearGradientMode.None;
            ResizeStyle = BorderResizeStyle.ResizeNothing;


            // 导航按钮
            btnPrev = CreateNavButton("上一个图片");
            btnNext = CreateNavButton("下一个图片");

            // 实现上面2个按钮的移动系统
            btnPrev.Click += OnNavButtonClick;
            btnNext.Click += OnNavButtonClick;

            // 正常显示图片
            picImage = new skPictureBox();
            // The 300×300 size is only a start; UpdateLocation sets the box size each time it runs
            // with a picture selected.
            picImage.SizeMode = PictureBoxSizeMode.CenterImage;
            picImage.BackColor = Color.Black;
            picImage.Location = new Point(0, 0);
            picImage.Size = new Size(300, 300);
            picImage.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            Controls.Add(picImage);

            // 配置导航按钮的方向

            // 导航按钮 - 上一个
            btnPrev.DirectionImage = 0;
            btnPrev.DirectionPlaceImage = 1;
            btnPrev.SizeImage = new Size(44, 94);
            btnPrev.DotImage = global::quameVik.Properties.Resources.left;
            btnPrev.DotImageHover = global::quameVik.Properties.Resources.left;
            btnPrev.DotImageSelect = global::quameVik.Properties.Resources.left;
            btnPrev.Size = new Size(44, 94);
            btnPrev.ColorTransparency = Color.FromArgb(255, 0, 0, 0);
            // UpdateUI sets both buttons' locations explicitly, centred vertically, on every
            // resize.
            btnPrev.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
            Controls.Add(btnPrev);

            // 导航按钮 - 下一个
            btnNext.DirectionImage = 0;
            btnNext.DirectionPlaceImage = 1;
            btnNext.SizeImage = new Size(44, 94);
            btnNext.DotImage = global::quameVik.Properties.Resources.right;
            btnNext.DotImageHover = global::quameVik.Properties.Resources.right;
            btnNext.DotImageSelect = global::quameVik.Properties.Resources.right;
            btnNext.Size = new Size(44, 94);
            btnNext.ColorTransparency = Color.FromArgb(255, 0, 0, 0);
            btnNext.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            Controls.Add(btnNext);
        }

        // 创建导航按钮
        private skButton CreateNavButton(string tips)
        {
            skButton btn = new skButton();
            // Alpha 0 makes these three background colours fully transparent.
            btn.BackColor = Color.FromArgb(0, 33, 33, 33);
            btn.BackHoverColor = Color.FromArgb(0, 33, 33, 33);
            btn.BackGndColor = Color.FromArgb(0, 33, 33, 33);
            btn.BorderColor = Color.FromArgb(55, 55, 55);
            btn.ColorTransparency = Color.FromArgb(0, 0, 0);
            btn.MouseDownGradientMode = LinearGradientMode.None;
            btn.Cursor = Cursors.Hand;
            return btn;
        }

        #region ===== 事件_导航按钮系统 ======

        // 实现上面2个按钮的移动系统
        void OnNavButtonClick(object sender, EventArgs e)
        {
            // Both buttons share this handler and are told apart by sender; each click moves the
            // index one step and stops at the ends. With three pictures, Next from 2 stays at 2;
            // from the initial -1, Next selects 0 while Prev leaves -1. With an empty list Count -
            // 1 is -1, so Next also leaves -1.
            if (sender == btnPrev)
            {
                if (ImageIndexSelect <= 0)
                {
                    //处理到达头部的时候
                }
                else
                {
                    ImageIndexSelect--;
                }

                // UpdateLocation resizes the box for the new picture and, through the placement
                // setters, raises SelectChanged and repaints; OnPaint then puts the new picture
                // into the box.
                UpdateLocation();
            }
            else if (sender == btnNext)
            {
                if (ImageIndexSelect >= mListImage.Count - 1)
                {
                    //已经在图片列表最后了
                }
                else
                {
                    ImageIndexSelect++;
                }

                UpdateLocation();
            }
        }

        #endregion

        // 更新 UI 界面效果
        virtual public void UpdateUI()
        {
            // 方向按钮
            btnPrev.Location = new Point(DirectionPlaceImage, (Height - btnPrev.Height) / 2);
            // The buttons mirror each other: with DirectionPlaceImage 10, a 600×300 panel and
            // 44×94 buttons, Prev sits at (10, 103) and Next at (600 - 10 - 44, 103) = (546, 103).
            btnNext.Location = new Point(Width - DirectionPlaceImage - btnPrev.Width, (Height - btnNext.Height) / 2);

            // 切换图片同时触发事件
            if (SelectChanged != null)
            {
                // Raised on every UpdateUI call, so handlers also run on resize and when the
                // placement properties change, not only on a new selection.
                SelectChanged.Invoke(this, EventArgs.Empty);
            }

            // 重画自己
            Invalidate();
        }

        // 更新 按钮和位置
        virtual public void UpdateLocation()
        {
            // 检查图片是否为空
            if ((mListImage == null) || (ImageIndexSelect < 0) || (ImageIndexSelect >= mListImage.Count)) return;

            // 三种的区域
            DirectionPlaceImage = 0;
            // Each setter calls UpdateUI on a real change, so resetting to 0 first makes the
            // following assignments changes even when the final values are the same as before.
            DotPlaceImage = 0;

            //10像素的距离(有些夸张)
            DirectionPlaceImage += 10;
            // With a 44-pixel button the dots start at 10 + 44 + 5 = 59.
            DotPlaceImage = DirectionPlaceImage + btnPrev.Width + 5;

            // 重设图片的大小
            int CaluWidth = (Width - DotPlaceImage - 5);

            // The box width is the panel width less DotPlaceImage and 5 more pixels: for width 600
            // that is 600 - 59 - 5 = 536.
            int HeightImage = 0;
            Image image = mListImage[ImageIndexSelect];
            //高度除以宽度的值
            double Height_pWidth = image.Height / (double)image.Width;

            //图片按照比例缩放,尽量让图片显示完全
            if (Height_pWidth < 1)
            {
                //高<宽
                //根据宽度作为基础进行缩放
                double num = image.Width / (double)CaluWidth;

                // Wider than tall: scaled to the box width, so an 800×400 picture in width 536
                // gives num ≈ 1.49 and a height of about 268.
                HeightImage = Convert.ToInt32(image.Height / num);
            }
            else
            {
                //高>=宽
                //根据高度作为基础进行缩放
                double num = image.Height / (double)Height;

                // Square or taller: scaled to the panel height, so HeightImage equals Height up to
                // rounding; 300×600 in a 400-high panel gives num 1.5 and height 400.
                HeightImage = Convert.ToInt32(image.Height / num);
            }
            // Only the height follows the picture's aspect; the width is CaluWidth whatever the
            // picture.
            picImage.Size = new Size(CaluWidth, HeightImage);
        }

        #region ===== 基础方法 ======

        // 获取点所属区域
        private int GetDotIndex(Point p)
        {
            foreach (Rectangle rect in mListRectDot)
            {
                if (rect.Contains(p))
                {
                    // Where dots overlap, the earliest one in the list wins.
                    return mListRectDot.IndexOf(rect);
                }
            }
            // -1 when the point is on no dot, or before any paint has filled the list.
            return -1;
        }

        #endregion

        #region ===== 事件_外观绘制 ======

        // F. 大小改变;
        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);

            UpdateLocation();
            // UpdateUI is called as well because UpdateLocation returns early without a selected
            // picture, and the buttons must still be placed for the new size.
            UpdateUI();
        }

        // F. 按钮点击 - 上下左右切换;
        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);

            int index = GetDotIndex(e.Location);
            // Moving off the dots keeps the last hovered dot; only leaving the panel clears it. A
            // repaint happens only when the hovered dot changes.
            if ((index >= 0) && (index != mHoverIndex))
            {
                mHoverIndex = index;
                Invalidate();
            }
        }

        // F. 按钮点击 - 上下左右切换;
        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);

            mHoverIndex = -1;
            Invalidate();
        }

        // F. 按钮点击 - 上下左右切换;
        protected override void OnMouseDown(MouseEventArgs e)
        {
            // Dots are tracked only when the panel is transparent; otherwise the base class
            // handles the press and the dots take no clicks.
            if (!IsTransparent)
            {
                //标准的高亮方法
                base.OnMouseDown(e);
            }
            else
            {
                mMouseDownIndex = GetDotIndex(e.Location);
                if ((mMouseDownIndex >= 0))
                {
                    Invalidate();
                }
            }
        }

        // F. 按钮点击 - 上下左右切换;
        protected override void OnMouseUp(MouseEventArgs e)
        {
            if (!IsTransparent)
            {
                base.OnMouseUp(e);
            }
            else
            {
                int newIndex = GetDotIndex(e.Location);
                // Dragging from one dot to another selects nothing, and releasing on the dot that
                // is already selected causes no repaint.
                if ((newIndex >= 0) && (newIndex == mMouseDownIndex) &&
                    (newIndex != ImageIndexSelect))
                {
                    ImageIndexSelect = newIndex;
                    Invalidate();
                }
                mMouseDownIndex = -1;
            }

            // Runs after every release in either mode, so the box is sized to whichever picture is
            // now selected.
            UpdateLocation();
        }

        // F. 大小改变;
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);

            if (mListImage == null || mListImage.Count <= 0)
            {
                return;
            }

            //绘图主要方向,和方向的反向
            Point Master = new Point(DotPlaceImage + btnPrev.Width, 0);
            // Slave mirrors Master across the panel width; every dot steps one place further along.
            Point Slave = new Point(Width - Master.X, 0);

            // Cleared before the loop so the list holds exactly one rectangle per picture, in
            // order, for GetDotIndex.
            mListRectDot.Clear();

            // Each pass draws dot i, and for the selected index hands its picture to the box,
            // which paints it itself.
            for (int i = 0; i < mListImage.Count; i++)
            {
                // 相对漂移后的位置
                int x1 = Slave.X, y1 = Slave.Y, x2 = Master.X, y2 = Master.Y;

                #region ===== 绘制图片 ======

                // 漂移画图;
                if (i != ImageIndexSelect)
                {
                    //重新计算坐标:矩形顶部;
                    if (i < ImageIndexSelect)
                    {
                        x1 = Master.X;
                        y1 = Master.Y;
                    }
                    else
                    {
                        x1 = Slave.X;
                        y1 = Slave.Y;
                    }
                }
                // 正常画图;
                else
                {
                    //绘制图片
                    picImage.Image = mListImage[ImageIndexSelect];
                }

                #endregion

                #region ===== 绘制点 =====

                {
                    // 计算坐标
                    int width = DotSize.Width;

                    // With DotPlaceImage 59 and a 44-pixel button the first dot starts at x 103;
                    // with 12×12 dots and DotDiff 8 the next start at 123 and 143, all at y
                    // DotPlaceImage.
                    int DotWidth = DotSize.Width;
                    int DotHeight = DotSize.Height;

                    SolidBrush brush = null;
                    //填充到Dot矩形
                    Rectangle NewRectangle = new Rectangle(x2, DotPlaceImage, DotWidth, DotHeight);

                    Image image = null;

                    // The selected style outranks hover, so hovering over the selected dot leaves
                    // it drawn as selected.
                    if (ImageIndexSelect == i)
                    {
                        //被选中的点-优先最高

                        brush = new SolidBrush(mDotColorSelect);
                        image = mDotImageSelect;
                    }
                    else if (mHoverIndex == i)
                    {
                        //鼠标挂在的点
                        brush = new SolidBrush(mDotColorHover);
                        image = mDotImageHover;
                    }
                    else
                    {
                        //正常图片
                        brush = new SolidBrush(mDotColor);
                        image = mDotImage;
                    }

                    //绘制圆点
                    if (image == null)
                    {
                        // Without an image for its state the dot is a filled ellipse in that
                        // state's colour; otherwise the image is drawn into the same rectangle.
                        e.Graphics.FillEllipse(brush, NewRectangle);
                    }
                    else
                    {
                        //绘制图片
                        DrawImageFormat(e.Graphics, image, NewRectangle);
                    }
                    // Added in drawing order, so entry i of mListRectDot belongs to picture i.
                    mListRectDot.Add(NewRectangle);

                    // 计算新的位置 - 角度向量变化方向;
                    int x_w = width + DotDiff;
                    if (i < ImageIndexSelect)
                    {
                        Master.X += x_w;
                        Slave.X -= x_w;
                    }
                    else
                    {
                        Master.X += x_w;
                        Slave.X -= x_w;
                    }
                }

                #endregion
            }
        }

        #endregion
    }
}
