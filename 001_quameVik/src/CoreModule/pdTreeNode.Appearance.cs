/*
 * Holds the appearance settings of a tree node row: its text and the text colors for each
 * interaction state, line, shadow, background images and colors, icon border colors, and icon
 * images per state. Each setter stores its value in a backing field and then asks for a repaint,
 * through NeedsDisplay = true or Invalidate(). Setters that change layout call AdjustSize or
 * AdjustSizeByBackgroudImage before the repaint flag, so the size is recomputed first. Some
 * setters change other fields too: the button style resets icon and text layout, a new base text
 * color carries over to the state colors, and text and icon alignment are kept in step for Check
 * and Radio styles.
 */
using System.Drawing;
using System.Drawing.Design;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace quameVik.CoreModule;

public partial class pdTreeNode : skTableRow
{
	/// <summary>
	/// Stores the flag only; unlike most setters here it triggers no repaint or resize.
	/// </summary>
	public virtual bool skCanCheckedCancel
	{
		get
		{
			return mCanCheckedCancel;
		}
		set
		{
			mCanCheckedCancel = value;
		}
	}

	public skButtonStyle skButtonStyle
	{
		get
		{
			return mButtonStyle;
		}
		set
		{
			mButtonStyle = value;
			// Check and Radio force the icon to the left, before the text, 3 pixels from it, with
			// four icon states. This overwrites any earlier icon or text layout settings, so set
			// the style before customizing those.
			if (mButtonStyle == skButtonStyle.Check || mButtonStyle == skButtonStyle.Radio)
			{
				mIconAlign = skImageAlignment.Left;
				mTextAlign = ContentAlignment.MiddleLeft;
				mIconBeforeText = true;
				mIconPlaceText = 3;
				mIconState = skImageState.FourState;
			}
			// Label style clears the mouse-down text offset, drops the hand cursor and copies the
			// base text color into hover and down. Because they now equal the base color, a later
			// skTextColor change carries over to them too, so the label keeps one color in every
			// state.
			if (mButtonStyle == skButtonStyle.Label)
			{
				mTextMouseDownPlace = 0;
				mUseHandCursor = false;
				mTextColorDown = mTextColor;
				mTextColorHover = mTextColor;
			}
			else
			{
				mUseHandCursor = true;
			}
			// Resizing runs after every layout field above is set, so it sees the final
			// combination.
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public string skText
	{
		get
		{
			return mText;
		}
		set
		{
			// A null value is stored as an empty string, so mText is never null through this
			// setter.
			if (value == null)
			{
				value = string.Empty;
			}
			// The text tip is cleared on every assignment, even when the new text equals the old
			// one.
			mTextTip = string.Empty;
			mText = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public Color skTextColor
	{
		get
		{
			return mTextColor;
		}
		set
		{
			// A state color that still equals the old base color follows the new value, and one
			// that was set separately is kept. Example: base Black, hover Black, down Red; setting
			// Blue gives hover Blue and down stays Red. mTextColor must be assigned last because
			// each comparison uses the old value.
			if (mTextColorHover == mTextColor)
			{
				mTextColorHover = value;
			}
			if (mTextColorDown == mTextColor)
			{
				mTextColorDown = value;
			}
			if (mTextColorDisable == mTextColor)
			{
				mTextColorDisable = value;
			}
			mTextColor = value;
			NeedsDisplay = true;
		}
	}

	public Color skTextColorCheck
	{
		get
		{
			return mTextColorCheck;
		}
		set
		{
			// Works like skTextColor for the checked-state colors: hover, down and disable follow
			// the new check color only while they still equal the old one.
			if (mTextColorCheckHover == mTextColorCheck)
			{
				mTextColorCheckHover = value;
			}
			if (mTextColorCheckDown == mTextColorCheck)
			{
				mTextColorCheckDown = value;
			}
			if (mTextColorCheckDisable == mTextColorCheck)
			{
				mTextColorCheckDisable = value;
			}
			mTextColorCheck = value;
			NeedsDisplay = true;
		}
	}

	public Color skTextColorHover
	{
		get
		{
			return mTextColorHover;
		}
		set
		{
			// Giving hover a color that differs from the base color stops skTextColor from
			// carrying over to it. Setting it equal again makes it follow once more.
			mTextColorHover = value;
			NeedsDisplay = true;
		}
	}

	public Color skTextColorDown
	{
		get
		{
			return mTextColorDown;
		}
		set
		{
			mTextColorDown = value;
			NeedsDisplay = true;
		}
	}

	public Color skTextColorDisable
	{
		get
		{
			return mTextColorDisable;
		}
		set
		{
			mTextColorDisable = value;
			NeedsDisplay = true;
		}
	}

	public Color skTextColorCheckHover
	{
		get
		{
			return mTextColorCheckHover;
		}
		set
		{
			mTextColorCheckHover = value;
			NeedsDisplay = true;
		}
	}

	public Color skTextColorCheckDown
	{
		get
		{
			return mTextColorCheckDown;
		}
		set
		{
			mTextColorCheckDown = value;
			NeedsDisplay = true;
		}
	}

	public Color skTextColorCheckDisable
	{
		get
		{
			return mTextColorCheckDisable;
		}
		set
		{
			mTextColorCheckDisable = value;
			NeedsDisplay = true;
		}
	}

	public Color skLineColor
	{
		get
		{
			return mLineColor;
		}
		set
		{
			mLineColor = value;
			NeedsDisplay = true;
		}
	}

	public int skLineWidth
	{
		get
		{
			return mLineWidth;
		}
		set
		{
			// Line width and height only repaint; they do not call AdjustSize.
			mLineWidth = value;
			NeedsDisplay = true;
		}
	}

	public int skLineHeight
	{
		get
		{
			return mLineHeight;
		}
		set
		{
			mLineHeight = value;
			NeedsDisplay = true;
		}
	}

	public skBorderRadius skLineRaduis
	{
		get
		{
			return mLineRadius;
		}
		set
		{
			mLineRadius = value;
			NeedsDisplay = true;
		}
	}

	public ContentAlignment skTextAlign
	{
		get
		{
			return mTextAlign;
		}
		set
		{
			// With Check or Radio style only MiddleCenter and MiddleLeft are accepted, and the
			// icon alignment moves to Center or Left to match. Any other value returns at once,
			// with no change and no repaint; e.g. TopRight on a Radio node is ignored.
			if (mButtonStyle == skButtonStyle.Check || mButtonStyle == skButtonStyle.Radio)
			{
				if (value == ContentAlignment.MiddleCenter)
				{
					mIconAlign = skImageAlignment.Center;
				}
				else if (value == ContentAlignment.MiddleLeft)
				{
					mIconAlign = skImageAlignment.Left;
				}
				else
				{
					return;
				}
			}
			mTextAlign = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public Font skTextFont
	{
		get
		{
			return mTextFont;
		}
		set
		{
			// The font is rebuilt through MyFont.CreateFont with the current link-label flag, so
			// that flag is applied to whatever font is passed in.
			mTextFont = MyFont.CreateFont(value, mIsLinkLabel, false);
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public bool skIsLinkLabel
	{
		get
		{
			return mIsLinkLabel;
		}
		set
		{
			// The font is rebuilt only when the flag really changes. Unlike the skTextFont setter,
			// this path does not call AdjustSize.
			if (mIsLinkLabel != value)
			{
				mIsLinkLabel = value;
				mTextFont = MyFont.CreateFont(mTextFont, value, false);
				NeedsDisplay = true;
			}
		}
	}

	public int skTextMouseDownPlace
	{
		get
		{
			return mTextMouseDownPlace;
		}
		set
		{
			// Label style resets this to 0, but it can be set again afterwards.
			mTextMouseDownPlace = value;
			NeedsDisplay = true;
		}
	}

	public int skTextPlaceTip
	{
		get
		{
			return mTextPlaceTip;
		}
		set
		{
			// The tip spacing affects layout, so the node is resized before the repaint.
			mTextPlaceTip = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public bool skEndEllipsis
	{
		get
		{
			return mEndEllipsis;
		}
		set
		{
			mEndEllipsis = value;
			NeedsDisplay = true;
		}
	}

	public bool skShadow
	{
		get
		{
			return mShadow;
		}
		set
		{
			mShadow = value;
			NeedsDisplay = true;
		}
	}

	public Color skShadowColor
	{
		get
		{
			return mShadowColor;
		}
		set
		{
			mShadowColor = value;
			NeedsDisplay = true;
		}
	}

	public Point skShadowOffset
	{
		get
		{
			return mShadowOffset;
		}
		set
		{
			mShadowOffset = value;
			NeedsDisplay = true;
		}
	}

	public Image skBackgroundImageLeave
	{
		get
		{
			return mBackgroundImageLeave;
		}
		set
		{
			mBackgroundImageLeave = value;
			// Background images resize the node through AdjustSizeByBackgroudImage rather than
			// AdjustSize. Every image slot below follows the same pattern.
			AdjustSizeByBackgroudImage();
			NeedsDisplay = true;
		}
	}

	public Image skBackgroundImageHover
	{
		get
		{
			return mBackgroundImageHover;
		}
		set
		{
			mBackgroundImageHover = value;
			AdjustSizeByBackgroudImage();
			NeedsDisplay = true;
		}
	}

	public Image skBackgroundImageDown
	{
		get
		{
			return mBackgroundImageDown;
		}
		set
		{
			mBackgroundImageDown = value;
			AdjustSizeByBackgroudImage();
			NeedsDisplay = true;
		}
	}

	public Image skBackgroundImageCheck
	{
		get
		{
			return mBackgroundImageCheck;
		}
		set
		{
			mBackgroundImageCheck = value;
			AdjustSizeByBackgroudImage();
			NeedsDisplay = true;
		}
	}

	public Image skBackgroundImageCheckLeave
	{
		get
		{
			return mBackgroundImageCheckLeave;
		}
		set
		{
			mBackgroundImageCheckLeave = value;
			AdjustSizeByBackgroudImage();
			NeedsDisplay = true;
		}
	}

	public Image skBackgroundImageCheckHover
	{
		get
		{
			return mBackgroundImageCheckHover;
		}
		set
		{
			mBackgroundImageCheckHover = value;
			AdjustSizeByBackgroudImage();
			NeedsDisplay = true;
		}
	}

	public Image skBackgroundImageCheckDown
	{
		get
		{
			return mBackgroundImageCheckDown;
		}
		set
		{
			mBackgroundImageCheckDown = value;
			AdjustSizeByBackgroudImage();
			NeedsDisplay = true;
		}
	}

	public Color skBackgroundColorCheck
	{
		get
		{
			return mBackgroundColorCheck;
		}
		set
		{
			mBackgroundColorCheck = value;
			NeedsDisplay = true;
		}
	}

	public Color skBackgroundColorHover
	{
		get
		{
			return mBackgroundColorHover;
		}
		set
		{
			mBackgroundColorHover = value;
			NeedsDisplay = true;
		}
	}

	public Color skBackgroundColorDown
	{
		get
		{
			return mBackgroundColorDown;
		}
		set
		{
			mBackgroundColorDown = value;
			NeedsDisplay = true;
		}
	}

	public Color skIconBorderStrokeColor
	{
		get
		{
			return mIconBorderStrokeColor;
		}
		set
		{
			mIconBorderStrokeColor = value;
			// Icon border colors and radius repaint through Invalidate() instead of NeedsDisplay,
			// and they do not resize.
			Invalidate();
		}
	}

	public Color skIconBorderStrokeColorHover
	{
		get
		{
			return mIconBorderStrokeColorHover;
		}
		set
		{
			mIconBorderStrokeColorHover = value;
			Invalidate();
		}
	}

	public Color skIconBorderStrokeColorDown
	{
		get
		{
			return mIconBorderStrokeColorDown;
		}
		set
		{
			mIconBorderStrokeColorDown = value;
			Invalidate();
		}
	}

	public Color skIconBorderStrokeColorCheck
	{
		get
		{
			return mIconBorderStrokeColorCheck;
		}
		set
		{
			mIconBorderStrokeColorCheck = value;
			Invalidate();
		}
	}

	public Color skIconBorderFillColor
	{
		get
		{
			return mIconBorderFillColor;
		}
		set
		{
			mIconBorderFillColor = value;
			Invalidate();
		}
	}

	public Color skIconBorderFillColorHover
	{
		get
		{
			return mIconBorderFillColorHover;
		}
		set
		{
			mIconBorderFillColorHover = value;
			Invalidate();
		}
	}

	public Color skIconBorderFillColorDown
	{
		get
		{
			return mIconBorderFillColorDown;
		}
		set
		{
			mIconBorderFillColorDown = value;
			Invalidate();
		}
	}

	public Color skIconBorderFillColorCheck
	{
		get
		{
			return mIconBorderFillColorCheck;
		}
		set
		{
			mIconBorderFillColorCheck = value;
			Invalidate();
		}
	}

	public skBorderRadius skIconBorderRadius
	{
		get
		{
			return mIconBorderRadius;
		}
		set
		{
			mIconBorderRadius = value;
			Invalidate();
		}
	}

	public bool skShowIcon
	{
		get
		{
			return mShowIcon;
		}
		set
		{
			// Showing or hiding the icon changes the content width, so the node is resized.
			mShowIcon = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public Image skIcon
	{
		get
		{
			return mIcon;
		}
		set
		{
			// Every icon image slot from here on resizes, because the image can change the
			// measured content.
			mIcon = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public Size skIconSize
	{
		get
		{
			return mIconSize;
		}
		set
		{
			mIconSize = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public Image skIconLeave
	{
		get
		{
			return mIconLeave;
		}
		set
		{
			mIconLeave = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public Image skIconHover
	{
		get
		{
			return mIconHover;
		}
		set
		{
			mIconHover = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public Image skIconDown
	{
		get
		{
			return mIconDown;
		}
		set
		{
			mIconDown = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public Image skIconCheck
	{
		get
		{
			return mIconCheck;
		}
		set
		{
			mIconCheck = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public Image skIconCheckLeave
	{
		get
		{
			return mIconCheckLeave;
		}
		set
		{
			mIconCheckLeave = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public Image skIconCheckHover
	{
		get
		{
			return mIconCheckHover;
		}
		set
		{
			mIconCheckHover = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public Image skIconCheckDown
	{
		get
		{
			return mIconCheckDown;
		}
		set
		{
			mIconCheckDown = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public Image skIconReadOnly
	{
		get
		{
			return mIconReadOnly;
		}
		set
		{
			mIconReadOnly = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public Image skIconReadOnlyShadow
	{
		get
		{
			return mIconReadOnlyShadow;
		}
		set
		{
			mIconReadOnlyShadow = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public Image skIconShadow
	{
		get
		{
			return mIconShadow;
		}
		set
		{
			mIconShadow = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public string skIconShadowSplit
	{
		get
		{
			// The split is stored as an skSplit object and read back through its GetString. Each
			// assignment builds a new skSplit from the string.
			return mIconShadowSplit.GetString;
		}
		set
		{
			mIconShadowSplit = new skSplit(value);
			NeedsDisplay = true;
		}
	}

	public Point skIconShadowOffset
	{
		get
		{
			return mIconShadowOffset;
		}
		set
		{
			mIconShadowOffset = value;
			NeedsDisplay = true;
		}
	}

	public Size skIconShadowSize
	{
		get
		{
			return mIconShadowSize;
		}
		set
		{
			// Icon shadow size, offset and visibility only repaint; they do not resize.
			mIconShadowSize = value;
			NeedsDisplay = true;
		}
	}

	public bool skShowIconShadow
	{
		get
		{
			return mShowIconShadow;
		}
		set
		{
			mShowIconShadow = value;
			NeedsDisplay = true;
		}
	}

	public skImageState skIconState
	{
		get
		{
			return mIconState;
		}
		set
		{
			// The icon state is set to FourState by the Check and Radio styles, and changing it
			// resizes the node.
			mIconState = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public skImageAlignment skIconAlign
	{
		get
		{
			return mIconAlign;
		}
		set
		{
			// Mirrors skTextAlign: with Check or Radio style only Center and Left are accepted,
			// and the text alignment moves to MiddleCenter or MiddleLeft. Other values return
			// without any change.
			if (mButtonStyle == skButtonStyle.Check || mButtonStyle == skButtonStyle.Radio)
			{
				if (value == skImageAlignment.Center)
				{
					mTextAlign = ContentAlignment.MiddleCenter;
				}
				else if (value == skImageAlignment.Left)
				{
					mTextAlign = ContentAlignment.MiddleLeft;
				}
				else
				{
					return;
				}
			}
			mIconAlign = value;
			AdjustSize();
			NeedsDisplay = true;
		}
	}

	public Point skIconOffset
	{
		get
		{
			return mIconOffset;
		}
		set
		{
			mIconOffset = value;
			NeedsDisplay = true;
		}
	}

	public int skIconPlaceText
	{
		get
		{
			return mIconPlaceText;
		}
		set
		{
			// With Check style the gap can only grow: after the style sets 3, assigning 2 is
			// ignored and 5 is accepted. Radio and every other style accept any value, including
			// smaller ones.
			if (mButtonStyle != skButtonStyle.Check || value > mIconPlaceText)
			{
				mIconPlaceText = value;
				AdjustSize();
				NeedsDisplay = true;
			}
		}
	}
}
