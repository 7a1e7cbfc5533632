/*
 * A WinForms tree-node control built on a radio-button base, where each node is itself a control
 * with a parent link, an owned child collection and a cached reference to its tree view. Expand
 * and collapse go through ExpandNode and CollapseNode, which raise cancellable Before events and
 * After events, then recursively show or hide child controls and ask the tree view to relayout.
 * Optional status buttons are created lazily the first time they are shown, kept in mButtons, and
 * placed right to left by AutoLayoutButton whenever visibility, spacing or layout suspension
 * changes. Clicks pass through OnClick, which uses tick counts to spot double clicks and to start
 * inline renaming in a text box whose Validating and LostFocus handlers commit through
 * CommitRename.
 */
namespace quameVik.CoreModule
{
	using System;
	using System.Collections.Generic;
	using System.ComponentModel;
	using System.Reflection;
	using System.Runtime.CompilerServices;
	using System.Drawing;
	using System.Windows.Forms;
	using System.Text;

	///<summary>
	/// TreeView的節點控件
	///</summary>
	[DefaultMember("NodeText")]
	[ToolboxItem(false)]
	public partial class skTreeNode : skRadioButton
	{
		#region 事件定义
		/// <summary>
		/// Raised for the lazily created side buttons, with the kind read from the button's
		/// skTagEx, and also for the expand icon, where Button is More.
		/// </summary>
		public event EventHandler<skTreeViewArgs> ButtonClick;

		/// <summary>
		/// Handlers may set Cancel on the args to stop the expansion; AfterExpand is then not
		/// raised.
		/// </summary>
		public event EventHandler<skTreeViewArgs> BeforeExpand;

		public event EventHandler<skTreeViewArgs> AfterExpand;

		public event EventHandler<skTreeViewArgs> BeforeCollapse;

		public event EventHandler<skTreeViewArgs> AfterCollapse;

		/// <summary>
		/// Raised by CommitRename with the new and old text; setting Cancel puts the old text back
		/// in the box and skips TreeNodeAfterEdited.
		/// </summary>
		public event EventHandler<skTreeViewArgs> TreeNodeTextValidating;

		public event EventHandler TreeNodeTextChanged;

		/// <summary>
		/// Raised at the end of a commit or discard, with a flag that is true when the edit was
		/// discarded; not raised when a validating handler cancels.
		/// </summary>
		public event EventHandler<skTreeViewArgs> TreeNodeAfterEdited;

		/// <summary>
		/// Raised from OnClick when two clicks fall within the system double-click time, after any
		/// rename or toggle that the double click triggered.
		/// </summary>
		public event EventHandler TreeNodeDoubleClick;

		#endregion
		#region "属性"

		/// <summary dynamicsummary="False">
		/// 树控件
		/// </summary>
		[Browsable(false)]
		public skTreeView TreeView
		{
			// Resolved lazily: when no view is cached, walks mParent up to the root and copies the
			// root's mTreeView into this node. A null result is not cached as found, so the walk
			// repeats on the next call until the root has a view.
			[MethodImpl(MethodImplOptions.NoInlining)]
			get {
				if (mTreeView == null) {
					skTreeNode root = this;
					while (root.mParent != null) {
						root = root.mParent;
					}
					mTreeView = root.mTreeView;
				}
				return mTreeView;
			}
		}

		/// <summary>
		/// 如果节点带有子节点,单击后是否展开子节点
		/// </summary>
		public bool ClickAsExpand
		{
			// When true, OnNodeClick toggles expansion on a single click, except for labels and
			// read-only nodes.
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mClickAsExpand; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set { mClickAsExpand = value; }
		}

