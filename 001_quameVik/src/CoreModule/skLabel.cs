/*
 * Draws a label whose text can contain registered phrases, each shown with its own font, colour,
 * optional icon and optional underlined link, and raises click events for those phrases. Phrases
 * are stored in mDictSpecial, keyed by their text. Adding or removing a phrase reassigns skText,
 * which re-runs AutoLayout to fit the height and then repaints. OnPaint finds where each phrase
 * first occurs and draws the text left to right in pieces, recording each phrase's icon and
 * selection rectangles on its skItemInfo. The mouse handlers hit-test against those rectangles, so
 * clicks only reach what the last paint laid out.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Text;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
    /// <summary>
    /// mMouseState, which IsHover reads, is inherited from skControlBorder.
    /// </summary>
    public class skLabel : skControlBorder
    {
        /// <summary>
        /// Plain text of the label. It must be non-null before a paint while phrases are
        /// registered, because FindText calls IndexOf on it.
        /// </summary>
        protected string mText;
        /// <summary>
        /// Colour of plain text when the label is enabled, not hovered and not in the drop-down
        /// state. AddSpecialIcon copies it into new phrases, and a ForeColor change replaces it.
        /// </summary>
        protected Color mTextColor = Color.Black;
        protected Color mTextColorHover = Color.Blue;
        protected Color mTextColorDown = Color.Red;
        protected Color mTextColorDisable = Color.Gray;
        /// <summary>
        /// GetTextColor returns this whenever DropDownButtonVisble is true, even over hover.
        /// </summary>
        protected Color mTextColorCheck = Color.Green;
        protected Color mTextColorCheckHover = Color.Blue;
        protected Color mTextColorCheckDown = Color.Red;
        protected Color mTextColorCheckDisable = Color.Gray;
        /// <summary>
        /// Pixels subtracted from the drawing width, twice when no phrases are registered. It is
        /// also passed to CalcH, and AutoLayout measures against ClientSize.Width minus this value.
        /// </summary>
        protected int mRowDiff = 3;
        /// <summary>
        /// When false, AutoLayout does nothing. Setting skText turns it back on, but only after
        /// that call's own AutoLayout has run.
        /// </summary>
        protected bool mAutoHeight = true;
        /// <summary>
        /// Font of the plain text and the default font of icon phrases. It is replaced whenever the
        /// control's Font changes.
        /// </summary>
        protected Font mTextFont = new Font("宋体", 9F, System.Drawing.FontStyle.Regular, GraphicsUnit.Point, ((byte)(134)));
        protected ContentAlignment mTextAlign = ContentAlignment.MiddleLeft;
        /// <summary>
        /// Registered phrases keyed by their exact text, so each text can be registered once. The
        /// values also hold the bounds that the last OnPaint computed.
        /// </summary>
        protected Dictionary<string, skItemInfo> mDictSpecial = new Dictionary<string, skItemInfo>();
        /// <summary>
        /// Phrase under the pointer at the last mouse press, or null. OnMouseUp compares it with
        /// the release phrase by reference.
        /// </summary>
        protected skItemInfo mMouseDownItem;
        protected int mLineSpace = 0;
        
        /// <summary>
        /// Raised with the clicked phrase when press and release land on the same phrase.
        /// </summary>
        public event EventHandler<skItemInfo> ItemClick;

        /// <summary>
        /// Raised when a phrase that has a link is clicked.
        /// </summary>
        public event LinkLabelLinkClickedEventHandler LinkClicked;

        public skLabel()
        {
        }
        public Dictionary<string, skItemInfo> DictSpecial
        {
            get { return mDictSpecial; }
        }

        public string skText
        {
            set
            {
                mText = value;

                // Layout runs before mAutoHeight is switched on. A label whose auto height was off
                // keeps its size for this change and resizes on the next one.
                AutoLayout();
                mAutoHeight = true;
                Invalidate();
            }
            get { return mText; }
        }

        public ContentAlignment skTextAlign
        {
            get { return mTextAlign; }
            set { if (mTextAlign != value) { mTextAlign = value; Invalidate(); } }
        }
        public Color skTextColor
        {
            get { return mTextColor; }
            set { if (mTextColor != value) { mTextColor = value; Invalidate(); } }
        }
        public Color skTextColorCheck
        {
            get { return this.mTextColorCheck; }
            set
            {
                if (mTextColorCheck != value)
                {
                    mTextColorCheck = value; Invalidate();
                }
            }
        }
        public Color skTextColorHover
        {
            get { return mTextColorHover; }
            set { if (mTextColorHover != value) { mTextColorHover = value; Invalidate(); } }
        }
        public Color skTextColorDown
        {
            get { return mTextColorDown; }
            set { if (mTextColorDown != value) { mTextColorDown = value; Invalidate(); } }
        }
        public Color skTextColorDisable
        {
            get { return mTextColorDisable; }
            set { if (mTextColorDisable != value) { mTextColorDisable = value; Invalidate(); } }
        }

        public Color skTextColorCheckHover
        {
            get { return mTextColorCheckHover; }
            set { if (mTextColorCheckHover != value) { mTextColorCheckHover = value; Invalidate(); } }
        }
        public Color skTextColorCheckDown
        {
            get { return mTextColorCheckDown; }
            set { if (mTextColorCheckDown != value) { mTextColorCheckDown = value; Invalidate(); } }
        }
        public Color skTextColorCheckDisable
        {
            get { return mTextColorCheckDisable; }
            set { if (mTextColorCheckDisable != value) { mTextColorCheckDisable = value; Invalidate(); } }
        }

        public Font skTextFont
        {
            get { return mTextFont; }
            // No AutoLayout runs here, so the height is only recomputed on the next text change.
            set { mTextFont = value; Invalidate(); }
        }
        public int skRowDiff
        {
            get { return mRowDiff; }
            // No repaint or layout happens; the value takes effect on the next paint or
            // AutoLayout.
            set { mRowDiff = value; }
        }
        public bool skAutoHeight
        {
            get { return mAutoHeight; }
            // Turning it on fits the height at once; turning it off leaves the current size.
            set { mAutoHeight = value; AutoLayout(); }
        }
        public int skLineSpace
        {
            get { return mLineSpace; }
            set { mLineSpace = value; Invalidate(); }
        }

        /// <summary>
        /// Maps each phrase's first position in strText to the phrase. If two phrases start at the
        /// same position, only the first one found is kept. A null strText throws.
        /// </summary>
        protected virtual Dictionary<int, string> FindText(string strText)
        {
            Dictionary<int, string> dictIndex = new Dictionary<int, string>();
            foreach (KeyValuePair<string, skItemInfo> item in mDictSpecial)
            {
                // IndexOf finds only the first occurrence, so a phrase repeated in the text is
                // styled once and later copies are drawn as plain text.
                int index = strText.IndexOf(item.Key);
                // When two phrases start at the same position, the one kept depends on the
                // dictionary's enumeration order.
                if (index >= 0 && !dictIndex.ContainsKey(index))
                {
                    dictIndex.Add(index, item.Key);
                }
            }

            return dictIndex;
        }
        /// <summary>
        /// Returns the start positions in ascending order so OnPaint can walk the text from left to
        /// right.
        /// </summary>
        protected virtual List<int> SortIndex(Dictionary<int, string> dict)
        {
            List<int> plist = new List<int>();
            foreach (KeyValuePair<int, string> item in dict)
            {
                plist.Add(item.Key);
            }
            plist.Sort();

            return plist;
        }

        /// <summary>
        /// Registers a phrase drawn after an icon of imgSize. The phrase takes the label's current
        /// font and colour, and later changes to the label do not update it. A duplicate text is
        /// ignored, leaving the earlier entry as it was.
        /// </summary>
        public virtual void AddSpecialIcon(string strText, Image img, Size imgSize)
        {
            if (mDictSpecial.ContainsKey(strText))
                return;

            skItemInfo info = new skItemInfo();
            info.Text = strText;
            info.IconImage = img;
            info.IconSize = imgSize;
            info.Font = mTextFont;
            info.TextColor = mTextColor;

            mDictSpecial.Add(strText, info);

            // Assigning the same text runs the skText setter, which re-fits the height and
            // repaints.
            skText = mText;
        }

        /// <summary>
        /// Registers a phrase with its own font and colour. A non-empty linkUrl underlines it,
        /// gives it a hand cursor and makes it raise LinkClicked. With blnRefresh false no layout
        /// or repaint happens, so several phrases can be added before one refresh.
        /// </summary>
        public virtual void AddSpecial(string strText, Font textFont, Color textColor, string linkUrl = "", bool blnRefresh = true, ContentAlignment textAlign = ContentAlignment.MiddleLeft)
        {
            if (mDictSpecial.ContainsKey(strText))
                return;

            skItemInfo info = new skItemInfo();
            info.Text = strText;
            info.Font = textFont;
            info.TextColor = textColor;
            info.LinkUrl = linkUrl;
            info.TextAlign = textAlign;

            mDictSpecial.Add(strText, info);
            if (blnRefresh)
            {
                skText = mText;
            }
        }

        /// <summary>
        /// Does nothing if strText isn't registered; otherwise it re-fits and repaints through
        /// skText.
        /// </summary>
        public virtual void RemoveSpecial(string strText)
        {
            if (!mDictSpecial.ContainsKey(strText))
                return;

            mDictSpecial.Remove(strText);

            skText = mText;
        }
        /// <summary>
        /// Neither lays out nor repaints; the phrases disappear on the next paint.
        /// </summary>
        public virtual void ClearSpecial()
        {
            mDictSpecial.Clear();
        }
        /// <summary>
        /// Sets every phrase's font without a repaint or layout.
        /// </summary>
        public virtual void UpdateSpecalFont(Font font)
        {
            foreach (KeyValuePair<string, skItemInfo> item in mDictSpecial)
            {
                item.Value.Font = font;
            }
        }
        /// <summary>
        /// Takes effect at the next paint, which copies IconSize into IconBounds for phrases that
        /// have an icon.
        /// </summary>
        public virtual void UpdateSpecalIconSize(Size iconSize)
        {
            foreach (KeyValuePair<string, skItemInfo> item in mDictSpecial)
            {
                    item.Value.IconSize = iconSize;
            }
        }

        /// <summary>
        /// Chooses the plain-text colour. Disabled takes priority, then the drop-down state, then
        /// hover, then the normal colour.
        /// </summary>
        protected Color GetTextColor()
        {
            if (this.Enabled)
            {
                if (this.DropDownButtonVisble)
                {
                    return mTextColorCheck;                    
                }
                else
                {
                    if (this.IsHover)
                    {
                        return mTextColorHover;
                    }
                    else
                    {
                        return mTextColor;
                    }                  
                }
            }
            else
            {
                return mTextColorDisable;
            }
        }

        /// <summary>
        /// Lays the text out on one line from left to right. It draws any plain text before the
        /// first phrase, then each phrase (icon, text, underline), then the plain text up to the
        /// next phrase, moving x by each measured width. It recomputes each phrase's X, Y,
        /// IconBounds and SelBounds, which HitTest later uses.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
            StringFormat drawFormat = new StringFormat();
            // Maps the vertical part of skTextAlign: Bottom* becomes Far, Middle* becomes Center,
            // and Top* becomes Near.
            if (this.skTextAlign == ContentAlignment.BottomCenter || this.skTextAlign == ContentAlignment.BottomLeft || this.skTextAlign == ContentAlignment.BottomRight)
            {
                drawFormat.LineAlignment = StringAlignment.Far;
            }
            else if (this.skTextAlign == ContentAlignment.MiddleCenter || this.skTextAlign == ContentAlignment.MiddleLeft || this.skTextAlign == ContentAlignment.MiddleRight)
            {
                drawFormat.LineAlignment = StringAlignment.Center;
            }
            else
            {
                drawFormat.LineAlignment = StringAlignment.Near;
            }

            // Maps the horizontal part: *Right becomes Far, *Center becomes Center, and *Left
            // becomes Near.
            if (this.skTextAlign == ContentAlignment.TopRight || this.skTextAlign == ContentAlignment.MiddleRight || this.skTextAlign == ContentAlignment.BottomRight)
            {
                drawFormat.Alignment = StringAlignment.Far;
            }
            else if (this.skTextAlign == ContentAlignment.TopCenter || this.skTextAlign == ContentAlignment.MiddleCenter || this.skTextAlign == ContentAlignment.BottomCenter)
            {
                drawFormat.Alignment = StringAlignment.Center;
            }
            else
            {
                drawFormat.Alignment = StringAlignment.Near;
            }

            SolidBrush brush = new SolidBrush(GetTextColor());

            StringBuilder strTemp = new StringBuilder();
            int x = this.Padding.Left;
            int y = this.Padding.Top;

            if (mDictSpecial.Count == 0)
            {
                // For example, a 200 px wide label with a left padding of 5 and mRowDiff of 3
                // draws into a box 200 - 10 - 6 = 184 px wide.
                g.DrawString(mText, this.mTextFont, brush, new Rectangle(x, y, ClientSize.Width - x * 2 - mRowDiff * 2, ClientSize.Height), drawFormat);
            }
            else
            {
                // FindText throws here if mText is null.
                Dictionary<int, string> dictIndex = FindText(mText);
                List<int> plist = SortIndex(dictIndex);
                if (plist.Count > 0)
                {
                    // 计算前面文字
                    int index = plist[0];
                    // Leading plain text is drawn in the full-width box, and x then moves past its
                    // measured width so the first phrase follows it.
                    if (index > 0)
                    {
                        g.DrawString(mText.Substring(0, index), this.mTextFont, brush, new Rectangle(x, y, ClientSize.Width - x * 2 - mRowDiff * 2, ClientSize.Height), drawFormat);

                        SizeF size = g.MeasureString(mText.Substring(0, index), this.mTextFont);
                        x += Convert.ToInt32(size.Width);
                    }
                    for (int i = 0; i < plist.Count; ++i)
                    {
                        index = plist[i];
                        skItemInfo info = mDictSpecial[dictIndex[index]];
                        // X and Y record the phrase's start before the space shift and the icon,
                        // and the link underline starts from this X.
                        info.X = x;
                        info.Y = y;
                        int imgX, imgY;
                        // For phrases without an icon, IconBounds is not set here; its width stays
                        // zero and the icon drawing below is skipped.
                        if (info.IconImage != null)
                        {
                            info.IconBounds.Width = info.IconSize.Width;
                            info.IconBounds.Height = info.IconSize.Height;

                            imgX = 0;
                            imgY = 0;

                            info.IconBounds.X = x + imgX;
                            // Centres the icon vertically in the client area: a 30 px high label
                            // with a 16 px icon gives Y = 7.
                            info.IconBounds.Y = (int)((this.ClientRectangle.Height - (double)info.IconSize.Height) * 0.5);
                        }

                        Color textColor = info.TextColor;
                        // A phrase whose text begins with a space is shifted 2 px to the right.
                        if (mText.Substring(index).StartsWith(" "))
                        {
                            x += 2;
                        }
                        if (info.IconBounds.Width > 0)
                        {
                            g.DrawImage(info.IconImage, info.IconBounds);
                            x += info.IconBounds.Width;
                        }
                        string strInfoText = info.Text;
                        if (!String.IsNullOrEmpty(strInfoText))
                        {
                            SolidBrush brushTemp = new SolidBrush(textColor);
                            SizeF size = g.MeasureString(strInfoText, info.Font);                           
                            // Phrase text is drawn at y = h / 2 rather than at the padding row.
                            // For a 30 px client height and a 12 px font, h = 17 and the text top
                            // is at 8. TopRight and TopCenter use half the bottom padding instead.
                            int h = (ClientRectangle.Height - 1 - info.Font.Height);
                            if (info.TextAlign == ContentAlignment.TopRight ||
                                 info.TextAlign == ContentAlignment.TopCenter)
                            {
                                h = this.Padding.Bottom;
                            }

                            // The clickable area spans the full client height, from where the
                            // phrase text starts across its measured width.
                            info.SelBounds = new Rectangle(x, 0, (int)size.Width, ClientRectangle.Height);
                            g.DrawString(strInfoText, info.Font, brushTemp, new Rectangle(x, h / 2, (int)size.Width, (int)size.Height));
                            x += Convert.ToInt32(size.Width);

                            if (!String.IsNullOrEmpty(info.LinkUrl))
                            {
                                // The underline is placed near the bottom edge, while plain
                                // segments drawn after this link keep the text row y.
                                int lineY = this.Height - info.Font.Height - 4;
                                // The underline uses the phrase colour and spans the text width
                                // from info.X. For a 30 px high control and a 12 px font it sits
                                // at y = 14.
                                using (Pen pen = new Pen(brushTemp))
                                    g.DrawLine(pen, info.X, lineY, info.X + (int)size.Width, lineY);
                            }
                        }
                        else
                        {
                            // A phrase with no text is clickable over its icon. x has already
                            // moved past the icon, so the area starts at x minus the icon width.
                            info.SelBounds = new Rectangle(x - info.IconBounds.Width, 0, info.IconBounds.Width, ClientRectangle.Height);
                        }

                        // index now points just past the phrase in mText, because the key is the
                        // text found at that position.
                        index += info.Text.Length;
                        if (i + 1 < plist.Count)
                        {
                            // Only a real gap is drawn as plain text. If the next phrase starts
                            // inside this one, nothing is drawn between them and the next phrase
                            // follows at the current x.
                            if (plist[i + 1] > index)
                            {
                                // Plain text after a phrase gets the remaining width,
                                // ClientSize.Width - x - mRowDiff.
                                g.DrawString(mText.Substring(index, plist[i + 1] - index), this.mTextFont, brush, new Rectangle(x, y, ClientSize.Width - x - mRowDiff, ClientSize.Height), drawFormat);
                                SizeF size = g.MeasureString(mText.Substring(index, plist[i + 1] - index), this.mTextFont);
                                x += Convert.ToInt32(size.Width);
                            }
                        }
                        else
                        {
                            // Text after the last phrase is drawn only if any remains.
                            if (index < mText.Length)
                            {
                                g.DrawString(mText.Substring(index), this.mTextFont, brush, new Rectangle(x, y, ClientSize.Width - x - mRowDiff, ClientSize.Height), drawFormat);
                            }
                        }
                    }
                }
                else
                {
                    // Phrases are registered but none occurs in the text, so the whole text is
                    // drawn plain.
                    g.DrawString(mText, this.mTextFont, brush, new Rectangle(x, y, ClientSize.Width - x - mRowDiff, ClientSize.Height), drawFormat);
                }
            }
        }

        /// <summary>
        /// 自动适应大小
        /// </summary>
        public virtual void AutoLayout(Graphics g = null)
        {
            // Keeps the current width and sets the client height to what CalcH says the text needs
            // at ClientSize.Width - mRowDiff.
            if (!this.mAutoHeight)
                return;

            // A Graphics passed in is used as it is and left to the caller. One created here is
            // disposed and followed by a repaint.
            bool isG = g == null ? true : false;

            if (isG)
                g = this.CreateGraphics();

            skSize = new Size(this.ClientSize.Width, CalcH(g, this.skText, this.ClientSize.Width - mRowDiff));

            if (isG)
            {
                g.Dispose();
                this.Invalidate();
            }
        }

        /// <summary>
        /// The empty override replaces the base class's version, so the label's height comes from
        /// AutoLayout.
        /// </summary>
        public override void AdjustSize()
        {
        }

        /// <summary>
        /// Text, Font and ForeColor set the way of plain controls are the label's text, font and
        /// colour.
        /// </summary>
        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            // Skipping unchanged text avoids a second layout pass. The skText setter does not
            // write back to Text.
            if (mText != base.Text)
                skText = base.Text;
        }

        protected override void OnFontChanged(EventArgs e)
        {
            base.OnFontChanged(e);
            // Affects plain text only; phrase fonts stay as they were. No AutoLayout runs, so the
            // height catches up on the next text change.
            mTextFont = this.Font;
            Invalidate();
        }

        protected override void OnForeColorChanged(EventArgs e)
        {
            base.OnForeColorChanged(e);
            // Phrases keep the colour they were created with.
            mTextColor = this.ForeColor;
            Invalidate();
        }

        /// <summary>
        /// How the label lays out its content; None draws the text as it is.
        /// </summary>
        public enum LabelDrawType
        {
            None
        }

        /// <summary>
        /// Scroll bar of the label's item list.
        /// </summary>
        public class skScrollInfo
        {
            /// <summary>Opacity of the bar, 0 (hidden) to 255.</summary>
            public int Opacity = 255;
        }

        /// <summary>
        /// The label's item list as the designers reach it: its vertical scroll bar.
        /// </summary>
        public class skInvokeListBox
        {
            public readonly skScrollInfo VScroll = new skScrollInfo();
        }

        private LabelDrawType mDrawType;
        private bool mAllowMultiLanguageSupport;
        private bool mDrawLayoutAtDesignTime;
        private skTextAlign mItemsHAlign;
        private bool mReadOnly;
        private bool mRemoveBlankLine;
        /// <summary>
        /// Created once and exposed through UI_InvokeListBox.
        /// </summary>
        private readonly skInvokeListBox mInvokeListBox = new skInvokeListBox();

        public LabelDrawType DrawType
        {
            get { return mDrawType; }
            set { mDrawType = value; Invalidate(); }
        }

        public bool AllowMultiLanguageSupport
        {
            get { return mAllowMultiLanguageSupport; }
            set { mAllowMultiLanguageSupport = value; }
        }

        public bool DrawLayoutAtDesignTime
        {
            get { return mDrawLayoutAtDesignTime; }
            set { mDrawLayoutAtDesignTime = value; }
        }

        public skTextAlign ItemsHAlign
        {
            get { return mItemsHAlign; }
            set { mItemsHAlign = value; Invalidate(); }
        }

        /// <summary>
        /// Extra space between lines, in pixels; the same as the row spacing.
        /// </summary>
        public float LineSpacing
        {
            get { return mLineSpace; }
            // The value is rounded with Math.Round, which rounds halves to even, so 2.5 becomes 2
            // and 3.5 becomes 4. Unlike skLineSpace, this setter also re-fits the height.
            set { mLineSpace = (int)Math.Round(value); AutoLayout(); Invalidate(); }
        }

        /// <summary>
        /// When true, the label's phrases do not react to clicks.
        /// </summary>
        public bool ReadOnly
        {
            get { return mReadOnly; }
            // Checked in OnMouseUp only; the hand cursor over links still appears.
            set { mReadOnly = value; }
        }

        /// <summary>
        /// Whether empty lines should be dropped; kept for the designers that set it.
        /// </summary>
        public bool RemoveBlankLine
        {
            get { return mRemoveBlankLine; }
            set { mRemoveBlankLine = value; Invalidate(); }
        }

        /// <summary>
        /// Hidden from the property grid.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        public skInvokeListBox UI_InvokeListBox
        {
            get { return mInvokeListBox; }
        }

        private bool mDropDownButtonVisble;

        /// <summary>
        /// True while the label's drop-down is shown; the label then takes its check colour.
        /// </summary>
        public bool DropDownButtonVisble
        {
            get { return mDropDownButtonVisble; }
            set
            {
                // While this is true, GetTextColor returns the check colour even when the label is
                // hovered.
                mDropDownButtonVisble = value;
                Invalidate();
            }
        }

        /// <summary>
        /// True while the mouse is over the label.
        /// </summary>
        protected bool IsHover
        {
            get { return mMouseState == skMouseState.MouseHover; }
        }

        /// <summary>
        /// The size of the label's client area; setting it resizes the label.
        /// </summary>
        protected Size skSize
        {
            get { return this.ClientSize; }
            set
            {
                // Assigns only on a change, so setting an equal size does not resize the control.
                if (this.ClientSize != value)
                    this.ClientSize = value;
            }
        }

        /// <summary>
        /// Height the text needs when wrapped to the width, with the padding and row spacing.
        /// </summary>
        protected int CalcH(Graphics g, string text, int width)
        {
            // Empty text or a non-positive width gives one font line plus the vertical padding. A
            // 12 px font with 3 px top and bottom padding yields 18.
            if (string.IsNullOrEmpty(text) || width <= 0)
                return this.Padding.Vertical + mTextFont.Height;
            // Measurement uses mTextFont only, so phrases in other fonts and icons do not change
            // the height.
            Size size = skGuiHelper.MeasureString(g, text, mTextFont, width, mRowDiff);
            return size.Height + this.Padding.Vertical;
        }

        /// <summary>
        /// Returns the first phrase, in dictionary order, whose rectangles from the last paint
        /// contain the point, or null. The icon rectangle counts only for phrases without a link;
        /// SelBounds counts for every phrase.
        /// </summary>
        private skItemInfo HitTest(Point a)
        {
            foreach (KeyValuePair<string, skItemInfo> item in mDictSpecial)
            {
                if ((string.IsNullOrEmpty(item.Value.LinkUrl) && item.Value.IconBounds.Contains(a)) || item.Value.SelBounds.Contains(a))
                {
                    return item.Value;
                }
            }
            return null;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            skItemInfo item = HitTest(e.Location);
            // Only link phrases get the hand cursor; other phrases are clickable but keep the
            // default cursor.
            if (item != null && !String.IsNullOrEmpty(item.LinkUrl))
            {
                this.Cursor = Cursors.Hand;
            }
            else
            {
                this.Cursor = Cursors.Default;
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            // Stored even when null, so a press outside every phrase prevents a click on release.
            mMouseDownItem = HitTest(e.Location);
        }
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);

            skItemInfo upItem = HitTest(e.Location);
            // A click needs the same phrase under both press and release, with the label enabled
            // and not ReadOnly.
            if (mMouseDownItem == upItem && this.Enabled && !mReadOnly && upItem!=null)
            {
                // ItemClick is raised before LinkClicked.
                if (this.ItemClick != null)
                    this.ItemClick(this, upItem);
                // A phrase with a link also raises LinkClicked, with the link as its data.
                if (!string.IsNullOrEmpty(upItem.LinkUrl) && this.LinkClicked != null)
                {
                    // The link carries the phrase's IndexStart and Len as its start and length,
                    // and LinkUrl as its data.
                    LinkLabel.Link link = new LinkLabel.Link(upItem.IndexStart, upItem.Len, upItem.LinkUrl);
                    this.LinkClicked(this, new LinkLabelLinkClickedEventArgs(link, e.Button));
                }
            }

        }
    }
}
