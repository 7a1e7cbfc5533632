/*
 * Draws a skinned scroll bar on top of the progress-bar base, keeping separate vertical and
 * horizontal background and slider images and swapping the built-in ones when the direction
 * changes. On every paint InitRect lays out the slider from the current value, with its length set
 * by skLargeChange as a share of skMaxValue, and DrawSlider picks the normal, hover or pressed
 * image. While dragging, UpdateValue moves the slider by the pointer's offset from the press point
 * and turns that pixel offset into a value offset over the travel left beside the slider. Values
 * set in code go through SetValueWithNoEvent, which clamps to the range and is dropped while the
 * mouse is down.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace quameVik.CoreModule;

public class skScrollbar : skProgressBar
{
	protected Image mVBackgroundImage;

	protected Image mVBackgroundImageSlider;

	protected skSplit mVBackgroundImageSliderSplit;

	protected Image mHBackgroundImage;

	protected Image mHBackgroundImageSlider;

	protected skSplit mHBackgroundImageSliderSplit;

	/// <summary>
	/// InitRect and UpdateValue use this as the slider length, taken as the fraction skLargeChange
	/// / skMaxValue of the bar; the default 20 against a maximum of 100 gives a fifth of the bar.
	/// </summary>
	private double mLargeChange;

	private double mSmallChange;

	/// <summary>
	/// Thickness of the slider across the bar; zero or less makes it fill the bar's full cross
	/// size.
	/// </summary>
	private int mIconSliderWidth;

	public double skLargeChange
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get
		{
			return mLargeChange;
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		set
		{
			mLargeChange = value;
		}
	}

	public double skSmallChange
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get
		{
			return mSmallChange;
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		set
		{
			mSmallChange = value;
		}
	}

	public int skIconSliderWidth
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get
		{
			return mIconSliderWidth;
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		set
		{
			mIconSliderWidth = value;
		}
	}

	public override double skValue
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get
		{
			return mValue;
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		set
		{
			// OnValueChanged runs after every assignment, even when SetValueWithNoEvent dropped
			// the value during a drag or found it unchanged.
			SetValueWithNoEvent(value);
			OnValueChanged();
		}
	}

	public override skBarDirection skDirection
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get
		{
			return mDirectory;
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		set
		{
			if (mDirectory == value)
			{
				return;
			}
			mDirectory = value;
			if (mBackgroundImage != null)
			{
				// Only the built-in image of the other direction is swapped; an image set by the
				// caller is kept as it is.
				if (mBackgroundImage == mVBackgroundImage && mDirectory == skBarDirection.Horizontal)
				{
					SetBackgroudImage(mHBackgroundImage);
				}
				else if (mBackgroundImage == mHBackgroundImage && mDirectory == skBarDirection.Vertical)
				{
					SetBackgroudImage(mVBackgroundImage);
				}
			}
			else
			{
				SetBackgroudImage(null);
			}
			if (mIconSlider != null)
			{
				if (mIconSlider == mVBackgroundImageSlider && mDirectory == skBarDirection.Horizontal)
				{
					SetSliderImage(mHBackgroundImageSlider);
					// The split is swapped together with the slider image so each built-in image
					// keeps the split the constructor made for it.
					mIconSliderSplit = mHBackgroundImageSliderSplit;
				}
				else if (mIconSlider == mHBackgroundImageSlider && mDirectory == skBarDirection.Vertical)
				{
					SetSliderImage(mVBackgroundImageSlider);
					mIconSliderSplit = mVBackgroundImageSliderSplit;
				}
			}
			else
			{
				SetSliderImage(null);
			}
			Invalidate();
		}
	}

	public override Image skBackgroundImage
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get
		{
			return mBackgroundImage;
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		set
		{
			SetBackgroudImage(value);
			Invalidate();
		}
	}

	public override Image skIconSlider
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get
		{
			return mIconSlider;
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		set
		{
			SetSliderImage(value);
			Invalidate();
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public void SetValueWithNoEvent(double value)
	{
		// A drag in progress owns the value, so outside calls are dropped while mIsMouseDown is
		// set.
		if (mIsMouseDown)
		{
			return;
		}
		Console.WriteLine("控件的值" + value);
		// Clamps into the range from mMinValue to mMaxValue; Invalidate runs only when the stored
		// value actually changes.
		if (value > mMaxValue)
		{
			value = mMaxValue;
		}
		if (value < mMinValue)
		{
			value = mMinValue;
		}
		if (mValue != value)
		{
			mValue = value;
			Invalidate();
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected override void AdjustSizeByBackgroudImage()
	{
		if (!mAutoSizeByBackgroudImage)
		{
			return;
		}
		if (mBackgroundImage != null)
		{
			if (mDirectory == skBarDirection.Vertical)
			{
				// The image dimension across the bar is divided by mBackgroundImageState as an
				// int, e.g. a 30-pixel-wide image with state 3 gives a width of 10; the length
				// along the bar is kept.
				base.Size = new Size(mBackgroundImage.Width / Convert.ToInt32(mBackgroundImageState), base.Height);
			}
			else
			{
				base.Size = new Size(base.Width, mBackgroundImage.Size.Height / Convert.ToInt32(mBackgroundImageState));
			}
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected void SetBackgroudImage(Image img)
	{
		mBackgroundImage = img;
		// A null image falls back to the default of the current direction, and the control is then
		// resized to whichever image is stored.
		if (mBackgroundImage == null)
		{
			if (mDirectory == skBarDirection.Vertical)
			{
				mBackgroundImage = mVBackgroundImage;
			}
			else
			{
				mBackgroundImage = mHBackgroundImage;
			}
		}
		AdjustSizeByBackgroudImage();
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected void SetSliderImage(Image img)
	{
		mIconSlider = img;
		// Same fallback as the background, but neither the size nor mIconSliderSplit is changed
		// here.
		if (mIconSlider == null)
		{
			if (mDirectory == skBarDirection.Vertical)
			{
				mIconSlider = mVBackgroundImageSlider;
			}
			else
			{
				mIconSlider = mHBackgroundImageSlider;
			}
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public skScrollbar()
	{
		mLargeChange = 20.0;
		mSmallChange = 5.0;
		SetStyle(ControlStyles.StandardClick, value: false);
		SetStyle(ControlStyles.UseTextForAccessibility, value: false);
		// Starts with the vertical set; the skDirection setter recognises these defaults by
		// reference when it swaps to the horizontal set.
		mVBackgroundImage = MyResource.GetImage("ControlImages.Scrollbar.scrollbar_v_btn_n.png", RotateFlipType.RotateNoneFlipNone, false);
		mVBackgroundImageSlider = MyResource.GetImage("ControlImages.Scrollbar.scrollbar_v_slider_down.png", RotateFlipType.RotateNoneFlipNone, false);
		mVBackgroundImageSliderSplit = new skSplit(3, 0, 3, 0);
		mHBackgroundImage = MyResource.GetImage("ControlImages.Scrollbar.scrollbar_h_btn_n.png", RotateFlipType.RotateNoneFlipNone, false);
		mHBackgroundImageSlider = MyResource.GetImage("ControlImages.Scrollbar.scrollbar_h_slider_down.png", RotateFlipType.RotateNoneFlipNone, false);
		mHBackgroundImageSliderSplit = new skSplit(0, 3, 0, 3);
		mValue = 0.0;
		mMinValue = 0.0;
		mMaxValue = 100.0;
		mAutoSizeByBackgroudImage = true;
		mBackgroundImage = mVBackgroundImage;
		mSplit = new skSplit(4, 4, 4, 4);
		mIconSlider = mVBackgroundImageSlider;
		mIconSliderSplit = mVBackgroundImageSliderSplit;
		base.Padding = Padding.Empty;
		mBorderPadding = Padding.Empty;
		mBorderType = skBorderType.None;
		mBorderRadius = skBorderRadius.Empty;
		mIconSliderSize = Size.Empty;
		mShowIconSlider = true;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected override void UpdateValue(Point pos)
	{
		// The pointer is first clamped to the client area inside Padding.
		skValueOld = skValue;
		if (pos.X < Padding.Left)
		{
			pos.X = Padding.Left;
		}
		if (pos.X > Width - Padding.Right)
		{
			pos.X = Width - Padding.Right;
		}
		if (pos.Y < Padding.Top)
		{
			pos.Y = Padding.Top;
		}
		if (pos.Y > Height - Padding.Bottom)
		{
			pos.Y = Height - Padding.Bottom;
		}
		// An empty source rectangle marks the first move of a drag: the slider layout and value
		// are captured once, and each later move offsets from this origin, so deltas do not pile
		// up.
		if (mIconSliderRectSource.IsEmpty)
		{
			InitRect();
			mIconSliderRectSource = mIconSliderRect;
			mValueSource = mValue;
		}
		if (mDirectory == skBarDirection.Horizontal)
		{
			int num2 = pos.X - mMouseDownLocation.X;
			// No movement since the press leaves value and slider untouched and raises no event.
			if (num2 == 0)
			{
				return;
			}
			mIconSliderRect = new Rectangle(mIconSliderRectSource.X + num2, mIconSliderRectSource.Y, mIconSliderRectSource.Width, mIconSliderRectSource.Height);
			// The rectangle is clamped to the bar on its own; the value is clamped separately
			// below, so both stay in range independently.
			if (mIconSliderRect.X < mBarRect.X)
			{
				mIconSliderRect.X = mBarRect.X;
			}
			if (mIconSliderRect.Right > mBarRect.Right)
			{
				mIconSliderRect.X = mBarRect.Right - mIconSliderSize.Width;
			}
			// For a width of 200 with skLargeChange 20 and skMaxValue 100, the slider is 40 pixels
			// and the travel 160; dragging 80 pixels over a 0 to 100 range adds 50 to the value
			// captured at the press.
			int num3 = (int)(skLargeChange / skMaxValue * (double)mBarRect.Width);
			int num4 = mBarRect.Width - num3;
			mValue = mValueSource + (mMaxValue - mMinValue) * ((double)num2 / (double)num4);
		}
		else
		{
			int num5 = pos.Y - mMouseDownLocation.Y;
			if (num5 == 0)
			{
				return;
			}
			mIconSliderRect = new Rectangle(mIconSliderRectSource.X, mIconSliderRectSource.Y + num5, mIconSliderRectSource.Width, mIconSliderRectSource.Height);
			if (mIconSliderRect.Y < mBarRect.Y)
			{
				mIconSliderRect.Y = mBarRect.Y;
			}
			if (mIconSliderRect.Bottom > mBarRect.Bottom)
			{
				mIconSliderRect.Y = mBarRect.Bottom - mIconSliderSize.Height;
			}
			int num6 = (int)(skLargeChange / skMaxValue * (double)mBarRect.Height);
			int num7 = mBarRect.Height - num6;
			mValue = mValueSource + (mMaxValue - mMinValue) * ((double)num5 / (double)num7);
		}
		if (mValue < mMinValue)
		{
			mValue = mMinValue;
		}
		if (mValue > mMaxValue)
		{
			mValue = mMaxValue;
		}
		Invalidate();
		OnValueChanged();
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected override void InitRect()
	{
		// While touch is down the drag owns mIconSliderRect, so the layout set by UpdateValue is
		// kept instead of being rebuilt from the value.
		if (mHasTouchDown)
		{
			return;
		}
		mBarRect = ClientRectangle;
		double num = 0.0;
		// num is the value's position in the range, from 0 to 1; an empty or inverted range leaves
		// it 0.
		if (mMaxValue > mMinValue)
		{
			num = (mValue - mMinValue) / (mMaxValue - mMinValue);
		}
		if (mDirectory == skBarDirection.Horizontal)
		{
			// For a width of 200 with the defaults, the slider is 40 wide; value 50 gives num3 =
			// 80, mBarRectValue from X+20 to X+100, and the slider centred on that right edge at
			// X+80, so values 0 and 100 put it flush at either end.
			int num2 = (int)(skLargeChange / skMaxValue * (double)mBarRect.Width);
			int num3 = (int)((double)(mBarRect.Width - num2) * num);
			mBarRectValue = new Rectangle(mBarRect.X + num2 / 2, mBarRect.Y, num3, mBarRect.Height);
			mIconSliderSize = new Size(num2, (skIconSliderWidth <= 0) ? mBarRect.Height : skIconSliderWidth);
			mIconSliderRect = new Rectangle(mBarRectValue.Right - mIconSliderSize.Width / 2, mBarRectValue.Y + (mBarRectValue.Height - mIconSliderSize.Height) / 2, mIconSliderSize.Width, mIconSliderSize.Height);
			if (mIconSliderRect.X < mBarRect.X)
			{
				mIconSliderRect.X = mBarRect.X;
			}
			if (mIconSliderRect.Right > mBarRect.Right)
			{
				mIconSliderRect.X = mBarRect.Right - mIconSliderSize.Width;
			}
		}
		else
		{
			int num4 = (int)(skLargeChange / skMaxValue * (double)mBarRect.Height);
			int num5 = (int)((double)(mBarRect.Height - num4) * num);
			mBarRectValue = new Rectangle(mBarRect.X, mBarRect.Y + num4 / 2, mBarRect.Width, num5);
			mIconSliderSize = new Size((skIconSliderWidth <= 0) ? mBarRect.Width : skIconSliderWidth, num4);
			mIconSliderRect = new Rectangle(mBarRectValue.X + (mBarRectValue.Width - mIconSliderSize.Width) / 2, mBarRectValue.Bottom - mIconSliderSize.Height / 2, mIconSliderSize.Width, mIconSliderSize.Height);
			if (mIconSliderRect.Y < mBarRect.Y)
			{
				mIconSliderRect.Y = mBarRect.Y;
			}
			if (mIconSliderRect.Bottom > mBarRect.Bottom)
			{
				mIconSliderRect.Y = mBarRect.Bottom - mIconSliderSize.Height;
			}
		}
		Console.WriteLine("初始化拖着块：" + mIconSliderRect.ToString() + "value:" + (long)mValue);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected override void OnPaint(PaintEventArgs e)
	{
		Graphics graphics = e.Graphics;
		graphics.InterpolationMode = InterpolationMode.HighQualityBicubic;
		graphics.SmoothingMode = SmoothingMode.HighQuality;
		skGuiHelper.FillRect(graphics, ClientRectangle, skBackgroundColor, endcaps: true);
		// Layout is rebuilt from the current value on every paint, so a value change only needs
		// Invalidate.
		InitRect();
		DrawSlider(graphics);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected override void DrawSlider(Graphics g)
	{
		Image image = mIconSlider;
		skMouseState skMouseState = mSliderState;
		// When pressed, the down image is preferred with hover as fallback; if neither is set, the
		// normal image is drawn.
		if (mHasTouchDown)
		{
			if (mIconSliderDown != null)
			{
				image = mIconSliderDown;
			}
			else if (mIconSliderHover != null)
			{
				image = mIconSliderHover;
			}
		}
		else if (mSliderState == skMouseState.MouseHover && mIconSliderHover != null)
		{
			image = mIconSliderHover;
		}
		// The state passed on is mSliderState as read on entry, whichever image was chosen.
		skGuiHelper.DrawImage(g, mIconSliderRect, mIconSliderSplit, image, Enabled, skMouseState, mIconSliderState, skImageLayout.Horizontal, false);
	}
}