		/// <summary>
		/// 自定义高度
		/// </summary>
		public int CustomHeight
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mCustomHeight; }
			// Zero and negative values are stored as 0, so setting -5 leaves CustomHeight at 0.
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (value <= 0)
				{
					value = 0;
				}
				mCustomHeight = value;
			}
		}

		/// <summary>
		/// 节点与子节点之间的间隔值
		/// </summary>
		public int NodeDiff
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mNodeDiff; }
			// Added to the left padding in GetPadding as extra indent; setting it neither repaints
			// nor relayouts.
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mNodeDiff = value;
			}
		}

		/// <summary>
		/// 是否节点标题
		/// </summary>
		public bool IsLabel
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mIsLabel; }
			// A label is also made read-only and loses its expand icon, so CheckEnable,
			// OnMoreClick and OnNodeClick all ignore it; setting false clears read-only and shows
			// the icon again.
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mIsLabel = value;
				mReadOnly = value;
				mShowIconMore = !value;
				this.Invalidate();
			}
		}

		/// <summary>
		/// 是否选中
		/// </summary>
		[Browsable(false)]
		public bool IsSelected
		{
			// Mirrors the checked state of the underlying radio button.
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return this.skChecked; }
		}

		/// <summary>
		/// 节点是否展开
		/// </summary>
		[Browsable(false)]
		public bool IsExpanded
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mIconMoreIsExpand; }
			// Only sets the flag; child visibility, events and relayout happen only through
			// Expand, Collapse and Toggle.
			[MethodImpl(MethodImplOptions.NoInlining)]
			set { mIconMoreIsExpand = value; }
		}

		/// <summary>
		/// 节点的层级
		/// </summary>
		public int Level
		{
			// A node without a parent is level -1, so the root's direct children are level 0; for
			// root, A, B the node B is level 1.
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				if (Parent == null)
				{
					return -1;
				}

				return Parent.Level + 1;
			}
		}

		/// <summary>
		/// 节点的上级节点
		/// </summary>
		public skTreeNode Parent
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mParent; }
		}

		/// <summary>
		/// 节点的下级节点
		/// </summary>
		[Browsable(false)]
		[ListBindable(false)]
		public skTreeNodeCollection ChildNodes
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mChildNodes; }
		}

		/// <summary>
		/// 节点的第一个下级节点
		/// </summary>
		[Browsable(false)]
		public skTreeNode FirstNode
		{
			// Returns null when the node has no children.
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				if (mChildNodes.Count == 0)
				{
					return null;
				}

				return mChildNodes[0];
			}
		}

		/// <summary>
		/// 节点的完整路径
		/// </summary>
		[Browsable(false)]
		public string FullPath
		{
			// Throws when no tree view can be resolved through the parent chain; otherwise the
			// text of every ancestor below the root is joined with the view's separator.
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				if (TreeView == null)
				{
					throw new InvalidOperationException(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(495082));
				}
				StringBuilder path = new StringBuilder();
				BuildFullPath(path, TreeView.PathSeparator);

				return path.ToString();
			}
		}

		/// <summary>
		/// 节点是否可重命名
		/// </summary>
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
		/// 节点是否可折叠
		/// </summary>
		public bool CanCollapse
		{
			// Also shows or hides the expand icon; while false, Toggle leaves an expanded node
			// open.
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mCanCollapse; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mCanCollapse = value;
				mShowIconMore = value;
			}
		}

		/// <summary>
		/// Pixel gap between side buttons and before the close icon; changing it relayouts the
		/// buttons at once.
		/// </summary>
		public int ButtonDiff
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mButtonDiff; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				mButtonDiff = value;
				AutoLayoutButton();
			}
		}

		/// <summary>
		/// Reads false when the button was never created. Hiding a button that does not exist yet
		/// is a no-op, so no control is made; showing creates it once through CreateButton, and
		/// setting Visible fires VisibleChanged, which relayouts. The other ShowButton properties
		/// follow the same pattern.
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
				if (!value && btnRefresh == null)
				{
					return;
				}
				if (btnRefresh == null)
				{
					btnRefresh = CreateButton<skPictureBox>(skTreeButton.Refresh);
				}
				btnRefresh.Visible = value;
			}
		}

		/// <summary>
		/// The battery is a skBatteryBar, which gets no image and keeps its own size during layout.
		/// </summary>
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
				if (!value && btnBattery == null)
				{
					return;
				}
				if (btnBattery == null)
				{
					btnBattery = CreateButton<skBatteryBar>(skTreeButton.Battery);
				}
				btnBattery.Visible = value;
			}
		}

		/// <summary>
		/// A picture box, so layout sizes it from its Image rather than its background image.
		/// </summary>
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
				if (!value && btnConnecting == null)
				{
					return;
				}
				if (btnConnecting == null)
				{
					btnConnecting = CreateButton<skPictureBox>(skTreeButton.Connecting);
				}
				btnConnecting.Visible = value;
			}
		}

		/// <summary>
		/// Disconnect, Lock, Safe, OK and Add use plain skControlBorder buttons sized from their
		/// background image.
		/// </summary>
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
				if (!value && btnDisconnect == null)
				{
					return;
				}
				if (btnDisconnect == null)
				{
					btnDisconnect = CreateButton<skControlBorder>(skTreeButton.Disconnect);
				}
				btnDisconnect.Visible = value;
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
				if (!value && btnLock == null)
				{
					return;
				}
				if (btnLock == null)
				{
					btnLock = CreateButton<skControlBorder>(skTreeButton.Lock);
				}
				btnLock.Visible = value;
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
				if (!value && btnSafe == null)
				{
					return;
				}
				if (btnSafe == null)
				{
					btnSafe = CreateButton<skControlBorder>(skTreeButton.Safe);
				}
				btnSafe.Visible = value;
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
				if (!value && btnOK == null)
				{
					return;
				}
				if (btnOK == null)
				{
					btnOK = CreateButton<skControlBorder>(skTreeButton.OK);
				}
				btnOK.Visible = value;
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
				if (!value && btnAdd == null)
				{
					return;
				}
				if (btnAdd == null)
				{
					btnAdd = CreateButton<skControlBorder>(skTreeButton.Add);
				}
				btnAdd.Visible = value;
			}
		}

		/// <summary>
		/// Holds every button made by CreateButton; AutoLayoutButton reorders it in place and
		/// Dispose walks it.
		/// </summary>
		List<skControlBorder> mButtons = new List<skControlBorder>();

		public override bool IsSuspendLayout
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return base.IsSuspendLayout;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// Clearing suspension runs the button layout that was skipped while layout was
				// suspended.
				base.IsSuspendLayout = value;
				if (!value)
				{
					AutoLayoutButton();
				}
			}
		}

		/// <summary>
		/// 自动定位控件中的按钮
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void AutoLayoutButton()
		{
			// While layout is suspended nothing moves; the IsSuspendLayout setter catches up when
			// suspension ends.
			if (IsSuspendLayout)
			{
				return;
			}
			Padding padding = GetPadding();
			int x = Width - padding.Right;
			int top = padding.Top;
			int height = Height - padding.Vertical;
			// Room is reserved for the close icon when it is shown and has an image. Example:
			// Width 200, right padding 5, ButtonDiff 5, close width 16 gives x = 195 - 5 - 16 =
			// 174.
			if (mShowIconClose && !mIconCloseSize.IsEmpty && mIconClose != null)
			{
				x = x - ButtonDiff - mIconCloseSize.Width;
			}

			// skTreeButtonCompare sets the right-to-left order, so the first button in the sorted
			// list sits nearest the right edge.
			mButtons.Sort(new skTreeButtonCompare());
			foreach (skControlBorder skb in mButtons)
			{
				// Hidden buttons take no space. Picture boxes take the size of their Image, or
				// else their background image; battery bars keep their size; other buttons follow
				// their background image.
				if (skb.Visible)
				{
					if (skb is skPictureBox)
					{
						skPictureBox skp = skb as skPictureBox;
						if (skp.Image != null)
						{
							skp.Size = skp.Image.Size;
						}
						else if (skp.skBackgroundImage != null)
						{
							skp.Size = skp.skBackgroundImage.Size;
						}
					}
					else if (!(skb is skBatteryBar))
					{
						if (skb.skBackgroundImage != null)
						{
							skb.Size = skb.skBackgroundImage.Size;
						}
					}

					// Continuing the example, a 16-wide button goes to x = 174 - 5 - 16 = 153, and
					// with a 30-high node and no vertical padding its y is (30 - 16) / 2 = 7.
					x = x - ButtonDiff - skb.Width;
					skb.Location = new Point(x, top + (height - skb.Height) / 2);
				}
			}
		}

		/// <summary>
		/// 单独布局一次
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnButtonVisibleChanged(object sender, EventArgs e)
		{
			AutoLayoutButton();
		}

		/// <summary>
		/// 按钮点击事件处理
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnButtonClick(object sender, EventArgs e)
		{
			// The sender passed on is the button, while the args carry this node and the kind
			// stored in the button's skTagEx by CreateButton.
			skTreeViewArgs args = new skTreeViewArgs(this);
			args.Button = (skTreeButton)((skControlBorder)sender).skTagEx;
			ButtonClick?.Invoke(sender, args);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		T CreateButton<T>(skTreeButton button) where T : skControlBorder
		{
			// Each new button gets a transparent, centred, single-state background, and handlers
			// for visibility and click are hooked before it joins the layout.
			T ctrl = MyClass2.CreateInstanceT<T>();
			ctrl.skBackgroundColor = Color.Transparent;
			ctrl.skBackgroundImageAlign = skImageAlignment.Center;
			ctrl.skBackgroundImageState = skImageState.OneState;
			ctrl.skSplit = skSplit.Empty;
			ctrl.VisibleChanged += OnButtonVisibleChanged;
			ctrl.Click += OnButtonClick;
			ctrl.skTagEx = button;
			string imageName = string.Empty;
			// The image name depends on the button kind; Battery gets an empty name, and kinds
			// without a case, such as Connecting, build the name from their lower-cased enum name.
			switch (button)
			{
				case skTreeButton.Refresh:
					imageName = (qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568638));
					break;
				case skTreeButton.Battery:
					imageName = "";
					break;
				case skTreeButton.Disconnect:
					imageName = (qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568796));
					break;
				case skTreeButton.Lock:
					imageName = (qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568672));
					break;
				case skTreeButton.Safe:
					imageName = (qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568724));
					break;
				case skTreeButton.OK:
					imageName = (qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568768));
					break;
				case skTreeButton.Add:
					imageName = (qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568824));
					break;
				default:
					imageName = (string.Format(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568880), button.ToString().ToLower()));
					break;
			}
			Image image = MyResource.GetImage(imageName, RotateFlipType.RotateNoneFlipNone, false);
			// Picture boxes show the image as their Image with the background image cleared;
			// battery bars get no image at all.
			if (ctrl is skPictureBox)
			{
				skPictureBox pictureBox = ctrl as skPictureBox;
				pictureBox.skBackgroundColor = Color.Transparent;
				pictureBox.skBackgroundImage = null;
				pictureBox.Image = image;
			}
			else if (!(ctrl is skBatteryBar))
			{
				ctrl.skBackgroundImage = image;
			}
			// When the image lookup returns null, the control keeps its default size.
			if (image != null)
			{
				ctrl.Size = image.Size;
			}
			Controls.Add(ctrl);
			// Anchoring right and top keeps the buttons at the right edge when the node is resized
			// between layouts.
			ctrl.Anchor = AnchorStyles.Right | AnchorStyles.Top;
			mButtons.Add(ctrl);
			// Placed at once, so a newly shown button is positioned even before its Visible
			// assignment.
			AutoLayoutButton();
			return ctrl;
		}

		#endregion
		#region "构造函数"

		[MethodImpl(MethodImplOptions.NoInlining)]
		public skTreeNode() : this("", "", Color.Black, false, false)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public skTreeNode(string key, string text) : this(key, text, Color.Black, false, false)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal skTreeNode(skTreeView treeView) : this()
		{
			mTreeView = treeView;
		}

		/// <summary>
		/// Initializes a new instance of the TreeNode class with the given key, text, and color could be made the label colors a different color than the text.
		/// </summary>
		/// <param name="key">The Key name of the node.</param>
		/// <param name="text">The text to display for this node.</param>
		/// <param name="foreColor">The foreColor of the text for this node.</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public skTreeNode(string key, string text, Color foreColor) : this(key, text, foreColor, false, false)
		{
		}

		/// <summary>
		/// Initializes a new instance of the TreeNode class with the given key, text, and color could be made the label colors a different color than the text.
		/// </summary>
		/// <param name="key">The Key name of the node.</param>
		/// <param name="text">The text to display for this node.</param>
		/// <param name="foreColor">The foreColor of the text for this node.</param>
		/// <param name="isLabel">Whether the node is a label.</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public skTreeNode(string key, string text, Color foreColor, bool isLabel) : this(key, text, foreColor, isLabel, false)
		{
		}

		/// <summary>
		/// Initializes a new instance of the TreeNode class with the given text and color.
		/// </summary>
		/// <param name="text">The text to display for this node.</param>
		/// <param name="foreColor">The foreColor of the text for this node.</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public skTreeNode(string text, Color foreColor) : this("", text, foreColor, false, false)
		{
		}

		/// <summary>
		/// Initializes a new instance of the TreeNode class with the given text and color.
		/// </summary>
		/// <param name="text">The text to display for this node.</param>
		/// <param name="foreColor">The foreColor of the text for this node.</param>
		/// <param name="isLabel">Whether the node is a label.</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public skTreeNode(string text, Color foreColor, bool isLabel) : this("", text, foreColor, isLabel, false)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public skTreeNode(string text, Color foreColor, bool isLabel, bool showPlusMinus) : this("", text, foreColor, isLabel, showPlusMinus)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public skTreeNode(string key, string text, Color foreColor, bool isLabel, bool showPlusMinus)
		{
			// Starts as true, so the first restoring Expand also opens any child subtrees.
			mWasExpanded = true;
			mCanCollapse = true;
			mPendingName = "";
			mButtonDiff = (5);
			mHandleLostFocus = true;
			this.Margin = Padding.Empty;
			this.Padding = new Padding(5, 0, 5, 0);
			Name = key;
			// Set through the property so that read-only and icon state follow it; the
			// mShowIconMore assignment below then hides the expand icon regardless.
			IsLabel = isLabel;
			mText = text;
			mTextColor = foreColor;

			mRadioCheck = null;
			mRadioUncheck = null;
			mRadioUncheckHover = null;
			mIconBeforeText = true;
			mUpToDownWhenCenter = false;
			mIconAlign = skImageAlignment.Left;
			mTextAlign = ContentAlignment.MiddleLeft;
			mToolTipAlign = ContentAlignment.MiddleLeft;
			mBackgroundColor = Color.FromArgb(250, 250, 250);
			mBackgroundColorCheck = Color.FromArgb(240, 241, 242);
			mBackgroundImage = null;
			mBackgroundImageCheck = null;
			mBackgroundImageState = skImageState.OneState;

			mShowIconMore = false;
			mIconMoreAlign = skImageAlignment.Left;
			mIconMoreSize = new Size(10, 10);
			// Collapsed and expanded arrow images loaded from the resources, used by the base
			// class for the expand icon.
			mIconMore = MyResource.GetImage(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568926), RotateFlipType.RotateNoneFlipNone, false);
			mIconMoreExpand = MyResource.GetImage(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(568966), RotateFlipType.RotateNoneFlipNone, false);
			mIconMoreState = skImageState.OneState;

			// The base class's MoreClick from the expand icon toggles; a plain Click toggles only
			// when ClickAsExpand is on.
			MoreClick += OnMoreClick;
			Click += OnNodeClick;

			// The collection is given this node as its owner.
			mChildNodes = new skTreeNodeCollection(this);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override bool CheckEnable()
		{
			if (IsLabel || mReadOnly)
			{
				return false;
			}
			return Enabled;
		}

		/// <summary dynamicsummary="False">
		/// 取出包围控件大小
		/// </summary>
		/// <returns></returns>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override Padding GetPadding()
		{
			//获取基本包围一切区域
			Padding padding = this.Padding;
			//计算数据差，构成缩进现象
			int baseLeft = padding.Left + NodeDiff;
			//计算每一级的偏移量
			int levelOffset = 0;
			int moreIconWidth = 0;
			// Level times the view's Indent gives the indent; without a view there is none. The
			// root's level -1 makes this offset negative.
			if (TreeView != null)
			{
				levelOffset = this.Level * TreeView.Indent;
			}
			if (mShowIconMore)
			{
				moreIconWidth = mIconMoreSize.Width / (int)mIconMoreState + 3;
			}
			int indent;
			// The expand icon needs its width divided by the state value, plus 3 pixels. When the
			// level indent is narrower than that, both are added; otherwise the indent alone is
			// used. Example: icon need 13, level 0 gives 13; level 2 with Indent 16 gives 32.
			if (levelOffset < moreIconWidth)
			{
				indent = moreIconWidth + levelOffset;
			}
			else
			{
				indent = levelOffset;
			}
			//包围区域开始偏移自定义数据
			int left = baseLeft + indent;
			//包围区域垂直自定义偏移数据
			padding = this.Padding;
			int top = padding.Top;
			//包围收尾垂直自定义偏移数据
			padding = this.Padding;
			int right = padding.Right;
			padding = this.Padding;
			return new Padding(left, top, right, padding.Bottom);
		}

		/// <summary>
		/// 释放对象
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void Dispose(bool disposing)
		{
			// The rename box and side buttons are disposed after the base class when disposing is
			// true.
			base.Dispose(disposing);

			if (disposing)
			{
				if (mRenameBox != null)
				{
					mRenameBox.Dispose();
				}
				foreach (skControlBorder skb in mButtons)
				{
					if (skb != null)
					{
						skb.Dispose();
					}
				}
			}
		}

		/// <summary dynamicsummary="False">
		/// 展开该节点的所有子节点
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Expand()
		{
			// Restoring expand: a child subtree reopens only if it was open when last collapsed.
			ExpandNode(true);
		}

		/// <summary dynamicsummary="False">
		/// 展开该节点及所有下级节点。
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void ExpandAll()
		{
			// Expands every descendant, ignoring the remembered state.
			ExpandNode(false);
		}

		/// <summary dynamicsummary="False">
		/// 折叠当前节点
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Collapse()
		{
			// The flag is only forwarded down the recursion in CollapseCore, where every child
			// with children is collapsed either way.
			CollapseNode(false);
		}

		/// <summary>
		/// 折叠当前节点所有子节点
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void CollapseAll()
		{
			CollapseNode(true);
		}

		/// <summary dynamicsummary="False">
		/// 切换折叠状态
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Toggle()
		{
			// An expanded node collapses only when CanCollapse is true; a collapsed node always
			// gets a restoring Expand.
			if (this.IsExpanded)
			{
				if (mCanCollapse)
				{
					Collapse();
				}
			}
			else
			{
				Expand();
			}
		}

		/// <summary dynamicsummary="False">
		/// 移除节点及子节点，并记录其中是否有选中节点
		/// </summary>
		/// <param name="containsSelected"></param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal void RemoveNode(ref bool containsSelected)
		{
			// Depth-first: children are removed before their parent, and the flag is set if any
			// node in the subtree is checked. Parent and TreeView must both resolve, since both
			// are used without a null check.
			if (this.skChecked)
			{
				containsSelected = true;
			}
			foreach (skTreeNode node in this.ChildNodes)
			{
				node.RemoveNode(ref containsSelected);
			}
			this.Parent.ChildNodes._RemoveSilent(this);
			this.TreeView.Controls.Remove(this);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Remove()
		{
			// The view's selection is cleared only when the removed subtree held the checked node.
			Boolean containsSelected = false;
			this.RemoveNode(ref containsSelected);
			if (containsSelected)
			{
				this.TreeView.SelectedNode = null;
			}
		}

		/// <summary dynamicsummary="False">
		/// 编辑当前节点
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void StartEdit()
		{
			// Does nothing unless RenameEnable is true.
			if (mRenameEnable)
			{
				OnRename();
			}
		}

		#endregion
		#region 变量
		public object NodeType;
		public skPictureBox btnRefresh;
		public skBatteryBar btnBattery;
		public skPictureBox btnConnecting;
		public skControlBorder btnDisconnect;
		public skControlBorder btnLock;
		public skControlBorder btnSafe;
		public skControlBorder btnOK;
		public skControlBorder btnAdd;

		private skTreeNodeCollection mChildNodes;
		/// <summary>
		/// Tick count of the last click that counted as a single click.
		/// </summary>
		private int mLastClickTime;
		private skTextBox mRenameBox;
		private bool mRenameEnable;
		private bool mClickAsExpand;
		private bool mIsLabel;
		private bool mCanCollapse;
		private int mNodeDiff;
		private int mCustomHeight;
		private skTreeNode mDragNode;
		private DragEventHandler mDragDropHandler;
		private DragEventHandler mDragOverHandler;
		private EventHandler mDragLeaveHandler;
		/// <summary>
		/// The last name sent for validation; while it is empty, Validating leaves the commit to
		/// the LostFocus handler.
		/// </summary>
		private string mPendingName;
		private int mButtonDiff;
		/// <summary>
		/// Turned off while Validating commits, so the focus loss that follows does not commit a
		/// second time.
		/// </summary>
		private bool mHandleLostFocus;
		#endregion
		#region "方法"

		[MethodImpl(MethodImplOptions.NoInlining)]
		private Rectangle GetRenameBounds()
		{
			// The box spans from the left padding to the right padding, less the badge text and
			// the icon. Example: Width 200, paddings 20 and 5, a badge measuring 14 wide costs 14
			// + 6 + 3 = 23, giving x 20 and width 152.
			Padding padding = GetPadding();
			int left = padding.Left;
			int right = Width - padding.Right;
			Graphics g = this.CreateGraphics();
			String badge = this.skBadgeNumberString.Trim();
			if (badge.Length > 0)
			{
				int spacing = 3;

				Font font = skTextFont;
				SizeF badgeTextSize = g.MeasureString(badge, font);
				badgeTextSize = new SizeF(badgeTextSize.Width + spacing * 2, badgeTextSize.Height);
				right = right - (int)badgeTextSize.Width;
				right = right - 3;
			}
			if (this.skIcon != null)
			{
				// The icon image holds one frame per state, so only one frame's width is taken
				// off.
				right = right - this.skIcon.Width / (int)skIconState;
				right = right - 3;
			}
			g.Dispose();
			return new Rectangle(left, 0, right - left, Height);
		}

		/// <summary>
		/// 自动布局重命名文本框
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void LayoutRenameBox()
		{
			GetPadding();
			// Only the width follows the bounds; the box keeps its current height.
			if (mRenameBox != null)
			{
				skTextBox renameBox = mRenameBox;
				Rectangle bounds = GetRenameBounds();
				renameBox.Size = new Size(bounds.Width, mRenameBox.Height);
			}
		}

		/// <summary>
		/// 开始重命名
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected void OnRename()
		{
			// The box is made once and reused; handlers are removed before they are added, so each
			// is subscribed only once.
			if (mRenameBox == null)
			{
				mRenameBox = new skTextBox();
				mRenameBox.ForeColor = Color.Black;
				mRenameBox.BackColor = Color.White;
				mRenameBox.Font = new Font(mTextFont.FontFamily, mTextFont.Size, FontStyle.Bold);
				mRenameBox.Anchor = (AnchorStyles.Left | AnchorStyles.Right | AnchorStyles.Top);
				mRenameBox.TextAlign = HorizontalAlignment.Left;
				mRenameBox.Validating -= RenameBox_Validating;
				mRenameBox.LostFocus -= RenameBox_LostFocus;
				mRenameBox.Validating += RenameBox_Validating;
				mRenameBox.LostFocus += RenameBox_LostFocus;
				Controls.Add(mRenameBox);

				// Any exception from setting the input method mode is ignored, and the box is used
				// as is.
				try
				{
					mRenameBox.ImeMode = ImeMode.OnHalf;
				}
				catch (Exception)
				{
				}
			}
			Rectangle clientRectangle = GetRenameBounds();
			mRenameBox.Size = new Size(clientRectangle.Width, Height);

			// Centred vertically in the node and loaded with the current text before it is shown
			// and focused.
			mRenameBox.Location = new Point(clientRectangle.Left, (clientRectangle.Height - mRenameBox.Height) / 2);
			mRenameBox.Text = mText;
			mRenameBox.Visible = true;
			mRenameBox.BringToFront();
			mRenameBox.Focus();
			Invalidate();
		}

		/// <summary>
		/// 重载函数
		/// </summary>
		/// <param name="e"></param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnPaddingChanged(EventArgs e)
		{
			base.OnPaddingChanged(e);
			LayoutRenameBox();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnClick(EventArgs e)
		{
			try
			{
				// TickCount is in milliseconds. With the last click at 1000, this one at 1300 and
				// a 500 ms double-click time, the gap of 300 counts as a double click.
				int currentTime = Environment.TickCount;

				// A double click neither updates mLastClickTime nor calls base.OnClick, so it
				// raises no Click and OnNodeClick does not toggle; it renames or toggles directly
				// here.
				if (currentTime - mLastClickTime <= SystemInformation.DoubleClickTime)
				{
					if (mRenameEnable)
					{
						OnRename();
					}
					else if (mShowIconMore)
					{
						OnMoreClick(this, e);
					}
					//如果是双击，则调用双击事件，这样就可以在双击时区分事件
					TreeNodeDoubleClick?.Invoke(this, e);
				}
				else if (skChecked && mRenameEnable)
				{
					OnRename();
				}
				else
				{
					// Only plain single clicks record their time and reach the base Click
					// handling; any exception in this method is swallowed.
					mLastClickTime = currentTime;
					base.OnClick(e);
				}
			}
			catch (Exception)
			{
			}
		}

		/// <summary>
		/// 重载函数：节点大小改变
		/// </summary>
		/// <param name="e"></param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnResize(EventArgs e)
		{
			base.OnResize(e);
			LayoutRenameBox();
		}

		/// <summary dynamicsummary="False">
		/// 提交重命名文本框
		/// </summary>
		/// <param name="lostFocus"></param>
		/// <returns></returns>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private Boolean CommitRename(Boolean lostFocus = false)
		{
			// The return value is true when the edit was discarded or cancelled, and Validating
			// uses it to keep focus in the box.
			var bEsc = false;
			try
			{
				skTextBox text = mRenameBox;
				string newname = (text.Text.Trim());
				// The trimmed text decides the outcome: empty or unchanged text is discarded,
				// while an accepted name is stored untrimmed.
				if ((newname.Length > 0) && (newname != mText))
				{
					// A name already validated once is not validated again; the box is just hidden
					// and the change reported.
					if (!(mPendingName == newname))
					{
						mPendingName = (newname);
						skTreeViewArgs args = new skTreeViewArgs(text.Text, mText, this);
						TreeNodeTextValidating?.Invoke(this, args);
						if (args.Cancel)
						{
							text.Text = mText;
							bEsc = true;
							// After a cancel, focus goes back to the box unless the commit came
							// from a loss of focus.
							if (!lostFocus)
							{
								text.Focus();
							}
							return bEsc;
						}
						mText = text.Text;
					}

					text.Visible = false;
					Refresh();
					TreeNodeTextChanged?.Invoke(this, new EventArgs());
				}
				else
				{
					bEsc = true;
					text.Visible = false;
					Refresh();
				}
				TreeNodeAfterEdited?.Invoke(this, new skTreeViewArgs(this, bEsc));
			}
			catch (Exception ex)
			{
				Console.WriteLine(ex.ToString());
			}
			return bEsc;
		}

		/// <summary>
		/// 重命名TextBox的事件处理
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void RenameBox_Validating(object sender, CancelEventArgs e)
		{
			try
			{
				// With no pending name nothing is committed here, and the later LostFocus commits
				// instead.
				if (string.IsNullOrEmpty(mPendingName))
				{
					return;
				}
				mHandleLostFocus = false;
				e.Cancel = CommitRename();
				mHandleLostFocus = true;
			}
			catch (Exception ex)
			{
				Console.WriteLine(ex.ToString());
			}
		}

		/// <summary>
		/// LostFocus
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void RenameBox_LostFocus(object sender, EventArgs e)
		{
			try
			{
				if (!mHandleLostFocus)
				{
					return;
				}
				// Commits without refocusing, then clears the pending name so the next edit is
				// validated again.
				CommitRename(true);
				mPendingName = (string.Empty);
			}
			catch (Exception ex)
			{
				Console.WriteLine(ex.ToString());
			}
		}

		/// <summary>
		/// 引发展开/折叠按钮的点击事件
		/// </summary>
		/// <param name="node"></param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void RaiseMoreClick(skTreeNode node, skTreeButton button)
		{
			// The args always carry More, and the sender is the node.
			var args = new skTreeViewArgs(node);
			args.Button = skTreeButton.More;
			ButtonClick?.Invoke(node, args);
		}

		/// <summary>
		/// 展开或折叠节点
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnMoreClick(object sender, EventArgs e)
		{
			// Also called from a double click in OnClick; labels and read-only nodes are ignored.
			// Otherwise it toggles, repaints, then reports More through ButtonClick.
			if (IsLabel || skReadOnly)
			{
				return;
			}
			//展开或折叠节点
			Toggle();

			Invalidate();
			//辅助函数，引发展开或折叠节点事件
			RaiseMoreClick(this, skTreeButton.More);
		}

		/// <summary dynamicsummary="False">
		/// 节点事件处理
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnNodeClick(object sender, EventArgs e)
		{
			// Plain clicks toggle only with ClickAsExpand on and for nodes that are neither labels
			// nor read-only.
			if (!mClickAsExpand || IsLabel || skReadOnly)
			{
				return;
			}
			//展开或折叠节点
			Toggle();
		}

		/// <summary dynamicsummary="False">
		/// 遍历树并构建FullPath为StringBuilder
		/// </summary>
		/// <param name="path"></param>
		/// <param name="separator"></param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void BuildFullPath(StringBuilder path, string separator)
		{
			// Recursion reaches the root first, so text is appended root to leaf; the root adds
			// nothing. For root R, A, B with separator "/": A adds "A" without a separator because
			// its parent is the root, then B adds "/B", giving "A/B".
			if (Parent != null)
			{
				//循环调用
				Parent.BuildFullPath(path, separator);
				if (Parent.Parent != null)
				{
					path.Append(separator);
				}
				path.Append(mText);
			}
		}

		/// <summary>
		/// 主函数：节点展开
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void ExpandNode(bool restoreState)
		{
			//附属函数：展开节点预处理事件
			skTreeViewArgs args = new skTreeViewArgs(this);
			// A cancelled BeforeExpand leaves the node and its children untouched.
			BeforeExpand?.Invoke(this, args);
			if (args.Cancel)
			{
				return;
			}

			//激活节点展开功能
			ExpandCore(restoreState);
			//附属函数：展开后处理
			args = new skTreeViewArgs(this);
			AfterExpand?.Invoke(this, args);
		}

		/// <summary>
		/// 激活节点展开
		/// </summary>
		/// <param name="restoreState"></param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void ExpandCore(bool restoreState)
		{
			// Children are walked only when the node is not already expanded, so expanding an open
			// node changes only its flag.
			if (!IsExpanded)
			{
				foreach (skTreeNode node in this.ChildNodes)
				{
					//如果不为bottom层如果展开子节点
					if (node.ChildNodes.Count > 0)
					{
						//全部展开，或子节点折叠前为展开状态时，递归展开
						if (!restoreState || node.mWasExpanded)
						{
							// Each level of recursion asks the view to relayout again when it has
							// one.
							node.ExpandCore(restoreState);//递归
						}
						else
						{
							// Subtrees that were closed before the last collapse are marked
							// closed, while leaves are marked expanded.
							node.mIconMoreIsExpand = false;
						}
					}
					else
					{
						//将跟节点展开设为 true
						node.mIconMoreIsExpand = true;
					}
					node.Visible = true;//设置为显示
				}

				// Uses the cached field, which is set only once the TreeView property has resolved
				// it or the internal constructor stored it; without it, no relayout happens.
				if (mTreeView != null)
				{
					mTreeView.AutoLayout(true);
				}
			}

			//将节点设为展开状态
			mIconMoreIsExpand = true;
		}

		/// <summary>
		/// 主函数：折叠节点
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void CollapseNode(bool collapseAll)
		{
			//附属函数：折叠节点预处理事件
			skTreeViewArgs args = new skTreeViewArgs(this);
			// A cancelled BeforeCollapse leaves the node as it is, and AfterCollapse is not
			// raised.
			BeforeCollapse?.Invoke(this, args);
			if (args.Cancel)
			{
				return;
			}

			//激活节点折叠
			CollapseCore(collapseAll);

			//附属函数：折叠后处理
			args = new skTreeViewArgs(this);
			AfterCollapse?.Invoke(this, args);
		}

		/// <summary>
		/// 激活节点折叠
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void CollapseCore(bool collapseAll)
		{
			//记录折叠之前状态
			mWasExpanded = mIconMoreIsExpand;

			//检测节点展开是否为true
			if (IsExpanded)
			{
				//在节点内，遍历子节点数据
				foreach (skTreeNode node in this.ChildNodes)
				{
					//如果不为bottom层如果折叠子节点
					if (node.ChildNodes.Count > 0)
					{
						// The recursion records each subtree's state and hides all its
						// descendants.
						node.CollapseCore(collapseAll);//递归
					}

					//当前已经折叠则隐藏节点
					node.Visible = false;
				}

				if (mTreeView != null)
				{
					mTreeView.AutoLayout(true);
				}
			}

			//将当前节点折叠
			mIconMoreIsExpand = false;
		}

		#endregion
		#region "内部属性"
		/// <summary>
		/// Cached view, filled by the internal constructor or resolved from the root by the
		/// TreeView property.
		/// </summary>
		internal skTreeView mTreeView;

		/// <summary>
		/// Parent link read by Parent, Level, TreeView and RemoveNode.
		/// </summary>
		internal skTreeNode mParent;

		/// <summary>
		/// DragNode and the three handler properties store plain values; the Get and Set methods
		/// below read and write the same fields.
		/// </summary>
		internal skTreeNode DragNode
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mDragNode; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set { mDragNode = value; }
		}

		internal DragEventHandler NodeDragDrop
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mDragDropHandler; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set { mDragDropHandler = value; }
		}

		internal DragEventHandler NodeDragOver
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mDragOverHandler; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set { mDragOverHandler = value; }
		}

		internal EventHandler NodeDragLeave
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return mDragLeaveHandler; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set { mDragLeaveHandler = value; }
		}

		/// <summary>
		/// The node whose drag-and-drop settings this node follows (DragNode).
		/// </summary>
		internal skTreeNode GetDragRootNode()
		{
			return mDragNode;
		}

		internal void SetDragRootNode(skTreeNode node)
		{
			mDragNode = node;
		}

		/// <summary>
		/// The handler for a drag entering the node's group (NodeDragOver).
		/// </summary>
		internal DragEventHandler GetDragEnterHandler()
		{
			// Returns the drag-over handler field, which is the same one NodeDragOver exposes.
			return mDragOverHandler;
		}

		internal void SetDragEnterHandler(DragEventHandler handler)
		{
			mDragOverHandler = handler;
		}

		internal DragEventHandler GetDragDropHandler()
		{
			return mDragDropHandler;
		}

		internal void SetDragDropHandler(DragEventHandler handler)
		{
			mDragDropHandler = handler;
		}

		internal EventHandler GetDragLeaveHandler()
		{
			return mDragLeaveHandler;
		}

		internal void SetDragLeaveHandler(EventHandler handler)
		{
			mDragLeaveHandler = handler;
		}

		#endregion
		#region "public之外的变量"
		/// <summary>
		/// Expansion state captured by CollapseCore and read by a restoring ExpandCore; starts
		/// true.
		/// </summary>
		internal bool mWasExpanded;
		#endregion
	}
}
