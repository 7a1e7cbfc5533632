/*
 * Draws a table cell whose look depends on skProgressStyle. It can show a progress bar with
 * optional percentage text, message line, time-left text and cancel button; a row of buttons; or a
 * plain inherited button. DrawRect picks the branch. The bar path lays out the bar and message
 * vertically, then fills the track and value. The button path sizes every button first so the row
 * can be centred. Button rectangles are handed to AssignButtonBounds before drawing.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace quameVik.CoreModule
{
    public class skTableCellProgress : skTableCellButton
    {
        private void DrawProgressBarBackground(Graphics g, skTableCell cellData, Rectangle rect)
        {
            // With a background image set nothing is drawn here, neither track nor fill.
            if (cellData.skBackgroundImage != null)
                return;
            GraphicsPath gp = skGuiHelper.CreateRoundPath(rect,  new skBorderRadius(cellData.skRaduis));
            skGuiHelper.FillPath(g, gp, cellData.skBackgroundColor);
            gp.Dispose();

            Rectangle rectProgress = rect;
            double range = cellData.skMaxValue - cellData.skMinValue;
            if (range > 0)
            {
                // Fill width is the value scaled against the range; with min 0, max 200, value 50
                // and a 100-pixel bar this gives 25. The value is offset by skMinValue.
                rectProgress.Width = (int)((cellData.skProgressValue - cellData.skMinValue) * rect.Width / range);
            }
            else
            {
                // A zero or negative range gives no fill, and the check below skips drawing for
                // any width that rounds to zero or less.
                rectProgress.Width = 0;
            }
            if (rectProgress.Width > 0)
            {
       
                GraphicsPath gpProgress = skGuiHelper.CreateRoundPath(rectProgress, new skBorderRadius(cellData.skRaduis, cellData.skRaduis, 0, 0));
                skGuiHelper.FillPath(g, gpProgress, cellData.skProgressColor);
                gpProgress.Dispose();
            }
        }

        private void HighLight(Graphics g, skTableCell cellData, Rectangle rect)
        {
            // Adds two gradient bands, the lower half running downward and the upper half upward,
            // each rounded on a different pair of corners.
            if (!cellData.skShowHighLight)
            {
                return;
            }
            Color[] clrs ={Color.FromArgb(1, 1, 1, 77),Color.FromArgb(1, 1, 1, 0)};
            Rectangle rectLocal = new Rectangle(0, rect.Height / 2, rect.Width, rect.Height / 2);
            GraphicsPath gpLocal = skGuiHelper.CreateRoundPath(rectLocal, new skBorderRadius(0, cellData.skRaduis, cellData.skRaduis, 0));
            skGuiHelper.DrawLinearGradient(g, gpLocal, clrs[0], clrs[1], rectLocal.Location, new Point(rectLocal.Left, rectLocal.Bottom));
            gpLocal.Dispose();

            Color[] clrsRemote = { Color.FromArgb(1, 1, 1, 77), Color.FromArgb(1, 1, 1, 25) };
            Rectangle rectRemote = new Rectangle(0, 0, rect.Width, rect.Height / 2);
            GraphicsPath gpRemote = skGuiHelper.CreateRoundPath(rectRemote, new skBorderRadius(cellData.skRaduis, 0, 0, cellData.skRaduis));
            skGuiHelper.DrawLinearGradient(g, gpRemote, clrsRemote[0], clrsRemote[1], new Point(rectRemote.Left, rectRemote.Bottom), rectRemote.Location);            
            gpRemote.Dispose();
        }

        private void DrawProgressBarBorder(Graphics g, skTableCell cellData, Rectangle rect)
        {
            // Fixed gray 1-pixel outline using the same corner radii as the value fill.
            Color progressBorderColor = Color.FromArgb(178, 178, 178);
            GraphicsPath gp = skGuiHelper.CreateRoundPath(rect, new skBorderRadius(cellData.skRaduis, cellData.skRaduis, 0, 0));
            skGuiHelper.DrawPath(g, gp, progressBorderColor, 1, null, DashStyle.Dash);     
            gp.Dispose();
        }

        private void DrawProgressBarValue(Graphics g, skTableCell cellData, Rectangle rect)
        {
            if (!cellData.skShowProgressValue)
            {
                return;
            }

            GraphicsPath gp= skGuiHelper.CreateRoundPath(rect, new skBorderRadius(cellData.skRaduis,cellData.skRaduis,cellData.skRaduis,cellData.skRaduis));

            double left = rect.X;
            double top = rect.Y;
            double width = rect.Width;
            double height = rect.Height;
            string text = cellData.skProgressValueText;
            double range = cellData.skMaxValue - cellData.skMinValue;
            // Without explicit text the value is shown as a percentage of the range to two
            // decimals: min 0, max 200 and value 50 give 25.00%, and ToString uses the current
            // culture's separator.
            if (String.IsNullOrEmpty(text))
            {
                if (range > 0)
                {
                    double cur = (cellData.skProgressValue - cellData.skMinValue) * 100 / range;
                    text = cur.ToString("0.00") + "%";
                }
                else
                {
                    text = "0.00%";
                }
            }
            // In follow mode the text box shrinks to the filled share of the bar but never below
            // the measured text width plus 5 pixels, so the label stays readable near zero.
            if (cellData.skProgressValueTextFollowProgress)
            {
                if (range > 0)
                {
                    width = width * cellData.skProgressValue / range;
                }
                else
                {
                    width = 0;
                }
                Size sz = skGuiHelper.MeasureText(text, cellData.skProgressValueTextFont);

                float widthText = sz.Width + 5;
                if (width < widthText)
                {
                    width = widthText;
                }
            }
            // Coordinates are rounded up to whole pixels.
            Rectangle rectText = new Rectangle((int)(Math.Ceiling(left)), (int)Math.Ceiling(top), (int)(Math.Ceiling(width)), (int)Math.Ceiling(height));
            skGuiHelper.DrawString(g, text, cellData.skProgressValueTextColor, cellData.skProgressValueTextFont, rectText, cellData.skProgressValueTextAlign);
     
            gp.Dispose();
        }

        private void DrawProgressBarMsg(Graphics g, Rectangle clipRect, skTableCell cellData)
        {
            // The height of one line in the value font sizes the message row.
            Size s = skGuiHelper.MeasureText("0", cellData.skProgressValueTextFont);
            int heightMessageFont = s.Height;

            Rectangle rt = cellData.Frame;
            Rectangle rectProgress = Rectangle.Empty;
            Rectangle rectMsgBound = Rectangle.Empty;
            if (cellData.skShowProgressMessage)
            {
                rectProgress = new Rectangle(rt.Left, rt.Top + (rt.Height - cellData.skProgressBarHeight - cellData.skProgressPlaceText - heightMessageFont) / 2, rt.Width, cellData.skProgressBarHeight);
                rectMsgBound = new Rectangle(rectProgress.Left, rectProgress.Bottom + cellData.skProgressPlaceText, rectProgress.Width, heightMessageFont);
            }
            else
            {
                rectProgress = new Rectangle(rt.Left, rt.Top + (rt.Height - cellData.skProgressBarHeight) / 2, rt.Width, cellData.skProgressBarHeight);
            }

            if (cellData.skProgressStyle == skTableCellStyle.ProgressSync)
            {
                // The sync style draws skProgressWaitingImage in the bar rectangle instead of the
                // fill and percentage text.
                skGuiHelper.DrawImage(g, rectProgress, cellData.skSplit, cellData.skProgressWaitingImage, true, skMouseState.MouseLeave, skImageState.OneState, skImageLayout.Horizontal);
            }
            else
            {
                this.DrawProgressBarBackground(g, cellData, rectProgress);
                this.DrawProgressBarValue(g, cellData, rectProgress);
            }

            if (cellData.skShowProgressMessage)
            {
                skGuiHelper.DrawText(g, cellData.skProgressMessage, cellData.skProgressMessageColor, cellData.skProgressMessageFont, rectMsgBound, cellData.skProgressMessageAlign, skLineBreakMode.WordWrap);
                // Time left shares the message rectangle, right-aligned, so it and a left-aligned
                // message sit on the same row.
                if (!string.IsNullOrEmpty(cellData.skProgressTimeLeft))
                {
                    skGuiHelper.DrawText(g, cellData.skProgressTimeLeft, cellData.skProgressMessageColor, cellData.skProgressMessageFont, rectMsgBound, ContentAlignment.MiddleRight, skLineBreakMode.WordWrap);
                }
            }

            if (cellData.skShowCancel)
            {
                skCellButton btn = cellData.btnCancel;
                btn.AdjustSize();
                Size sz = btn.Size;
                // The cancel button sits skProgressPlaceCancel pixels right of the bar, centred on
                // its height; AdjustSize runs first so Size is current.
                Rectangle rtButton = new Rectangle(rectProgress.Right + cellData.skProgressPlaceCancel, rectProgress.Top + (rectProgress.Height - sz.Height) / 2, sz.Width, sz.Height);
                cellData.AssignButtonBounds(skTableCellStyle.Progress, btn, clipRect, rtButton);
                skCellButton.DrawButton(g, btn, rtButton);
            }
        }

        /// <summary>
        /// 在指定的输出区域中绘制一组Button对象
        /// </summary>
        private void DrawButtons(Graphics g, Rectangle clipRect, skTableCell cellData,skTableCellStyle buttonStyle)
        {
            // Returns when no list exists for the style, and again below when the list is empty.
            if (!cellData.ButtonStyle.ContainsKey(buttonStyle)) 
            {
                return;
            }
            List<skCellButton> btnList = new List<skCellButton>();
            int totalWidth = 0;
            // The first pass sizes every button and totals their widths, which centring needs
            // before any button is placed.
            foreach (skCellButton btn in cellData.ButtonStyle[buttonStyle])
            {
                btn.AdjustSize();
                btnList.Add(btn);
                totalWidth += btn.Size.Width;
            }
            if (btnList.Count == 0)
            {
                return;
            }
            Rectangle reference = Rectangle.Empty;
            int left = 0;
            if (cellData.skShowButtonOnCenter)
            {
                reference = cellData.Frame;
                // Centred rows subtract widths plus gaps from the frame: a frame 200 wide, two
                // 60-pixel buttons and a gap of 10 start at (200-130)/2 = 35 from the left.
                left = reference.Left + (reference.Width - (totalWidth + (btnList.Count - 1) * cellData.skButtonPlaceButton)) / 2;
            }
            else
            {
                reference = clipRect;
                // Otherwise the row starts at the clip rectangle's left plus the cell's left
                // padding and may run past the right edge.
                left = reference.Left + cellData.Padding.Left;
            }
            for (int i = 0; i < btnList.Count; i++)
            {
                skCellButton btn = btnList[i];
                if (btn.skAutoSizeByBackgroudImage)
                {
                    left += btn.Padding.Left;
                }
                Rectangle rt = new Rectangle(left, reference.Top + (reference.Height - btn.Size.Height) / 2, btn.Size.Width, btn.Size.Height);
                // A button cut off on the right with no tooltip gets its text as the tooltip, and
                // the change stays on the button for later paints.
                if(rt.Right>clipRect.Right&& String.IsNullOrEmpty(btn.skToolTip))
                {
                    btn.skToolTip = btn.skText;
                }
                cellData.AssignButtonBounds(buttonStyle, btn, clipRect, rt);
                skCellButton.DrawButton(g, btn, rt);
                // The next button starts one skButtonPlaceButton gap after this one.
                left = rt.Right + cellData.skButtonPlaceButton;
            }
        }

        /// <summary>
        /// Clamps the bar width to the frame less horizontal padding: bar 200, frame 150 and
        /// padding 10 give 140; height is the frame less vertical padding.
        /// </summary>
        protected override Size GetDefaultSize(Rectangle cellFrame, skTableCell cellData)
        {
            int width = cellData.skProgressBarWidth;
            if (width > cellFrame.Width - cellData.Padding.Horizontal)
            {
                width = cellFrame.Width - cellData.Padding.Horizontal;
            }
            return new Size(width, cellFrame.Height - cellData.Padding.Vertical);
        }

        public override void DrawRect(Graphics g, Rectangle cellFrame, skTableCell cellData)
        {
            skTableCellStyle style = cellData.skProgressStyle;
            // Styles outside the three branches draw nothing.
            if (style == skTableCellStyle.Progress || style == skTableCellStyle.ProgressSync)
            {
                DrawProgressBarMsg(g, cellFrame, cellData);
            }
            else if (style == skTableCellStyle.Button || style == skTableCellStyle.ButtonError || style == skTableCellStyle.ButtonSuccess)
            {
                DrawButtons(g, cellFrame, cellData, cellData.skProgressStyle);
            }
            else if (style == skTableCellStyle.Text)
            {
                DrawButton(g, cellData, cellFrame);
            }
       }
    }
}
