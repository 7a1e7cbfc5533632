using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;

namespace quameVik.CoreModule
{
    /// <summary>
    ///     自绘用户图片视图类。
    /// </summary>
    /// <remarks>
    ///     支持背景透明。
    /// </remarks>
    public class skPictureBox : skControlBorder, ISupportInitialize
    {
        #region ===== 属性 ======

        /// <summary>
        ///     获取或设置在<see cref="skPictureBox"/>中显示的图片。
        /// </summary>
        public Image Image
        {
            get
            {
                // The field is declared as object, so `as` gives null for anything that is not an
                // Image.
                return mImage as Image;
            }
            set
            {
                mImage = value;
                Invalidate();
            }
        }

        /// <summary>
        ///     获取或设置一个值，该值指示<see cref="skPictureBox"/>如何显示图像。
        /// </summary>
        public PictureBoxSizeMode SizeMode
        {
            get { return mSizeMode; }
            set
            {
                mSizeMode = value;
                Invalidate();
            }
        }

        /// <summary>
        ///     The area the picture may use: the client area less the padding.
        /// </summary>
        protected Rectangle VisibleClientRectangle
        {
            get
            {
                Rectangle rect = ClientRectangle;
                return new Rectangle(rect.X + Padding.Left, rect.Y + Padding.Top, rect.Width - Padding.Horizontal, rect.Height - Padding.Vertical);
            }
        }

        /// <summary>
        ///     True when the control has no background of its own and shows its parent through.
        /// </summary>
        protected bool IsTransparent
        {
            get { return BackColor == Color.Transparent || BackColor.A < 255; }
        }

        /// <summary>
        ///     The colour drawn behind the picture.
        /// </summary>
        protected Color BackGndColor
        {
            get { return mBackgroundColor != Color.Empty ? mBackgroundColor : BackColor; }
        }

        /// <summary>
        ///     When true, the picture is drawn half transparent while the mouse is over it.
        /// </summary>
        public bool TransParentWhenMouseOver
        {
            get { return mTransParentWhenMouseOver; }
            set { mTransParentWhenMouseOver = value; Invalidate(); }
        }

        /// <summary>
        ///     When true, the picture takes no mouse input: clicks and hovering pass it by.
        /// </summary>
        public bool ForbidHandle
        {
            get { return mForbidHandle; }
            set { mForbidHandle = value; }
        }

        /// <summary>
        ///     Prefix of the names of the pictures this box shows.
        /// </summary>
        public string Prefix
        {
            get { return mPrefix; }
            set { mPrefix = value; }
        }

        private bool mTransParentWhenMouseOver;
        private bool mForbidHandle;
        private string mPrefix;

        protected override void OnMouseEnter(System.EventArgs e)
        {
            if (mForbidHandle)
                return;
            base.OnMouseEnter(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (mForbidHandle)
                return;
            base.OnMouseDown(e);
        }

        protected override void OnClick(System.EventArgs e)
        {
            if (mForbidHandle)
                return;
            base.OnClick(e);
        }

        #endregion

        #region ===== 内部变量 ======

        //图像
        object mImage;

        // 显示图片的模式
        private Image mCurrImage;
        private PictureBoxSizeMode mSizeMode;

        #endregion

        // 绘制补的区域
        private Rectangle CalcRect(PictureBoxSizeMode mode)
        {
            // Reads mCurrImage, which is set only in OnPaint; calling this before the first paint
            // with an image would throw.
            Rectangle dstRect = new Rectangle(0, 0, mCurrImage.Width, mCurrImage.Height);
            switch (mode)
            {
                case PictureBoxSizeMode.CenterImage:
                    // Centring uses integer division, so an odd remaining width loses half a
                    // pixel; larger images get negative offsets.
                    dstRect.X = (Width - mCurrImage.Width) / 2;
                    dstRect.Y = (Height - mCurrImage.Height) / 2;
                    break;
                case PictureBoxSizeMode.Normal:
                    break;
                case PictureBoxSizeMode.StretchImage:
                    // StretchImage fills the visible client area and ignores the image size.
                    dstRect = VisibleClientRectangle;
                    break;
                case PictureBoxSizeMode.Zoom:
                    break;
                default:
                    break;
            }

            return dstRect;
        }

        #region ===== 重写方法 =====

        /// <summary>
        ///     引发<see cref="Control.Paint"/>事件。
        /// </summary>
        /// <param name="e">一个<see cref="PaintEventArgs"/>，它包含事件数据。</param>
        /// <summary>
        ///     Raised after each paint of the picture.
        /// </summary>
        public event System.EventHandler PaintCompleted;

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            PaintPicture(e);
            PaintCompleted?.Invoke(this, System.EventArgs.Empty);
        }

        private void PaintPicture(PaintEventArgs e)
        {

            if (mImage is Image)
            {
                //被绘制的图片
                Image image = (Image)mImage;

                //显示图片的模式
                PictureBoxSizeMode mode = PictureBoxSizeMode.CenterImage;

                //超大图片
                if ((Width < image.Width) || (Height < image.Height))
                {
                    mode = PictureBoxSizeMode.Normal;
                }

                if (mSizeMode == PictureBoxSizeMode.StretchImage || mSizeMode == PictureBoxSizeMode.Zoom)
                {
                    mode = mSizeMode;
                }

                //设置图片背景
                mCurrImage = image;
                // The mode chosen here is used for this paint only; SizeMode keeps its setting.

                //如果不透明,必需要在这里绘制 背景 图片
                if (!IsTransparent && !(mTransParentWhenMouseOver && mMouseState == skMouseState.MouseHover))
                {
                    skWindow.DrawingImageBackGround(e.Graphics, image, BackGndColor, mode);
                }
                else
                {
                    // A transparent box draws only the picture, over what the parent painted;
                    // while hovered with TransParentWhenMouseOver it is drawn half transparent.
                    Rectangle rect = CalcRect(mode);
                    if (mTransParentWhenMouseOver && mMouseState == skMouseState.MouseHover)
                    {
                        using (System.Drawing.Imaging.ImageAttributes attributes = new System.Drawing.Imaging.ImageAttributes())
                        {
                            System.Drawing.Imaging.ColorMatrix matrix = new System.Drawing.Imaging.ColorMatrix();
                            matrix.Matrix33 = 0.5f;
                            attributes.SetColorMatrix(matrix);
                            e.Graphics.DrawImage(image, rect, 0, 0, image.Width, image.Height, GraphicsUnit.Pixel, attributes);
                        }
                    }
                    else
                    {
                        e.Graphics.DrawImage(image, rect);
                    }
                }
            }
        }

        /// <summary>
        ///     首发开始初始化。
        /// </summary>
        public void BeginInit()
        {

        }

        /// <summary>
        ///     指示初始化结束。
        /// </summary>
        public void EndInit()
        {

        }

        #endregion
    }
}
