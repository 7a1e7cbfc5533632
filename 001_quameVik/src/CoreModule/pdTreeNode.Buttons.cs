/*
 * Gives tree nodes their row behaviour: defaults, expand helpers, full-path building, visibility
 * rules and a strip of small action buttons drawn along the node's right edge. Each ShowButton
 * property creates its button lazily through CreateButton, which registers it in mButtons and
 * hooks its click and visibility events. AutoLayoutButton only invalidates the row, while
 * AutoLayoutButtonInternal works out the real button positions, right to left, from the padding
 * that GetPadding derives from level, indent and expander width. Button clicks come back through
 * Button_Click, which raises the node's button-click event tagged with the button kind.
 */
namespace quameVik.CoreModule
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Drawing;
    using System.Drawing.Drawing2D;
    using System.Runtime.CompilerServices;
    using System.Text;
    using System.Threading;
    using System.Windows.Forms;
    using quameVik.CoreFoundation;

    public partial class pdTreeNode : skTableRow
    {
        /// <summary>
        /// Stores the owning tree view; the other constructors do not set mTreeView, so
        /// TreeView-dependent members such as FullPath and the indent in GetPadding rely on it
        /// being set some other way.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal pdTreeNode(pdTreeView treeView) : this()
        {
            ModuleInit.Init();
            mTreeView = treeView;
        }

        /// <summary>
        /// The shorter overloads below all forward to the five-argument constructor, filling in an
        /// empty key and false for isLabel and showPlusMinus where they are not given.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public pdTreeNode(string key, string text, Color foreColor) : this(key, text, foreColor, false, false)
        {
            ModuleInit.Init();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public pdTreeNode(string key, string text, Color foreColor, bool isLabel) : this(key, text, foreColor, isLabel, false)
        {
            ModuleInit.Init();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public pdTreeNode(string text, Color foreColor) : this("", text, foreColor, false, false)
        {
            ModuleInit.Init();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public pdTreeNode(string text, Color foreColor, bool isLabel) : this("", text, foreColor, isLabel, false)
        {
            ModuleInit.Init();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public pdTreeNode(string text, Color foreColor, bool isLabel, bool showPlusMinus) : this("", text, foreColor, isLabel, showPlusMinus)
        {
            ModuleInit.Init();
        }

        /// <summary>
        /// Does the full setup: a long block of general cell defaults, then tree-specific values
        /// that overwrite several of them, then event wiring and the child collection.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public pdTreeNode(string key, string text, Color foreColor, bool isLabel, bool showPlusMinus)
        {
            ModuleInit.Init();
            // The fields from here to mTimerInterval are generic cell defaults; some of them
            // (padding, radio images, alignment, background colours, expander icon and size) are
            // set again further down for tree nodes, and the later assignment is the one that
            // takes effect.
            mRedDotEnable = true;
            mCanCollapse = true;
            mFullPathSeparator = "";
            IsVisible = -1;
            RowIndex = -1;
            mButtonDiff = 5;
            mButtons = new List<skCell>();
            mShowDebugDraw = true;
            Padding = Padding.Empty;
            Margin = Padding.Empty;
            mToolTip = string.Empty;
            mReplaceToolTip = true;
            mMousePosition = Point.Empty;
            mCaretSize = Size.Empty;
            mCaretLocation = Point.Empty;
            mSuperviewReceiveMessage = true;
            mBackgroundColor = Color.White;
            mBackgroundColorShadow = Color.Empty;
            mLastSize = Size.Empty;
            mLastLocation = Point.Empty;
            mLastLocationInWindow = Point.Empty;
            mBackgroundImageState = skImageState.OneState;
            mSplit = skSplit.Empty;
            mLineBreakMode = skLineBreakMode.TailTruncation;
            Enabled = true;
            mBorderStrokeColor = Color.FromArgb(192, 192, 192);
            mBorderStrokeColorHover = Color.Empty;
            mBorderStrokeColorDown = Color.Empty;
            mBorderStrokeColorCheck = Color.Empty;
            mBorderFillColor = Color.Empty;
            mBorderFillColorHover = Color.Empty;
            mBorderFillColorDown = Color.Empty;
            mBorderFillColorCheck = Color.Empty;
            mBorderCornerColor = Color.Empty;
            mBorderRadius = skBorderRadius.Empty;
            mBorderWidth = 1;
            mBorderPadding = Padding.Empty;
            mBorderDashStyle = DashStyle.Dash;
            mTriangleWidth = 12;
            mTriangleHeight = 5;
            mTrianglePlacecCorner = 15;
            mGroupName = string.Empty;
            mSystemCheck = MyResource.GetImage(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(564990), RotateFlipType.RotateNoneFlipNone, false);
            mSystemUncheck = MyResource.GetImage(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(565026), RotateFlipType.RotateNoneFlipNone, false);
            mRadioCheck = MyResource.GetImage(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(565062), RotateFlipType.RotateNoneFlipNone, false);
            mRadioUncheck = MyResource.GetImage(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(565098), RotateFlipType.RotateNoneFlipNone, false);
            mRadioUncheckHover = MyResource.GetImage(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(565134), RotateFlipType.RotateNoneFlipNone, false);
            mUpToDownWhenCenter = true;
            mIconBeforeText = true;
            mText = string.Empty;
            mTextColor = Color.Black;
            mTextColorHover = Color.Black;
            mTextColorDown = Color.Black;
            mTextColorDisable = Color.Gray;
            mTextColorCheck = Color.Black;
            mTextColorCheckHover = Color.Black;
            mTextColorCheckDown = Color.Black;
            mTextColorCheckDisable = Color.Gray;
            mTextFont = MyFont.DefaultFont;
            mTextAlign = ContentAlignment.MiddleCenter;
            mLineWidth = 30;
            mLineHeight = 6;
            mLineRadius = new skBorderRadius(3);
            mBackgroundColorCheck = Color.Empty;
            mBackgroundColorHover = Color.Empty;
            mBackgroundColorDown = Color.Empty;
            mIconBorderRadius = skBorderRadius.Empty;
            mIconBorderStrokeColor = Color.Gray;
            mIconBorderStrokeColorHover = Color.Empty;
            mIconBorderStrokeColorDown = Color.Empty;
            mIconBorderStrokeColorCheck = Color.Empty;
            mIconBorderFillColor = Color.Empty;
            mIconBorderFillColorHover = Color.Empty;
            mIconBorderFillColorDown = Color.Empty;
            mIconBorderFillColorCheck = Color.Empty;
            mShowIcon = true;
            mIconState = skImageState.OneState;
            mIconSize = Size.Empty;
            mIconShadowSplit = new skSplit(10);
            mIconShadow = MyResource.GetImage(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(565182), RotateFlipType.RotateNoneFlipNone, false);
            mIconShadowOffset = Point.Empty;
            mIconShadowSize = Size.Empty;
            mIconAlign = skImageAlignment.Center;
            mIconOffset = Point.Empty;
            mIconRect = Rectangle.Empty;
            mTextRect = Rectangle.Empty;
            mIconCornerOffset = Point.Empty;
            mIconCornerSize = Size.Empty;
            mIconCornerAlign = skImageAlignment.BottomRight;
            mIconPlaceText = 2;
            mMorePlaceText = 5;
            mCanCheckedCancel = true;
            mIconCloseState = skImageState.OneState;
            mIconClosePlaceText = 3;
            mIconCloseSize = Size.Empty;
            mIconCloseRect = Rectangle.Empty;
            mIconMoreIsExpand = true;
            mIconMoreSize = new Size(8, 14);
            mIconMoreState = skImageState.OneState;
            mIconMoreRect = Rectangle.Empty;
            mIconMoreAlign = skImageAlignment.Right;
            mIconMoreLineColor = Color.Empty;
            mIconMoreLineColorHover = Color.Empty;
            mIconMoreLineWidth = 1;
            mIconToolTipSize = Size.Empty;
            mIconToolTipPlaceText = 3;
            mTextTip = string.Empty;
            mToolTipOnButton = string.Empty;
            mToolTipCheck = string.Empty;
            mToolTipColor = Color.Gray;
            mToolTipBackgroundColor = Color.Empty;
            mToolTipFont = MyFont.DefaultFontCellProgress;
            mToolTipAlign = ContentAlignment.MiddleCenter;
            mTextPlaceTip = 3;
            mShadowColor = Color.FromArgb(22, 74, 160);
            mShadowOffset = new Point(1, 1);
            mBadgeColor = Color.Black;
            mBadgeColorSelect = Color.Empty;
            mBadgeBackgroundColor = Color.Empty;
            mBadgeBackgroundColorSelect = Color.Empty;
            mBadgeFont = MyFont.CreateFont(10f, false, false);
            mBadgeNumberString = string.Empty;
            mBadgeNumberOffset = Point.Empty;
            mBadgeImage = MyResource.GetImage(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(565216), RotateFlipType.RotateNoneFlipNone, false);
            mBadgeSplit = new skSplit(6, 0, 6, 0);
            mBadgeBackgroundRaduis = new skBorderRadius(5);
            mBadgeBackgroundDiff = 3;
            mRedDot = MyResource.GetImage(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(565254), RotateFlipType.RotateNoneFlipNone, false);
            mImageNew = MyResource.GetImage(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(565288), RotateFlipType.RotateNoneFlipNone, false);
            mTimerInterval = 1000;
            // Final padding is 5 pixels left and right, none vertically; GetPadding adds
            // indentation on top of Padding.Left.
            Margin = Padding.Empty;
            Padding = new Padding(5, 0, 5, 0);
            Name = key;
            // The showPlusMinus argument is not read anywhere in this body.
            IsLabel = isLabel;
            mText = text;
            mTextColor = foreColor;
            // Radio style is kept, but the three radio images loaded above are cleared right away,
            // so the node carries the style with no radio images set.
            mButtonStyle = skButtonStyle.Radio;
            mRadioCheck = null;
            mRadioUncheck = null;
            mRadioUncheckHover = null;
            mIconBeforeText = true;
            mUpToDownWhenCenter = false;
            mIconAlign = skImageAlignment.Left;
            mTextAlign = ContentAlignment.MiddleLeft;
            mToolTipAlign = ContentAlignment.MiddleLeft;
            // Background colours come from static pdTreeView values, so every node shares the
            // tree's leave, check and hover colours.
            mBackgroundColor = pdTreeView.ColorLeave;
            mBackgroundColorCheck = pdTreeView.ColorCheck;
            mBackgroundColorHover = pdTreeView.ColorHover;
            mBackgroundImage = null;
            mBackgroundImageCheck = null;
            mBackgroundImageState = skImageState.OneState;
            // The expander (the "more" icon) starts hidden with a 10x10 size and two images for
            // the collapsed and expanded states; setting CanCollapse turns it on.
            mShowIconMore = false;
            mIconMoreAlign = skImageAlignment.Left;
            mIconMoreSize = new Size(10, 10);
            mIconMore = MyResource.GetImage(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568926), RotateFlipType.RotateNoneFlipNone, false);
            mIconMoreExpand = MyResource.GetImage(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568966), RotateFlipType.RotateNoneFlipNone, false);
            mIconMoreState = skImageState.OneState;
            // Expander clicks and row clicks are routed to this node's own handlers, wired here
            // once per node.
            MoreClick += new EventHandler(pdTreeNode_MoreClick);
            Click += new EventHandler(pdTreeNode_Click);
            // The child collection is given this node as its owner so that added children can find
            // their parent.
            pdTreeNodeCollection a = new pdTreeNodeCollection(this);
            mNodes = a;
        }

        /// <summary>
        /// Label and read-only nodes are never interactive, whatever Enabled says; otherwise
        /// Enabled decides.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual bool CheckEnable()
        {
            if (IsLabel)
            {
                return false;
            }

            if (mReadOnly)
            {
                return false;
            }

            return Enabled;
        }

        /// <summary>
        /// Builds the effective padding: the left side grows by NodeDiff, by the level indent, and
        /// by the expander width only when the indent is too narrow to hold the expander. Top,
        /// right and bottom stay as in Padding.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual Padding GetPadding()
        {
            int left = Padding.Left + NodeDiff;
            int num4 = 0;
            int num5 = 0;
            if (TreeView != null)
            {
                // Without a tree view the indent stays 0, so a detached node is laid out as if at
                // level 0.
                num4 = Level * TreeView.Indent;
            }

            if (mShowIconMore)
            {
                // The expander image strip is split by its state count to get one frame's width,
                // plus 3 pixels of gap.
                num5 = (mIconMoreSize.Width / (int) mIconMoreState) + 3;
            }

            // If the expander term is 13 and the indent is 0 (level 0), num is 13; at level 2 with
            // an indent of 16 the indent is 32, which is not less than 13, so num is 32 and the
            // expander sits inside the indent.
            int num = (num4 < num5) ? (num5 + num4) : num4;
            return new Padding(left + num, Padding.Top, Padding.Right, Padding.Bottom);
        }

        /// <summary>
        /// Releases what the node owns: the update thread, if one was ever created, and every
        /// button cell made by CreateButton.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
            if (disposing)
            {
                if (mUpdateThread != null)
                {
                    mUpdateThread.Dispose();
                }

                // A failure while disposing one button is logged rather than thrown, and the
                // buttons after it in the list are then not disposed.
                try
                {
                    foreach (skCell cell in mButtons)
                    {
                        if (cell != null)
                        {
                            cell.Dispose(disposing);
                        }
                    }
                }
                catch (Exception exception)
                {
                    Common.LogException(exception, qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(569004));
                }
            }

        }

        /// <summary>
        /// Walks up from the parent and expands each ancestor, stopping before the root node, which
        /// is never expanded here, or at a null parent.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void ExpandParent()
        {
            pdTreeNode treeNode;
            for (treeNode = this.Parent; (treeNode != null) && !treeNode.IsRoot; treeNode = treeNode.Parent)
            {
                treeNode.Expand();
            }
        }

        /// <summary>
        /// Expand and ExpandAll both go through FireItemExpanding and differ only in the flag they
        /// pass.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Expand()
        {
            FireItemExpanding(true);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void ExpandAll()
        {
            FireItemExpanding(false);
        }

        /// <summary>
        /// Builds the node's path through RecursiveSetFullPath, using the separator set on the
        /// owning tree view.
        /// </summary>
        [Browsable(false)]
        public string FullPath
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                // A node that is not in a tree has no separator to use, so asking for its path
                // throws.
                if (TreeView == null)
                {
                    throw new InvalidOperationException(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(495082));
                }

                StringBuilder path = new StringBuilder();
                RecursiveSetFullPath(path, TreeView.PathSeparator);
                return path.ToString();
            }
        }

        public bool RenameEnable
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mRenameEnable;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mRenameEnable = value;
            }
        }

        /// <summary>
        /// Turning collapse on or off also shows or hides the expander icon, which in turn changes
        /// the left padding GetPadding returns.
        /// </summary>
        public bool CanCollapse
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mCanCollapse;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mCanCollapse = value;
                mShowIconMore = value;
            }
        }

        /// <summary>
        /// Gap in pixels between neighbouring buttons and before the close icon; changing it asks
        /// for a new layout.
        /// </summary>
        public int ButtonDiff
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mButtonDiff;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mButtonDiff = value;
                AutoLayoutButton();
            }
        }

        /// <summary>
        /// Each ShowButton property follows the same pattern: the getter reports false while the
        /// button was never created, and the setter creates the button only when it is first shown.
        /// </summary>
        public bool ShowButtonRefresh
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                if (btnRefresh != null)
                {
                    return btnRefresh.Visible;
                }

                return false;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                // Setting false on a button that was never created does nothing, so hiding never
                // creates a cell; once created, the button is only hidden, never removed.
                if ((value || (btnRefresh != null)))
                {
                    if (btnRefresh == null)
                    {
                        btnRefresh = CreateButton<skCellPictureBox>(pdTreeButton.Refresh);
                    }
                    btnRefresh.Visible = value;
                }
            }
        }

        public bool ShowButtonBattery
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                if (btnBattery != null)
                {
                    return btnBattery.Visible;
                }

                return false;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if ((value || (btnBattery != null)))
                {
                    if (btnBattery == null)
                    {
                        // The battery button is the only one built as a battery bar;
                        // AutoLayoutButtonInternal never resizes it from an image.
                        btnBattery = CreateButton<skCellBatteryBar>(pdTreeButton.Battery);
                    }
                    btnBattery.Visible = value;
                }
            }
        }

        public bool ShowButtonConnecting
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                if (btnConnecting != null)
                {
                    return btnConnecting.Visible;
                }

                return false;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if ((value || (btnConnecting != null)))
                {
                    if (btnConnecting == null)
                    {
                        btnConnecting = CreateButton<skCellPictureBox>(pdTreeButton.Connecting);
                    }
                    btnConnecting.Visible = value;
                }
            }
        }

        public bool ShowButtonDisconnect
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                if (btnDisconnect != null)
                {
                    return btnDisconnect.Visible;
                }

                return false;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if ((value || (btnDisconnect != null)))
                {
                    if (btnDisconnect == null)
                    {
                        btnDisconnect = CreateButton<skCellBorder>(pdTreeButton.Disconnect);
                    }
                    btnDisconnect.Visible = value;
                }
            }
        }

        public bool ShowButtonLock
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                if (btnLock != null)
                {
                    return btnLock.Visible;
                }

                return false;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if ((value || (btnLock != null)))
                {
                    if (btnLock == null)
                    {
                        btnLock = CreateButton<skCellBorder>(pdTreeButton.Lock);
                    }
                    btnLock.Visible = value;
                }
            }
        }

        public bool ShowButtonSafe
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                if (btnSafe != null)
                {
                    return btnSafe.Visible;
                }

                return false;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if ((value || (btnSafe != null)))
                {
                    if (btnSafe == null)
                    {
                        btnSafe = CreateButton<skCellBorder>(pdTreeButton.Safe);
                    }
                    btnSafe.Visible = value;
                }
            }
        }

        public bool ShowButtonOK
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                if (btnOK != null)
                {
                    return btnOK.Visible;
                }

                return false;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if ((value || (btnOK != null)))
                {
                    if (btnOK == null)
                    {
                        btnOK = CreateButton<skCellBorder>(pdTreeButton.OK);
                    }
                    btnOK.Visible = value;
                }
            }
        }

        public bool ShowButtonAdd
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                if (btnAdd != null)
                {
                    return btnAdd.Visible;
                }

                return false;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if ((value || (btnAdd != null)))
                {
                    if (btnAdd == null)
                    {
                        btnAdd = CreateButton<skCellBorder>(pdTreeButton.Add);
                    }
                    btnAdd.Visible = value;
                }
            }
        }

        public bool ShowButtonDelete
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                if (btnDelete != null)
                {
                    return btnDelete.Visible;
                }

                return false;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if ((value || (btnDelete != null)))
                {
                    if (btnDelete == null)
                    {
                        btnDelete = CreateButton<skCellBorder>(pdTreeButton.Delete);
                    }
                    btnDelete.Visible = value;
                }
            }
        }

        /// <summary>
        /// While the node is not in a collection or not attached to a grid it always reports
        /// visible, and changes to visibility are ignored.
        /// </summary>
        public override bool Visible
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                if ((mOwnerNodes == null) || (this.DataGridView == null))
                {
                    return true;
                }

                return base.Visible;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                // Only acts on a real change; comparing with the current value avoids pushing the
                // same state to the base row again.
                if (((mOwnerNodes != null) && (this.DataGridView != null)) && (Visible != value))
                {
                    skTableView skTableView = base.Table;
                    // When the table hides groups, a group row is forced hidden even if true was
                    // requested.
                    if (((skTableView != null) && !skTableView.skGroupVisible) && IsGroup)
                    {
                        base.Visible = false;
                    }
                    else
                    {
                        base.Visible = value;
                    }
                }
            }
        }

        /// <summary>
        /// While this is true, AutoLayoutButtonInternal does no work; clearing it asks for a
        /// relayout so that changes made during the suspension show up.
        /// </summary>
        public virtual bool IsSuspendLayout
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mSuspendLayout;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                mSuspendLayout = value;
                if (!value)
                {
                    AutoLayoutButton();
                }
            }
        }

        /// <summary>
        /// Only marks the row for repaint through Invalidate; the actual positions are computed by
        /// AutoLayoutButtonInternal, so a batch of button changes costs a single layout.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void AutoLayoutButton()
        {
            Invalidate();
        }

        /// <summary>
        /// Places the visible buttons right to left inside the padded client area and centres each
        /// one vertically. Nothing happens while layout is suspended or the client area is empty.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void AutoLayoutButtonInternal()
        {
            Rectangle clientRectangle;
            if (!IsSuspendLayout)
            {
                clientRectangle = ClientRectangle;
                if(!clientRectangle.IsEmpty)
                {
                    Padding padding = GetPadding();
                    // Layout starts at the inner right edge; if Right is 200 and the right padding
                    // is 5, x starts at 195.
                    int x = clientRectangle.Right - padding.Right;
                    int y = clientRectangle.Top + padding.Top;
                    int height = clientRectangle.Height - padding.Vertical;
                    // Room for the close icon is kept at the far right, but only when it is shown,
                    // has a size and has an image.
                    if (mShowIconClose && !mIconCloseSize.IsEmpty && mIconClose != null)
                    {
                        x = (x - ButtonDiff) - mIconCloseSize.Width;
                    }

                    // Sorting a copy leaves mButtons in creation order while laying the buttons
                    // out in pdTreeButtonCompare order.
                    List<skCell> l = new List<skCell>();
                    l.AddRange(mButtons);
                    l.Sort(new pdTreeButtonCompare());
                    try
                    {
                        foreach (skCell cell in l)
                        {
                            // Hidden buttons take no space, so the visible ones close up against
                            // each other.
                            if (cell.Visible)
                            {
                                // A cell is sized from its image only when it has no size yet or
                                // is set to auto-size from its background; battery bars always
                                // keep their own size.
                                if (!(cell is skCellBatteryBar) && (cell.skAutoSizeByBackgroudImage || cell.Size.IsEmpty))
                                {
                                    // A picture box prefers its Image's size; without one it falls
                                    // back to one frame of its background strip.
                                    if (cell is skCellPictureBox)
                                    {
                                        skCellPictureBox box = cell as skCellPictureBox;
                                        if (box.Image != null)
                                        {
                                            box.Size = box.Image.Size;
                                        }
                                        else if (cell.skBackgroundImage != null)
                                        {
                                            Size s = cell.skBackgroundImage.Size;
                                            // The background strip holds one frame per image
                                            // state, so its width is divided by the state count to
                                            // get one frame's width.
                                            cell.Size = new Size(s.Width / ((int) cell.skBackgroundImageState), s.Height);
                                        }
                                    }
                                    else if (cell.skBackgroundImage != null)
                                    {
                                        Size a = cell.skBackgroundImage.Size;
                                        cell.Size = new Size(a.Width / ((int) cell.skBackgroundImageState), a.Height);
                                    }
                                }

                                // Each button sits ButtonDiff to the left of the previous one;
                                // with x at 195, a gap of 5 and a 16-pixel button, the button
                                // lands at x = 174, the next position to its left.
                                x = (x - ButtonDiff) - cell.Width;
                                // Vertical centring inside the padded height: a 20-pixel row and a
                                // 16-pixel button give an offset of 2 below the top padding.
                                cell.Location = new Point(x, y + ((height - cell.Height) / 2));
                            }
                        }
                    }
                    catch (Exception exception)
                    {
                        // An exception stops the layout partway through; it is logged, and buttons
                        // not yet reached keep their old positions.
                        Common.LogException(exception, qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568564));
                    }

                    l.Clear();
                }
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void Button_VisibleChanged(object sender, EventArgs e)
        {
            AutoLayoutButton();
        }

        /// <summary>
        /// Raises the node's button-click event with this node in the arguments and the button kind
        /// read from the tag that CreateButton stored; the clicked cell is passed as sender.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void Button_Click(object sender, EventArgs e)
        {
            pdTreeViewArgs args = new pdTreeViewArgs(this);
            // The sender is cast to skCellBorder to reach skTagEx.
            args.Button = (pdTreeButton) ((skCellBorder) sender).skTagEx;
            // The handler is copied to a local before the null check, so an unsubscribe between
            // the check and the call cannot cause a null call.
            EventHandler<pdTreeViewArgs> handler = mButtonClickEvent;
            if (handler != null)
            {
                handler(sender, args);
            }
        }

        /// <summary>
        /// Makes a button cell of type T with a transparent single-state background, ties it to
        /// this row and tags it with its kind. Its click and visibility changes are routed back to
        /// this node.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private T CreateButton<T>(pdTreeButton button) where T: skCell
        {
            T local = Activator.CreateInstance<T>();
            // Setting Row ties the cell to this node's row.
            local.Row = this;
            local.skBackgroundColor = Color.Transparent;
            local.skBackgroundImageAlign = skImageAlignment.Center;
            local.skBackgroundImageState = skImageState.OneState;
            local.skSplit = skSplit.Empty;
            local.skTagEx = button;
            // A show or hide on the button then triggers a relayout on its own, which the
            // ShowButton setters depend on.
            local.VisibleChanged += new EventHandler(Button_VisibleChanged);
            local.Click += new EventHandler(Button_Click);
            string str = string.Empty;
            // Chooses the image resource from the button kind; the listed kinds use fixed resource
            // names.
            switch ((int) button)
            {
                case 1:
                    str = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568638);
                    break;

                case 4:
                    str = "";
                    break;

                case 5:
                    str = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568796);
                    break;

                case 6:
                    str = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568672);
                    break;

                case 7:
                    str = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568724);
                    break;

                case 8:
                    str = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568768);
                    break;

                case 9:
                    str = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568824);
                    break;

                // This kind uses a four-state image strip, so layout divides its background width
                // by four to get one frame.
                case 11:
                    local.skBackgroundImageState = skImageState.FourState;
                    str = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568848);
                    break;

                // Any kind not listed takes its resource name from its lowercased enum name put
                // into a format string.
                default:
                    str = string.Format(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568880), button.ToString().ToLower());
                    break;
            }

            // Picture boxes show the image as their foreground Image with no background. Other
            // cells, except battery bars, show it as their background image. Battery bars never
            // show the loaded image.
            Image image = MyResource.GetImage(str, RotateFlipType.RotateNoneFlipNone, false);
            if (local is skCellPictureBox)
            {
                skCellPictureBox box = local as skCellPictureBox;
                box.skBackgroundColor = Color.Transparent;
                box.skBackgroundImage = null;
                box.Image = image;
            }
            else if (!(local is skCellBatteryBar))
            {
                local.skBackgroundImage = image;
            }

            // With an image, the cell starts at the image's full size; for the four-state strip
            // that is all four frames wide until layout resizes it to one frame.
            if (image != null)
            {
                local.Size = image.Size;
            }

            // Once added to mButtons, the button is included in layout and is disposed with the
            // node.
            mButtons.Add(local);
            AutoLayoutButton();
            return local;
        }
    }
}
