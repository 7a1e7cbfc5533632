/*
 * Draws a small battery gauge on top of the inherited progress bar. The constructor fixes a
 * compact layout and a background frame image, and each assignment through skValue recolours the
 * fill by charge level. Painting draws the frame image, sizes the fill from the value's share of
 * the min–max range and fills it with the level colour. When enabled and given an icon with a
 * non-empty size, it then draws a charging icon centred over the bar.
 */
using NLog.LayoutRenderers.Wrappers;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    /// <summary>
    /// 电池条 控件
    /// </summary>
	public class skCellBatteryBar : skCellProgressBar
	{
		#region  变量、属性
		protected bool mShowIconCharging;
		protected Image mIconCharging;
		protected skImageState mIconChargingState;
		protected Size mIconChargingSize;
		protected Rectangle mIconChargingRect;

		public bool skShowIconCharging
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mShowIconCharging;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mShowIconCharging = value;
				Invalidate();
			}
		}

		public Image skIconCharging
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mIconCharging;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mIconCharging = value;
				Invalidate();
			}
		}
		public skImageState skIconChargingState
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mIconChargingState;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mIconChargingState = value;
				Invalidate();
			}
		}


		public Size skIconChargingSize
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mIconChargingSize;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mIconChargingSize = value;
				Invalidate();
			}
		}

		#endregion

		#region  构造函数和析构函数

		[MethodImpl(MethodImplOptions.NoInlining)]
		public skCellBatteryBar() : base()
		{
			this.mShowIconCharging = true;
			this.mIconChargingState = skImageState.OneState;
			this.mIconChargingSize = new Size(5, 9);
			this.mIconCharging = MyResource.GetImage("skico_Charging", RotateFlipType.RotateNoneFlipNone, false);

			this.mBackgroundImage = MyResource.GetImage("skimg_panelbox_2", RotateFlipType.RotateNoneFlipNone, false);
			this.mOffsetX = 1;
			this.mShowStateText = false;
			this.mShowIconSlider = false;
			this.mCanSlider = false;
			this.mBackgroundImageAlign = skImageAlignment.Center;
			this.mBackgroundImageState = skImageState.OneState;
			this.mSplit = new skSplit(2, 2, 3, 3);
			this.mBorderPadding = new Padding(3, 2, 4, 4);
			this.mBorderType = skBorderType.None;
			this.mMaxValue = 100;
			this.mMinValue = 0;
			this.mRaduis = skBorderRadius.Empty;
			this.mBarHeight = 5;

			Padding = Padding.Empty;
			Size = new Size(19, 11);
			// Sets the starting fill colour from the inherited value, since the colour is
			// otherwise refreshed only when skValue is assigned.
			mref_funcSafeRefreshBarColor();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void mref_funcSafeRefreshBarColor()
		{
			// Thresholds compare the raw value rather than its share of the range: 15 gives the
			// first colour, 30 the second and 40 or more the third.
			if (mValue < 20)
			{
				mBarProgressColor = Color.FromArgb(239, 95, 95);
			}
			else if (mValue < 40)
			{
				mBarProgressColor = Color.FromArgb(255, 180, 82);
			}
			else
			{
				mBarProgressColor = Color.FromArgb(106, 218, 132);
			}
		}
		#endregion

		#region  子控件管理

		public override double skValue
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return base.skValue;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				base.skValue = value;
				// Recolours after the base setter, using mValue as the base class left it rather
				// than the raw argument.
				mref_funcSafeRefreshBarColor();
			}
		}
		#endregion

		#region  方法

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override void DrawBackground(Graphics g)
		{
			// Uses the cell's own location and size, so the frame image covers the whole cell
			// rather than only the bar area.
			Rectangle _rect = new Rectangle(Location, Size);
			DrawBackgroundImage(g, _rect);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override void OnPaint(Graphics g)
		{
			g.InterpolationMode = InterpolationMode.HighQualityBicubic;
			g.SmoothingMode = SmoothingMode.HighQuality;

			// Runs before mBarRect is read below, so the fill and icon layout use its current
			// result.
			InitRect();

			DrawBackground(g);
			// The fill starts as a copy of the whole bar, and only its length along the bar
			// direction is shrunk.
			mBarRectValue = mBarRect;
			double _s = mMaxValue - mMinValue;
			skBorderRadius _sr = skBorderRadius.Empty;
			if (mDirectory == skBarDirection.Horizontal)
			{
				if (_s > 0)
				{
					// Fill length is proportional to the value above the minimum over the range
					// width. With range 0..100, value 50 and a 14-pixel bar, the fill is 7 pixels.
					mBarRectValue.Width = (int)((mValue - mMinValue) * (mBarRect.Width) / _s);
				}
				else
				{
					// A zero or negative range yields no fill instead of dividing by zero.
					mBarRectValue.Width = 0;
				}

				// Only the left corners keep their radius, because the right edge is where the
				// fill is cut off.
				_sr = new skBorderRadius(mRaduis.TopLeft, 0, 0, mRaduis.BottomLeft);
			}
			else
			{
				if (_s > 0)
				{
					mBarRectValue.Height = (int)((mValue - mMinValue) * (mBarRect.Height) / _s);
				}
				else
				{
					mBarRectValue.Height = 0;
				}
				// Vertical fill grows upward from the bar's bottom edge: with bottom 10 and fill
				// height 4, the fill starts at Y 6.
				mBarRectValue.Y = mBarRect.Bottom - mBarRectValue.Height;
				_sr = new skBorderRadius(0, 0, mRaduis.BottomRight, mRaduis.BottomLeft);
			}

			// A fill width of zero is widened to one pixel, so a sliver stays visible even at the
			// minimum value.
			if (mBarRectValue.Width < 1)
			{
				mBarRectValue.Width = 1;
			}

			if (mBarRectValue.Width > 0 && mBarRectValue.Height > 0)
			{
				GraphicsPath _gp = skGuiHelper.CreateRoundPath(mBarRectValue, _sr, skTrianglePosition.None);
				skGuiHelper.FillPath(g, _gp, mBarProgressColor);
				if (mBarHeight < 5)
				{
					skGuiHelper.DrawPath(g, _gp, mBarProgressColor, 1, null, DashStyle.Dash);
				}
				_gp.Dispose();
			}

			if (mShowIconCharging && !mIconChargingSize.IsEmpty && mIconCharging != null)
			{
				// Centred on the bar, shifted one extra pixel right: a 14-pixel bar and a 5-pixel
				// icon give an X offset of (14-5)/2+1 = 5 with integer division.
				mIconChargingRect = new Rectangle(mBarRect.X + (mBarRect.Width - mIconChargingSize.Width) / 2 + 1, mBarRect.Y + (mBarRect.Height - mIconChargingSize.Height) / 2, mIconChargingSize.Width, mIconChargingSize.Height);
				skGuiHelper.DrawImage(g, mIconChargingRect, skSplit.Empty, mIconCharging, Enabled, mMouseState, mIconChargingState, skImageLayout.Horizontal, false);
			}
		}
		#endregion
	}
}
