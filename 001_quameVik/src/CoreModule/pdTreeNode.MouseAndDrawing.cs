/*
 * Handles mouse input, tooltip text and paint state for a pdTreeNode row. OnMouseMove updates the
 * hover state of the optional close and more icons and passes enter, move and leave events to each
 * visible cell. It repaints only when some state changed. OnMouseUp sends a release inside an icon
 * rectangle to that icon's handler; otherwise it toggles check or radio state and calls
 * CheckStatus, which unchecks other radio nodes in the same grid. The paint helpers pick a
 * background image or colour and a text colour from the checked flag, mouse state, read-only flag
 * and enabled state.
 */
using System;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using quameVik.CoreFoundation;

namespace quameVik.CoreModule;

public partial class pdTreeNode : skTableRow
{
	/// <summary>
	/// The check tip is returned only when the node is checked and that tip is non-empty; in every
	/// other case the plain mToolTip is returned, even if it is null.
	/// </summary>
	[MethodImpl(MethodImplOptions.NoInlining)]
	protected virtual string GetToolTip()
	{
		if (!mChecked || string.IsNullOrEmpty(mToolTipCheck))
		{
			return mToolTip;
		}
		return mToolTipCheck;
	}

	/// <summary>
	/// Joins up to three parts with CRLF, adding a separator only after non-empty text. For
	/// example, text tip "A", tooltip "B" and button tip "C" with neither flag set give
	/// "A\r\nB\r\nC". With mShowToolTipOnly set, the text tip is dropped.
	/// </summary>
	[MethodImpl(MethodImplOptions.NoInlining)]
	protected virtual string GetTextAndToolTip()
	{
		string text = ((!mShowToolTipOnly) ? mTextTip : string.Empty);
		if (!mShowToolTipOnButton)
		{
			if (text.Length > 0)
			{
				text += "\r\n";
			}
			text += GetToolTip();
		}
		if (!string.IsNullOrEmpty(mToolTipOnButton))
		{
			if (text.Length > 0)
			{
				text += "\r\n";
			}
			text += mToolTipOnButton;
		}
		return text;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public virtual void AdjustSize()
	{
	}

	/// <summary>
	/// Click is suppressed when the last release, stored by OnMouseUp, fell on a shown icon that
	/// has a handler. This keeps an icon press from also raising Click.
	/// </summary>
	[MethodImpl(MethodImplOptions.NoInlining)]
	public virtual void OnClick3(EventArgs e)
	{
		if ((!mShowIconClose || CloseClick == null || !mIconCloseRect.Contains(mMousePosition)) && (!mShowIconMore || MoreClick == null || !mIconMoreRect.Contains(mMousePosition)))
		{
			Click?.Invoke(this, e);
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public virtual void OnMouseMove(MouseEventArgs e)
	{
		OnMouseMove1(e);
		bool flag = false;
		if (mShowIconClose)
		{
			// Outside its rectangle the icon is MouseLeave; inside, it copies the row's mouse
			// state. The flag is set only on a change, so repaints stay minimal.
			skMouseState iconCloseState = ((!mIconCloseRect.Contains(e.Location)) ? skMouseState.MouseLeave : mMouseState);
			if (mIconCloseMouseState != iconCloseState)
			{
				flag = true;
			}
			mIconCloseMouseState = iconCloseState;
		}
		if (mShowIconMore)
		{
			skMouseState iconMoreState = ((!mIconMoreRect.Contains(e.Location)) ? skMouseState.MouseLeave : mMouseState);
			if (mIconMoreMouseState != iconMoreState)
			{
				flag = true;
			}
			mIconMoreMouseState = iconMoreState;
		}
		try
		{
			foreach (skCell cell in mCells)
			{
				if (!cell.Visible)
				{
					continue;
				}
				Rectangle clientRectangle = cell.ClientRectangle;
				if (clientRectangle.Contains(e.Location))
				{
					// A cell still marked MouseLeave but now under the pointer gets OnMouseEnter
					// instead of OnMouseMove, and this forces a repaint.
					if (cell.skMouseState == skMouseState.MouseLeave)
					{
						cell.OnMouseEnter(e);
						flag = true;
					}
					else
					{
						cell.OnMouseMove(e);
					}
				}
				else if (cell.skMouseState != skMouseState.MouseLeave)
				{
					cell.OnMouseLeave(e);
					flag = true;
				}
			}
		}
		catch (Exception ex)
		{
			Common.LogException(ex, "\r\nBy:\r\nJaneRoe");
		}
		// One Invalidate covers every icon and cell change collected above.
		if (flag)
		{
			Invalidate();
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public virtual void OnMouseUp(MouseEventArgs e)
	{
		// A release is ignored unless mIsMouseDown records a matching press.
		if (!mIsMouseDown)
		{
			return;
		}
		try
		{
			if (CheckEnable())
			{
				Point location = e.Location;
				// The icon hit tests run first and return early, so an icon release never toggles
				// the check state or reaches OnMouseUp1.
				if (mShowIconClose && CloseClick != null && mIconCloseRect.Contains(location))
				{
					CloseClick(this, EventArgs.Empty);
					return;
				}
				if (mShowIconMore && MoreClick != null && mIconMoreRect.Contains(location))
				{
					MoreClick(this, EventArgs.Empty);
					return;
				}
				switch (mButtonStyle)
				{
				case skButtonStyle.Check:
					// A checked Check node unchecks only when mCanCheckedCancel allows it. A Radio
					// node can only go from unchecked to checked. When either toggles, OnMouseUp1
					// is skipped.
					if (!mChecked || mCanCheckedCancel)
					{
						mChecked = !mChecked;
						CheckStatus();
						Invalidate();
						return;
					}
					break;
				case skButtonStyle.Radio:
					if (!mChecked)
					{
						mChecked = !mChecked;
						CheckStatus();
						Invalidate();
						return;
					}
					break;
				}
			}
			OnMouseUp1(e);
		}
		catch (Exception ex)
		{
			Common.LogException(ex, "\r\nBy:\r\nJaneRoe");
		}
		finally
		{
			// This runs on every early return as well, clearing the press flag and storing the
			// position that OnClick3 tests.
			mIsMouseDown = false;
			mMousePosition = e.Location;
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected void CheckStatus(bool raiseClickEvent = false)
	{
		// Only a newly checked radio node clears its peers. It walks every grid row and unchecks
		// other checked radio pdTreeNode rows without their own event path, then raises their
		// CheckedChanged directly.
		if (mButtonStyle == skButtonStyle.Radio && mChecked && Parent != null && DataGridView != null)
		{
			try
			{
				foreach (DataGridViewRow row in DataGridView.Rows)
				{
					if (row is pdTreeNode && row != this)
					{
						pdTreeNode node = (pdTreeNode)row;
						if (!node.skChecked || node.skButtonStyle != skButtonStyle.Radio)
						{
							continue;
						}
						node.SetCheckStatusNoEvent(false);
						int index = node.Index;
						if (index > 0)
						{
							DataGridView.InvalidateRow(index - 1);
						}
						if (node.CheckedChanged != null)
						{
							node.CheckedChanged(node, EventArgs.Empty);
						}
					}
				}
			}
			catch (Exception ex)
			{
				Common.LogException(ex.ToString(), "\r\nSampleTeam2017");
			}
		}
		// This node's CheckedChanged takes priority; OnClick is raised only when there is no
		// handler and raiseClickEvent is true. OnMouseUp uses the default, false.
		if (CheckedChanged != null)
		{
			CheckedChanged(this, EventArgs.Empty);
		}
		else if (raiseClickEvent)
		{
			OnClick(EventArgs.Empty);
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected virtual Image GetBackgroudImage(ref skImageState imgBGState)
	{
		// A set mBackgroundImage always wins and also supplies imgBGState. Otherwise the caller's
		// state is left unchanged, and a read-only node gets null.
		Image image = null;
		if (mBackgroundImage != null)
		{
			image = mBackgroundImage;
			imgBGState = mBackgroundImageState;
		}
		else if (!mReadOnly)
		{
			// For a checked radio node, the hover and down variants are used only when both the
			// state matches and the image exists. Otherwise the leave variant, then the plain
			// check image, is used.
			if (mButtonStyle == skButtonStyle.Radio && mChecked)
			{
				if (mMouseState == skMouseState.MouseHover && mBackgroundImageCheckHover != null)
				{
					image = mBackgroundImageCheckHover;
				}
				else if (mMouseState == skMouseState.MouseDown && mBackgroundImageCheckDown != null)
				{
					image = mBackgroundImageCheckDown;
				}
				else if (mBackgroundImageCheckLeave != null)
				{
					image = mBackgroundImageCheckLeave;
				}
				else
				{
					image = mBackgroundImageCheck;
				}
			}
			else if (mMouseState == skMouseState.MouseHover && mBackgroundImageHover != null)
			{
				image = mBackgroundImageHover;
			}
			else if (mMouseState == skMouseState.MouseDown && mBackgroundImageDown != null)
			{
				image = mBackgroundImageDown;
			}
			else if (mBackgroundImageLeave != null)
			{
				image = mBackgroundImageLeave;
			}
			else
			{
				image = mBackgroundImage;
			}
		}
		// An unchecked radio node with no plain image found falls back to the check hover or check
		// down image for those states.
		if (image == null && mButtonStyle == skButtonStyle.Radio && !mReadOnly)
		{
			if (mMouseState == skMouseState.MouseHover && mBackgroundImageCheckHover != null)
			{
				image = mBackgroundImageCheckHover;
			}
			else if (mMouseState == skMouseState.MouseDown && mBackgroundImageCheckDown != null)
			{
				image = mBackgroundImageCheckDown;
			}
		}
		return image;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected virtual void DrawBackground(Graphics g, Rectangle rectClient)
	{
		Rectangle bgRect = Rectangle.Empty;
		Rectangle rect = Rectangle.Empty;
		skImageState imgBGState = skImageState.OneState;
		Image backgroudImage = GetBackgroudImage(ref imgBGState);
		if (backgroudImage != null)
		{
			// The image area is inset by mBorderPadding. Client 0,0,100,30 with padding 2 on each
			// side gives 2,2,96,26, and rect becomes 1,1,97,27.
			bgRect = new Rectangle(rectClient.Left + mBorderPadding.Left, rectClient.Top + mBorderPadding.Top, rectClient.Width - mBorderPadding.Horizontal, rectClient.Height - mBorderPadding.Vertical);
			rect = new Rectangle(bgRect.Left - 1, bgRect.Top - 1, bgRect.Width + 1, bgRect.Height + 1);
			// A single-state, unsplit image is drawn with its alignment and stretch settings.
			// Otherwise a frame is chosen from the horizontal strip by mouse state, with read-only
			// nodes drawn as MouseLeave.
			if (mSplit.IsEmpty && mBackgroundImageState == skImageState.OneState)
			{
				skGuiHelper.DrawBackgroudImage(g, bgRect, backgroudImage, mBackgroundImageAlign, mBackgroundImageStretch);
			}
			else
			{
				skMouseState mouseState = ((!mReadOnly) ? mMouseState : skMouseState.MouseLeave);
				skGuiHelper.DrawImage(g, bgRect, mSplit, backgroudImage, Enabled, mouseState, imgBGState, skImageLayout.Horizontal, flipImage: false);
			}
		}
		else
		{
			bgRect = rectClient;
			rect = new Rectangle(bgRect.Left - 1, bgRect.Top - 1, bgRect.Width + 1, bgRect.Height + 1);
			Color bgColor = mBackgroundColor;
			// Colour.Empty means a colour is unset. The checked colour beats hover and down, and
			// none of them apply when CheckEnable is false.
			if (CheckEnable())
			{
				if (mChecked && mBackgroundColorCheck != Color.Empty)
				{
					bgColor = mBackgroundColorCheck;
				}
				else if (mMouseState == skMouseState.MouseHover && mBackgroundColorHover != Color.Empty)
				{
					bgColor = mBackgroundColorHover;
				}
				else if (mMouseState == skMouseState.MouseDown && mBackgroundColorDown != Color.Empty)
				{
					bgColor = mBackgroundColorDown;
				}
			}
			skGuiHelper.FillRect(g, rect, bgColor, true);
		}
		// The shadow colour is filled over the one-pixel-enlarged rect, on top of the image or
		// colour already drawn.
		if (mBackgroundColorShadow != Color.Empty)
		{
			skGuiHelper.FillRect(g, rect, mBackgroundColorShadow, true);
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected virtual void OnCopyValue()
	{
		// Clipboard.SetText throws on null or empty text, so blank text is skipped.
		if (!string.IsNullOrEmpty(mText))
		{
			Clipboard.SetText(mText);
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected Color GetTextColor()
	{
		Color result = Color.Black;
		// Checked colours apply only to Radio and Check styles. The disabled colour overrides
		// hover and down, but Label style keeps its normal colour even when disabled.
		if (mChecked && (mButtonStyle == skButtonStyle.Radio || mButtonStyle == skButtonStyle.Check))
		{
			result = mTextColorCheck;
			switch (mMouseState)
			{
			case skMouseState.MouseHover:
				result = mTextColorCheckHover;
				break;
			case skMouseState.MouseDown:
				result = mTextColorCheckDown;
				break;
			}
			if (!CheckEnable())
			{
				result = mTextColorCheckDisable;
			}
		}
		else
		{
			result = mTextColor;
			switch (mMouseState)
			{
			case skMouseState.MouseHover:
				result = mTextColorHover;
				break;
			case skMouseState.MouseDown:
				result = mTextColorDown;
				break;
			}
			if (!CheckEnable() && mButtonStyle != skButtonStyle.Label)
			{
				result = mTextColorDisable;
			}
		}
		return result;
	}
}
