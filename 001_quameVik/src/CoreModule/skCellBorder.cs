/*
 * Adds an optional drawn border to a cell. Protected fields hold stroke, fill and corner colours
 * with hover and pressed variants, plus radius, width, padding, dash settings and a triangle
 * pointer; each public setter stores its value and requests a repaint. Painting runs the base cell
 * paint, which skips the background image while a border type is set. It then picks colours for
 * the mouse state, fills and strokes a rounded shape inset by the border padding, and draws the
 * background image inside that shape last. Setting the border type also changes Margin and may add
 * a default radius.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    /// <summary>
    /// 具有边界的内容项类
    /// </summary>
	public class skCellBorder : skCell
	{
		#region  变量、属性


		/// <summary>
		/// 边框类型
		/// </summary>
		protected skBorderType mBorderType;
		/// <summary>
		/// 描边颜色
		/// </summary>
		protected Color mBorderStrokeColor;
		/// <summary>
		/// 悬停描边颜色
		/// </summary>
		protected Color mBorderStrokeColorHover;
		/// <summary>
		/// 按下描边颜色
		/// </summary>
		protected Color mBorderStrokeColorDown;
		/// <summary>
		/// 填充颜色
		/// </summary>
		protected Color mBorderFillColor;
		/// <summary>
		/// 悬停填充颜色
		/// </summary>
		protected Color mBorderFillColorHover;
		/// <summary>
		/// 按下填充颜色
		/// </summary>
		protected Color mBorderFillColorDown;
		/// <summary>
		/// 翼角填充颜色
		/// </summary>
		protected Color mBorderCornerColor;
		/// <summary>
		/// 边框圆角
		/// </summary>
		protected skBorderRadius mBorderRadius;
		/// <summary>
		/// 边框线条宽度
		/// </summary>
		protected int mBorderWidth;
		/// <summary>
		/// 边框 Padding
		/// </summary>
		protected Padding mBorderPadding;
		/// <summary>
		/// 边框虚线设置
		/// </summary>
		protected float[] mBorderDashLine;
		/// <summary>
		/// 边框虚线类型
		/// </summary>
		protected DashStyle mBorderDashStyle;
		/// <summary>
		/// 边框三角形位置
		/// </summary>
		protected skTrianglePosition mTrianglePosition;
		/// <summary>
		/// 边框三角形宽度
		/// </summary>
		protected int mTriangleWidth;
		/// <summary>
		/// 边框三角形高度
		/// </summary>
		protected int mTriangleHeight;
		/// <summary>
		/// 边框三角形所处角落位置
		/// </summary>
		protected int mTrianglePlacecCorner;


		public Padding skBorderPadding
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mBorderPadding; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBorderPadding = value;
				// The border padding doubles as the cell's Padding only while Padding is still
				// empty, so a Padding set explicitly is not overwritten.
				if (this.Padding == Padding.Empty)
				{
					Padding = value;
				}
				Invalidate();
			}
		}
		public skBorderType skBorderType
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mBorderType; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// Assigning the current type again does nothing, so Margin and radius are not
				// recomputed.
				if (value != mBorderType)
				{
					mBorderType = value;
					// A visible border with no radius gets a uniform radius of 5, but only when
					// the type actually changes; a radius set afterwards is kept.
					if (mBorderType != skBorderType.None && mBorderRadius.IsEmpty)
					{
						mBorderRadius = new skBorderRadius(5);
					}
					Invalidate();
					// Each side flag in the type adds a margin of 1 on that side; a type with only
					// Left and Bottom set gives Margin (1, 0, 0, 1) in left, top, right, bottom
					// order.
					int _left = (mBorderType & skBorderType.Left) == skBorderType.Left ? 1 : 0;
					int _right = (mBorderType & skBorderType.Right) == skBorderType.Right ? 1 : 0;
					int _top = (mBorderType & skBorderType.Top) == skBorderType.Top ? 1 : 0;
					int _bottom = (mBorderType & skBorderType.Bottom) == skBorderType.Bottom ? 1 : 0;
					Margin = new Padding(_left, _top, _right, _bottom);
				}
			}
		}

		public skTrianglePosition skTrianglePosition
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mTrianglePosition; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mTrianglePosition = value;
				Invalidate();
			}
		}
		public int skTriangleWidth
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mTriangleWidth; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mTriangleWidth = value;
				Invalidate();
			}
		}

		public int skTriangleHeight
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mTriangleHeight; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mTriangleHeight = value;
				Invalidate();
			}
		}

		public int skTrianglePlacecCorner
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mTrianglePlacecCorner; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mTrianglePlacecCorner = value;
				Invalidate();
			}
		}

		public Color skBorderStrokeColor
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mBorderStrokeColor; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBorderStrokeColor = value;
				Invalidate();
			}
		}
		public Color skBorderStrokeColorHover
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mBorderStrokeColorHover; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBorderStrokeColorHover = value;
				Invalidate();
			}
		}

		public Color skBorderStrokeColorDown
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mBorderStrokeColorDown; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBorderStrokeColorDown = value;
				Invalidate();
			}
		}

		public Color skBorderFillColor
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mBorderFillColor; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBorderFillColor = value;
				Invalidate();
			}
		}
		public Color skBorderFillColorHover
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mBorderFillColorHover; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBorderFillColorHover = value;
				Invalidate();
			}
		}

		public Color skBorderFillColorDown
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mBorderFillColorDown; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBorderFillColorDown = value;
				Invalidate();
			}
		}

		public Color skBorderCornerColor
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mBorderCornerColor; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBorderCornerColor = value;
				Invalidate();
			}
		}


		public skBorderRadius skBorderRadius
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mBorderRadius; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBorderRadius = value;
				Invalidate();
			}
		}

		public int skBorderWidth
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mBorderWidth; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBorderWidth = value;
				Invalidate();
			}
		}

		public float[] skBorderDashLine
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mBorderDashLine; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBorderDashLine = value;
				Invalidate();
			}
		}
		public DashStyle skBorderDashStyle
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mBorderDashStyle; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mBorderDashStyle = value;
				Invalidate();
			}
		}
		#endregion

		#region  构造函数和析构函数
		[MethodImpl(MethodImplOptions.NoInlining)]
		public skCellBorder() : base()
		{
			mBorderDashStyle = DashStyle.Dash;
			mBorderStrokeColor = Color.FromArgb(192, 192, 192);
			// Empty hover and pressed colours make OnPaint fall back to the normal stroke and fill
			// colours.
			mBorderStrokeColorHover = Color.Empty;
			mBorderStrokeColorDown = Color.Empty;
			mBorderFillColor = Color.Empty;
			mBorderFillColorHover = Color.Empty;
			mBorderFillColorDown = Color.Empty;
			mBorderCornerColor = Color.Empty;
			mBorderRadius = skBorderRadius.Empty;
			mBorderWidth = 1;
			mBorderPadding = Padding.Empty;
			mTriangleWidth = 12;
			mTriangleHeight = 5;
			mTrianglePlacecCorner = 15;
		}
		#endregion
		#region  方法

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override void DrawBackgroundImage(Graphics g, Rectangle rect)
		{
			// While a border type is set, the base image is skipped here; OnPaint draws it after
			// the border instead, inside the padded rectangle.
			if (mBorderType <= skBorderType.None)
			{
				base.DrawBackgroundImage(g, rect);
			}
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		public override void OnPaint(Graphics g)
		{
			base.OnPaint(g);

			// With no border, painting ends after the base paint, which has already drawn the
			// background image through the override above.
			if (mBorderType <= skBorderType.None)
			{
				return;
			}

			string _s = mBorderType.ToString();
			// Corner styles are recognised when the type's name text begins with the name of
			// Corner, compared ignoring case.
			bool _isCorner = _s.StartsWith(skBorderType.Corner.ToString(), StringComparison.OrdinalIgnoreCase);
			Color _c1 = Color.Empty;
			Color _c2 = Color.Empty;
			// MouseEnter and any state other than hover or down keep the normal colours. Hover and
			// down use their own colours only where those are not empty.
			switch (mMouseState)
			{
				case skMouseState.MouseEnter:
					break;
				case skMouseState.MouseHover:
					if (mBorderFillColorHover != Color.Empty)
					{
						_c1 = mBorderFillColorHover;
					}
					if (mBorderStrokeColorHover != Color.Empty)
					{
						_c2 = mBorderStrokeColorHover;
					}
					break;
				case skMouseState.MouseDown:
					if (mBorderFillColorDown != Color.Empty)
					{
						_c1 = mBorderFillColorDown;
					}
					if (mBorderStrokeColorDown != Color.Empty)
					{
						_c2 = mBorderStrokeColorDown;
					}
					break;
				default:
					break;
			}

			// Falls back to the normal fill and stroke colours, which may themselves be empty.
			if (_c1.IsEmpty)
			{
				_c1 = mBorderFillColor;
			}

			if (_c2.IsEmpty)
			{
				_c2 = mBorderStrokeColor;
			}



			// Corner styles fill with the corner colour instead of the state fill colour, while
			// the stroke always uses the colour chosen for the mouse state.
			Color _rc = _isCorner ? mBorderCornerColor : _c1;
			Color _sc = _c2;
			// The shape is placed from the cell's Left and Top but sized from Frame, inset by the
			// border padding: a 100×30 frame with padding (3,2,4,4) gives a 93×24 rectangle at
			// Left+3, Top+2.
			Rectangle _rect = new Rectangle(this.Left + this.mBorderPadding.Left, this.Top + this.mBorderPadding.Top, this.Frame.Width - mBorderPadding.Horizontal, this.Frame.Height - mBorderPadding.Vertical);
			skGuiHelper.FillRoundRect(g, _rect, skBorderType, mBorderRadius, skBorderWidth, _sc, _rc, mBorderDashLine, mBorderDashStyle, this.mTrianglePosition, this.mTriangleWidth, this.mTriangleHeight, this.mTrianglePlacecCorner);
			// Drawn after the border so the image sits on top of the fill, inside the inset
			// rectangle.
			base.DrawBackgroundImage(g, _rect);
		}

		#endregion
	}
}
