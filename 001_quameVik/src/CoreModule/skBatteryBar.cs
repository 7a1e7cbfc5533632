/*
 * Draws a small battery gauge on top of skProgressBar. The constructor fixes the size, images,
 * padding and the 0–100 range. Every skValue change re-picks the fill colour from fixed
 * thresholds. OnPaint paints the background image over the whole control, then computes the fill
 * rectangle from the value and the range span. It fills that rectangle as a rounded path, then
 * centres the optional charging icon over the bar.
 */
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
	public class skBatteryBar : skProgressBar
	{
		/// <summary>
		/// Defaults give a 19×11 control with no border and a 0–100 range. UpdateProgressColor runs
		/// last so the fill colour matches the initial mValue before the first paint.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public skBatteryBar()
		{
			this.mShowIconCharging = true;
			this.mIconChargingState = skImageState.OneState;
			this.mIconChargingSize = new Size(5, 9);
			this.mIconCharging = MyResource.GetImage((string)qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(564898), RotateFlipType.RotateNoneFlipNone, false);
			this.mBackgroundImage = MyResource.GetImage((string)qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(564950), RotateFlipType.RotateNoneFlipNone, false);
			this.mOffsetX = 1;
			this.mShowStateText = false;
			this.mShowIconSlider = false;
			this.mCanSlider = false;
			this.mBackgroundImageAlign = skImageAlignment.Center;
			this.mBackgroundImageState = skImageState.OneState;
			this.mSplit = new skSplit(2, 2, 3, 3);
			this.mBorderPadding = new Padding(3, 2, 4, 4);
			this.mBorderType = skBorderType.None;
			this.mMaxValue = 100.0;
			this.mMinValue = 0.0;
			this.mRaduis = skBorderRadius.Empty;
			this.mBarHeight = 5;
			base.Padding = Padding.Empty;
			base.Size = new Size(19, 11);
			this.UpdateProgressColor();
		}

		/// <summary>
		/// Thresholds compare mValue directly, not relative to mMinValue or mMaxValue. For example,
		/// 35 fails the first test and passes the second, so the second colour is chosen, while 40
		/// and above get the third.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void UpdateProgressColor()
		{
			if (this.mValue < 20.0)
			{
				this.mBarProgressColor = Color.FromArgb(239, 95, 95);
				return;
			}
			if (this.mValue < 40.0)
			{
				this.mBarProgressColor = Color.FromArgb(255, 180, 82);
				return;
			}
			this.mBarProgressColor = Color.FromArgb(106, 218, 132);
		}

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
				// Every value assignment goes through UpdateProgressColor, so the colour can't lag
				// behind the value.
				base.skValue = value;
				this.UpdateProgressColor();
			}
		}

		public bool skShowIconCharging
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.mShowIconCharging;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// The setters in this class store the field and call Invalidate, so a changed icon
				// option shows on the next paint.
				this.mShowIconCharging = value;
				this.Invalidate();
			}
		}

		public Image skIconCharging
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.mIconCharging;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.mIconCharging = value;
				this.Invalidate();
			}
		}

		public skImageState skIconChargingState
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.mIconChargingState;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.mIconChargingState = value;
				this.Invalidate();
			}
		}

		public Size skIconChargingSize
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.mIconChargingSize;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.mIconChargingSize = value;
				this.Invalidate();
			}
		}

		/// <summary>
		/// The passed clip rectangle is replaced by the full client area, so the background image
		/// stays laid out against the whole control even when only part of it is repainted.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void DrawBackground(Graphics g, Rectangle rect)
		{
			rect = new Rectangle(0, 0, this.Width, this.Height);
			this.DrawBackgroundImage(g, rect);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnPaint(PaintEventArgs e)
		{
			Graphics graphics = e.Graphics;
			graphics.InterpolationMode = InterpolationMode.HighQualityBicubic;
			graphics.SmoothingMode = SmoothingMode.HighQuality;
			// InitRect runs before mBarRect and mBarRectValue are read below.
			this.InitRect();
			this.DrawBackground(graphics, e.ClipRectangle);
			// The span guards the division. A zero or negative range gives an empty fill instead
			// of a divide-by-zero or a negative size.
			double num = this.mMaxValue - this.mMinValue;
			skBorderRadius radius = skBorderRadius.Empty;
			if (this.mDirectory == skBarDirection.Horizontal)
			{
				if (num > 0.0)
				{
					// Width is the value above mMinValue times bar width divided by span. For
					// example, 50 on a 0–100 range with a 12 px bar gives 6 px.
					this.mBarRectValue.Width = (int)((this.mValue - this.mMinValue) * (double)this.mBarRect.Width / num);
				}
				else
				{
					this.mBarRectValue.Width = 0;
				}
				// A horizontal fill keeps only its left corners rounded, because its right edge
				// moves with the value.
				radius = new skBorderRadius(this.mRaduis.TopLeft, 0, 0, this.mRaduis.BottomLeft);
			}
			else
			{
				if (num > 0.0)
				{
					// For example, 25 on a 0–100 range with an 8 px bar gives 2 px.
					this.mBarRectValue.Height = (int)((this.mValue - this.mMinValue) * (double)this.mBarRect.Height / num);
				}
				else
				{
					this.mBarRectValue.Height = 0;
				}
				// Anchoring Y to the bar's bottom makes the vertical fill grow upward.
				this.mBarRectValue.Y = this.mBarRect.Bottom - this.mBarRectValue.Height;
				radius = new skBorderRadius(0, 0, this.mRaduis.BottomRight, this.mRaduis.BottomLeft);
			}
			// Width is forced to at least 1 in both directions, so a horizontal bar at mMinValue
			// still shows a 1 px sliver. A vertical fill with zero height is skipped by the next
			// test.
			if (this.mBarRectValue.Width < 1)
			{
				this.mBarRectValue.Width = 1;
			}
			if (this.mBarRectValue.Width > 0 && this.mBarRectValue.Height > 0)
			{
				GraphicsPath path = skGuiHelper.CreateRoundPath(this.mBarRectValue, radius, skTrianglePosition.None, 10, 15, 30, 1);
				skGuiHelper.FillPath(graphics, path, this.mBarProgressColor);
				// Bars thinner than 5 px also get a dashed outline in the fill colour. The path is
				// disposed after use either way.
				if (this.mBarHeight < 5)
				{
					skGuiHelper.DrawPath(graphics, path, this.mBarProgressColor, 1, null, DashStyle.Dash);
				}
				path.Dispose();
			}
			if (this.mShowIconCharging && !this.mIconChargingSize.IsEmpty)
			{
				Image skIconCharging = this.mIconCharging;
				if (skIconCharging != null)
				{
					// The icon is centred in mBarRect with a 1 px rightward nudge, using integer
					// division. For example, a 12×5 bar with the default 5×9 icon gives X offset
					// (12-5)/2+1 = 4 and Y offset (5-9)/2 = -2, so the icon overhangs the bar
					// vertically.
					this.mIconChargingRect = new Rectangle(this.mBarRect.X + (this.mBarRect.Width - this.mIconChargingSize.Width) / 2 + 1, this.mBarRect.Y + (this.mBarRect.Height - this.mIconChargingSize.Height) / 2, this.mIconChargingSize.Width, this.mIconChargingSize.Height);
					skGuiHelper.DrawImage(graphics, this.mIconChargingRect, skSplit.Empty, skIconCharging, this.Enabled, this.mMouseState, this.mIconChargingState, skImageLayout.Horizontal, false);
				}
			}
		}

		protected bool mShowIconCharging;

		protected Image mIconCharging;

		protected skImageState mIconChargingState;

		protected Size mIconChargingSize;

		/// <summary>
		/// Recomputed on every paint, so it only reflects the latest layout.
		/// </summary>
		protected Rectangle mIconChargingRect;
	}
}
