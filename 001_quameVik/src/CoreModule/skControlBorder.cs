/*
 * Draws a WinForms control with a configurable border on top of the skControl base. An optional
 * shadow colour fills the client area first. The base paint then runs, and the overridden
 * DrawBackground fills the border shape, after which DrawBorder strokes the outline. Stroke and
 * fill colours are chosen from the base's mMouseState, and an unset hover or down colour falls
 * back to the normal one. Fill and outline both use GetBorderRect but are separate calls:
 * FillRoundRect gets width 0 and no stroke for the fill, then the stroke colour and no fill for
 * the outline, while types made only of side flags are stroked as straight lines.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    public class skControlBorder : skControl
    {
        /// <summary>
        /// Compared numerically with None, so any value at or below None turns off both the stroke
        /// and the shaped fill. Bits inside Full pick the sides, and any other bit sends the
        /// outline to the round path.
        /// </summary>
        protected skBorderType mBorderType;
        protected Color mBorderStrokeColor;
        protected Color mBorderStrokeColorHover;
        protected Color mBorderFillColor;
        protected Color mBorderFillColorHover;
        protected Color mBorderFillColorDown;
        /// <summary>
        /// Returned as the fill for any type whose name starts with Corner, whatever the mouse
        /// state.
        /// </summary>
        protected Color mBorderCornerColor;
        protected skBorderRadius mBorderRadius;
        /// <summary>
        /// Stroke width in pixels. Zero or less draws no outline, yet GetBorderRect still reserves
        /// at least one pixel for it.
        /// </summary>
        protected int mBorderWidth;
        /// <summary>
        /// Inset from the client area, applied to both the fill and the stroke through
        /// GetBorderRect.
        /// </summary>
        protected Padding mBorderPadding;
        /// <summary>
        /// The dash settings reach only the FillRoundRect calls; straight side lines do not use
        /// them.
        /// </summary>
        protected float[] mBorderDashLine;
        protected DashStyle mBorderDashStyle;

        /// <summary>
        /// 三角形的边角(加了三角形之后，边界会多位6个方向)
        /// </summary>
        protected skTrianglePosition mTrianglePosition;

        /// <summary>
        /// 三角形的宽度
        /// </summary>
        protected int mTriangleWidth;
        /// <summary>
        /// 三角形的高度，三角形高度和方向有关系
        /// </summary>
        protected int mTriangleHeight;

        /// <summary>
        /// 三角形所处的角位置距离（三角形为底边为right，距离点为起使，画线即可）：0-right_top，1-left_top
        /// </summary>
        protected int mTrianglePlacecCorner;

        /// <summary>
        /// Color.Empty means no shadow. Any other colour fills the whole client rectangle before
        /// any other painting.
        /// </summary>
        protected Color mBackgroundShadowColor;

        protected Color mBorderStrokeColorDown;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public skControlBorder()
        {
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            if (mBackgroundShadowColor != Color.Empty)
            {
                // Painted before base.OnPaint, so the later background covers it. It stays visible
                // where that background is not drawn, such as outside a rounded fill, because the
                // shaped path skips base.DrawBackground.
                skGuiHelper.FillRect(g, this.ClientRectangle, mBackgroundShadowColor);
            }
            // The base draws the background (through DrawBackground) and raises Paint; the
            // border comes last.
            base.OnPaint(e);
            // The stroke colour is read at paint time, so a change of mouse state shows once the
            // control repaints.
            DrawBorder(g, GetBorderStrokeColor());
        }

        /// <summary>
        /// Stroke colour for the current mouse state; an unset hover or down colour falls back to
        /// the normal one.
        /// </summary>
        protected Color GetBorderStrokeColor()
        {
            // Down is checked before hover. Example: state MouseDown with only a hover colour set
            // returns the normal colour, because the hover branch needs MouseHover.
            if (mMouseState == skMouseState.MouseDown && mBorderStrokeColorDown != Color.Empty)
                return mBorderStrokeColorDown;
            if (mMouseState == skMouseState.MouseHover && mBorderStrokeColorHover != Color.Empty)
                return mBorderStrokeColorHover;
            return mBorderStrokeColor;
        }

        /// <summary>
        /// Fill colour for the current mouse state; corner types fill with the corner colour.
        /// </summary>
        protected Color GetBorderFillColor()
        {
            // The match is on the enum name text, ignoring case, and it returns mBorderCornerColor
            // before the mouse state is checked. If that colour is Color.Empty, DrawBackground
            // adds no fill over the base background.
            if (mBorderType.ToString().StartsWith(skBorderType.Corner.ToString(), StringComparison.OrdinalIgnoreCase))
                return mBorderCornerColor;
            if (mMouseState == skMouseState.MouseDown && mBorderFillColorDown != Color.Empty)
                return mBorderFillColorDown;
            if (mMouseState == skMouseState.MouseHover && mBorderFillColorHover != Color.Empty)
                return mBorderFillColorHover;
            return mBorderFillColor;
        }

        /// <summary>
        /// The rectangle the border is drawn on: the client area less the border padding, with
        /// room for the stroke.
        /// </summary>
        protected Rectangle GetBorderRect()
        {
            Rectangle rect = this.ClientRectangle;
            // A width of 0 still counts as 1 here. Example: a 100x40 client with padding 2 on all
            // sides and width 1 gives (2, 2, 95, 35), so the right line at X 97 lies inside the
            // client.
            int stroke = Math.Max(mBorderWidth, 1);
            return new Rectangle(rect.X + mBorderPadding.Left, rect.Y + mBorderPadding.Top,
                rect.Width - mBorderPadding.Horizontal - stroke, rect.Height - mBorderPadding.Vertical - stroke);
        }
        /// <summary>
        /// 用于增加修饰，该方法要放在最后面
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void DrawBorder(Graphics g, Color colorStroke)
        {
            // Zero width or an empty stroke colour skips only the outline; the fill done in
            // DrawBackground is unaffected.
            if (mBorderType <= skBorderType.None || mBorderWidth <= 0 || colorStroke == Color.Empty)
                return;
            Rectangle rect = GetBorderRect();
            // Padding plus stroke can exceed a small client size and give a zero or negative size,
            // in which case nothing is drawn.
            if (rect.Width <= 0 || rect.Height <= 0)
                return;
            // Plain side flags draw straight edges; the other types go through the round path.
            skBorderType sides = mBorderType & skBorderType.Full;
            // Taken only when at least one side bit is set and no bit outside Full is. Example:
            // Left | Top draws the left and top edges, and any extra bit goes to FillRoundRect
            // instead. Radius and triangle settings are not used on this path.
            if (sides != skBorderType.None && (mBorderType & ~skBorderType.Full) == skBorderType.None)
            {
                if ((sides & skBorderType.Left) == skBorderType.Left)
                    skGuiHelper.DrawLine(g, new Point(rect.Left, rect.Top), new Point(rect.Left, rect.Bottom), colorStroke, mBorderWidth);
                if ((sides & skBorderType.Top) == skBorderType.Top)
                    skGuiHelper.DrawLine(g, new Point(rect.Left, rect.Top), new Point(rect.Right, rect.Top), colorStroke, mBorderWidth);
                if ((sides & skBorderType.Right) == skBorderType.Right)
                    skGuiHelper.DrawLine(g, new Point(rect.Right, rect.Top), new Point(rect.Right, rect.Bottom), colorStroke, mBorderWidth);
                if ((sides & skBorderType.Bottom) == skBorderType.Bottom)
                    skGuiHelper.DrawLine(g, new Point(rect.Left, rect.Bottom), new Point(rect.Right, rect.Bottom), colorStroke, mBorderWidth);
                return;
            }
            // Outline only: the stroke colour with Color.Empty as fill, so the shape filled
            // earlier by DrawBackground is not painted over.
            skGuiHelper.FillRoundRect(g, rect, mBorderType, mBorderRadius, mBorderWidth, colorStroke, Color.Empty, mBorderDashLine, mBorderDashStyle, mTrianglePosition, mTriangleWidth, mTriangleHeight, mTrianglePlacecCorner);
        }


        /// <summary>
        /// Overrides the base flag to true for every instance of this class.
        /// </summary>
        protected override bool AutoRefresh
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return true;
            }
        }
        /// <summary>
        /// Stores the value only. Unlike skBorderStrokeColorDown and skTrianglePlaceCorner, setters
        /// like this one do not call Invalidate.
        /// </summary>
        public virtual Padding skBorderPadding
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mBorderPadding;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mBorderPadding = value;
            }
        }

        public skBorderType skBorderType
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mBorderType;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mBorderType = value;
            }
        }
        public skTrianglePosition skTrianglePosition
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mTrianglePosition;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mTrianglePosition = value;
            }
        }
        /// <summary>
        /// 三角形的宽度
        /// </summary>
        public int skTriangleWidth
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mTriangleWidth;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mTriangleWidth = value;
            }
        }
        /// <summary>
        /// 三角形的高度，三角形高度和方向有关系
        /// </summary>
        public int skTriangleHeight
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mTriangleHeight;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mTriangleHeight = value;
            }
        }
        /// <summary>
        /// 三角形所处的角位置距离（三角形为底边为right，距离点为起使，画线即可）：0-right_top，1-left_top
        /// </summary>
        public int skTrianglePlacecCorner
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mTrianglePlacecCorner;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mTrianglePlacecCorner = value;
            }
        }

        /// <summary>
        /// Normal stroke colour, also the fallback for unset hover and down colours. Color.Empty
        /// here turns off the outline in the normal state.
        /// </summary>
        public Color skBorderStrokeColor
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mBorderStrokeColor;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mBorderStrokeColor = value;
            }
        }
        public Color skBorderStrokeColorHover
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mBorderStrokeColorHover;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mBorderStrokeColorHover = value;
            }
        }
        /// <summary>
        /// Normal fill colour. Color.Empty here means DrawBackground adds no fill over the base
        /// background in the normal state.
        /// </summary>
        public Color skBorderFillColor
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mBorderFillColor;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mBorderFillColor = value;
            }
        }
        public Color skBorderFillColorHover
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mBorderFillColorHover;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mBorderFillColorHover = value;
            }
        }
        public Color skBorderFillColorDown
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mBorderFillColorDown;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mBorderFillColorDown = value;
            }
        }
        public Color skBorderCornerColor
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mBorderCornerColor;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mBorderCornerColor = value;
            }
        }
        /// <summary>
        /// A non-empty radius makes DrawBackground fill the shape through FillRoundRect rather than
        /// a rectangle. DrawBorder uses the radius only when the type has bits outside Full.
        /// </summary>
        public skBorderRadius skBorderRadius
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mBorderRadius;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mBorderRadius = value;
            }
        }
        /// <summary>
        /// Also shrinks GetBorderRect, so changing it moves the edge of the fill as well as the
        /// outline.
        /// </summary>
        public int skBorderWidth
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mBorderWidth;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mBorderWidth = value;
            }
        }
        public float[] skBorderDashLine
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mBorderDashLine;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mBorderDashLine = value;
            }
        }
        public DashStyle skBorderDashStyle
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mBorderDashStyle;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mBorderDashStyle = value;
            }
        }
        public Color skBackgroundShadowColor
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mBackgroundShadowColor;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mBackgroundShadowColor = value;
            }
        }

        /// <summary>
        /// 用于外部进行设置渲染背景
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected override void DrawBackground(Graphics g, Rectangle rect)
        {
            Color fill = GetBorderFillColor();
            // Shaped path: it needs a type above None, a fill colour, and either a radius or a
            // triangle. Example: a radius set with a Color.Empty fill falls through to
            // base.DrawBackground, and no fill follows.
            if (mBorderType > skBorderType.None && fill != Color.Empty && (!mBorderRadius.IsEmpty || mTrianglePosition != skTrianglePosition.None))
            {
                // A rounded or pointed border fills its own shape; the plain background colour
                // would show at the corners, so only the image goes over it.
                Rectangle border = GetBorderRect();
                // Width 0 and a Color.Empty stroke make this call fill only; DrawBorder strokes
                // the outline afterwards.
                skGuiHelper.FillRoundRect(g, border, mBorderType, mBorderRadius, 0, Color.Empty, fill, mBorderDashLine, mBorderDashStyle, mTrianglePosition, mTriangleWidth, mTriangleHeight, mTrianglePlacecCorner);
                // The image uses the full rect passed in, not the padded border rectangle.
                DrawBackgroundImage(g, rect);
                return;
            }
            // Plain path: the base background is drawn first, then the fill covers the padded
            // border rectangle, so the padding strip keeps the base background.
            base.DrawBackground(g, rect);
            if (fill != Color.Empty && mBorderType > skBorderType.None)
            {
                skGuiHelper.FillRect(g, GetBorderRect(), fill);
            }
        }

        public Color skBorderStrokeColorDown
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mBorderStrokeColorDown;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mBorderStrokeColorDown = value;
                // Unlike most setters here, this one calls Invalidate, so the control repaints
                // with the new colour.
                Invalidate();
            }
        }

        /// <summary>
        /// The triangle's distance from its corner; the same value as skTrianglePlacecCorner.
        /// </summary>
        public int skTrianglePlaceCorner
        {
            get
            {
                return mTrianglePlacecCorner;
            }
            set
            {
                // Unlike skTrianglePlacecCorner, setting through this name also calls Invalidate.
                mTrianglePlacecCorner = value;
                Invalidate();
            }
        }
    }
}
