/*
 * A tree-view node, drawn as a table row of painted cells, that links to its parent, its child
 * collection and its owning tree view, and carries a large set of appearance fields for borders,
 * icons, text, badges and tooltips. Each public event keeps its handlers in a private delegate
 * field through Delegate.Combine and Delegate.Remove, and the private aliases such as Renaming or
 * BeginExpand read those same fields. The expanded state lives in mIconMoreIsExpand. A click on
 * the expand glyph, or on the row when ClickAsExpand is set, goes through ToggleExpand, which
 * ignores leaves and collapses only while mCanCollapse is true. TreeView and Level are worked out
 * by walking up the parent chain.
 */
using System;
using System.CodeDom.Compiler;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using System.Timers;
namespace quameVik.CoreModule
{
	[DefaultMember("NodeText")]
	[ToolboxItem(false)]
	public partial class pdTreeNode : skTableRow
	{
		//private information (private variables region)
		#region " private information (private variables region) "
			private EventHandler<pdTreeViewArgs> mButtonClickEvent;
			/// <summary>
			/// Backing delegates of the public events further down; each stays null until a handler
			/// is added and goes back to null when its last handler is removed.
			/// </summary>
			private EventHandler<pdTreeViewArgs> mBeforeExpandEvent;
			private EventHandler<pdTreeViewArgs> mAfterExpandEvent;
			private EventHandler<pdTreeViewArgs> mBeforeCollapseEvent;
			private EventHandler<pdTreeViewArgs> mAfterCollapseEvent;
			private EventHandler<pdTreeViewArgs> mTextValidatingEvent;
			private EventHandler mTextChangedEvent;
			private EventHandler<pdTreeViewArgs> mAfterEditedEvent;
			private EventHandler mDoubleClickEvent;
			/// <summary>
			/// Filled lazily by the TreeView getter from the topmost ancestor when it is still
			/// null, and kept from then on.
			/// </summary>
			internal pdTreeView mTreeView;
			/// <summary>
			/// Null for a node with no parent; Level, TreeView, mOwnerNodes and
			/// RecursiveSetFullPath all walk up through this link.
			/// </summary>
			internal pdTreeNode mParent;
			/// <summary>
			/// Read by ChildNodes, FirstNode and ToggleExpand; ToggleExpand treats a null
			/// collection the same as an empty one.
			/// </summary>
			private pdTreeNodeCollection mChildNodes;
			private int mNodeIndex;
			private skTextBox mEditTextBox;
			private bool mIsEditing;
			/// <summary>
			/// When true, pdTreeNode_Click toggles expansion on a plain row click as well as on the
			/// glyph.
			/// </summary>
			private bool mClickAsExpand;
			/// <summary>
			/// Written only through IsLabel, which sets mReadOnly and mShowIconMore together with
			/// it.
			/// </summary>
			private bool mIsLabel;
			internal bool mIsInitialized;
			/// <summary>
			/// The same storage backs mCanReName and mRenameEnable, so writing any one of the three
			/// changes all of them.
			/// </summary>
			private bool mCanEdit;
			private int mNodeDiff;
			/// <summary>
			/// Kept at zero or above by the CustomHeight setter.
			/// </summary>
			private int mCustomHeight;
			/// <summary>
			/// Handed out as is by GetDragRootNode.
			/// </summary>
			private pdTreeNode mDragNode;
			private DragEventHandler mDragDropEvent;
			private DragEventHandler mDragOverEvent;
			private EventHandler mClickEvent;
			private string mNodeName;
		#endregion

		//public information (public variable region)
		#region " public information (public variable region) "
			public bool IsRemove;
			public int IsVisible;
			public int RowIndex;
			public object NodeType;
			public skCellPictureBox btnRefresh;
			public skCellBatteryBar btnBattery;
			public skCellPictureBox btnConnecting;
			public skCellBorder btnDisconnect;
			public skCellBorder btnLock;
			public skCellBorder btnSafe;
			public skCellBorder btnOK;
			public skCellBorder btnAdd;
			public skCellBorder btnDelete;
		#endregion

		//private information (private variables region)
		#region " private information (private variables region) "
			private int mChildIndent;
			private List<skCell> mCells;
			private bool mIsRoot;
			private bool mIsHover;
			private EventHandler mMouseEnterEvent;
			private EventHandler mMouseLeaveEvent;
			public Padding Padding;
			public Padding Margin;
			protected string mToolTip;
			protected bool mReplaceToolTip;
			protected bool mHasShowToolTip;
			protected skMouseState mMouseState;
			protected bool mIsMouseDown;
			protected Point mMousePosition;
			protected bool mShowCaret;
			protected Size mCaretSize;
			protected Point mCaretLocation;
			protected bool mCanAction;
			protected bool mSuperviewReceiveMessage;
			protected bool mUseHandCursor;
			protected Color mBackgroundColor;
			protected Color mBackgroundColorShadow;
			protected Size mLastSize;
			protected Point mLastLocation;
			protected Point mLastLocationInWindow;
			protected Image mBackgroundImage;
			protected skImageState mBackgroundImageState;
			protected skImageAlignment mBackgroundImageAlign;
			protected bool mBackgroundImageStretch;
			protected skSplit mSplit;
			protected bool mAutoSizeByBackgroudImage;
			protected bool mAutoSize;
			protected skLineBreakMode mLineBreakMode;
			protected bool mSuspendLayout;
			private object mTag;
			private string mName;
			private object mInvokeTarget;
			private Type[] mInvokeTypes;
			private object mInvokeResult;
			public bool Enabled;
		#endregion

		//skControl Appearance
		#region " skControl Appearance "
			//appearance define (border)
			#region " appearance define (border) "
				protected skBorderType mBorderType;
				protected Color mBorderStrokeColor;
				protected Color mBorderStrokeColorHover;
				protected Color mBorderStrokeColorDown;
				protected Color mBorderStrokeColorCheck;
				protected Color mBorderFillColor;
				protected Color mBorderFillColorHover;
				protected Color mBorderFillColorDown;
				protected Color mBorderFillColorCheck;
				protected Color mBorderCornerColor;
				protected skBorderRadius mBorderRadius;
				protected int mBorderWidth;
				protected Padding mBorderPadding;
				protected float[] mBorderDashLine;
				protected DashStyle mBorderDashStyle;
			#endregion

			//appearance triangle
			#region " appearance define (triangle) "
				protected skTrianglePosition mTrianglePosition;
				protected int mTriangleWidth;
				protected int mTriangleHeight;
				protected int mTrianglePlacecCorner;
			#endregion

			private EventHandler mCheckedChangedEvent;
			private EventHandler mIconCloseClickEvent;
			private EventHandler mIconMoreClickEvent;

			//appearance button
			#region " appearance define (button) "
				protected string mGroupName;
				protected skButtonStyle mButtonStyle;
				protected Image mSystemCheck;
				protected Image mSystemUncheck;
				protected Image mRadioCheck;
				protected Image mRadioUncheck;
				protected Image mRadioUncheckHover;
				/// <summary>
				/// When true, both click handlers return at once, so the node cannot be expanded or
				/// collapsed by the mouse.
				/// </summary>
				protected bool mReadOnly;
				protected bool mUpToDownWhenCenter;
				protected bool mIconBeforeText;
				protected bool mShowLineWhenCheck;
			#endregion

			//appearance text
			#region " appearance define (text) "
				protected string mText;
				protected Color mTextColor;
				protected Color mTextColorHover;
				protected Color mTextColorDown;
				protected Color mTextColorDisable;
				protected Color mTextColorCheck;
				protected Color mTextColorCheckHover;
				protected Color mTextColorCheckDown;
				protected Color mTextColorCheckDisable;
				protected Font mTextFont;
				protected ContentAlignment mTextAlign;
				protected bool mIsLinkLabel;
			#endregion

			//appearance line
			#region " appearance define (line) "
				protected Color mLineColor;
				protected int mLineWidth;
				protected int mLineHeight;
				protected skBorderRadius mLineRadius;
			#endregion

			//appearance background
			#region " appearance define (background) "
				protected Image mBackgroundImageLeave;
				protected Image mBackgroundImageHover;
				protected Image mBackgroundImageDown;
				protected Image mBackgroundImageCheck;
				protected Image mBackgroundImageCheckLeave;
				protected Image mBackgroundImageCheckHover;
				protected Image mBackgroundImageCheckDown;
				protected Color mBackgroundColorCheck;
				protected Color mBackgroundColorHover;
				protected Color mBackgroundColorDown;
			#endregion

			//appearance icon
			#region " appearance define (icon) "
				protected skBorderRadius mIconBorderRadius;
				protected Color mIconBorderStrokeColor;
				protected Color mIconBorderStrokeColorHover;
				protected Color mIconBorderStrokeColorDown;
				protected Color mIconBorderStrokeColorCheck;
				protected Color mIconBorderFillColor;
				protected Color mIconBorderFillColorHover;
				protected Color mIconBorderFillColorDown;
				protected Color mIconBorderFillColorCheck;
				protected bool mShowIcon;
				protected skImageState mIconState;
				protected Size mIconSize;
				protected Image mIcon;
				protected Image mIconLeave;
				protected Image mIconHover;
				protected Image mIconDown;
				protected Image mIconCheck;
				protected Image mIconCheckLeave;
				protected Image mIconCheckHover;
				protected Image mIconCheckDown;
				protected Image mIconReadOnly;
				protected Image mIconReadOnlyShadow;
				protected bool mShowIconShadow;
				protected skSplit mIconShadowSplit;
				protected Image mIconShadow;
				protected Point mIconShadowOffset;
				protected Size mIconShadowSize;
				protected skImageAlignment mIconAlign;
				protected Point mIconOffset;
				protected Rectangle mIconRect;
				protected Rectangle mTextRect;
				protected Image mIconCorner;
				protected Point mIconCornerOffset;
				protected Size mIconCornerSize;
				protected skImageAlignment mIconCornerAlign;
				protected int mIconPlaceText;
				protected int mMorePlaceText;
				protected bool mChecked;
				protected bool mCanCheckedCancel;
				protected bool mShowIconClose;
				protected Image mIconClose;
				protected skImageState mIconCloseState;
				protected int mIconClosePlaceText;
				protected Size mIconCloseSize;
				protected skMouseState mIconCloseMouseState;
				protected Rectangle mIconCloseRect;
				/// <summary>
				/// IsLabel sets this to the opposite of its value, hiding the expand glyph on label
				/// nodes.
				/// </summary>
				protected bool mShowIconMore;
				/// <summary>
				/// Backing flag of IsExpanded; ToggleExpand reads it to choose between Collapse and
				/// Expand.
				/// </summary>
				protected bool mIconMoreIsExpand;
				protected Size mIconMoreSize;
				protected Image mIconMore;
				protected Image mIconMoreExpand;
				protected skImageState mIconMoreState;
				protected skMouseState mIconMoreMouseState;
				protected Rectangle mIconMoreRect;
				protected skImageAlignment mIconMoreAlign;
				protected bool mIconMoreAfterText;
				protected skLineStyle mIconMoreLineStyle;
				protected float[] mIconMoreDashLine;
				protected Color mIconMoreLineColor;
				protected Color mIconMoreLineColorHover;
				protected int mIconMoreLineWidth;
				protected Image mIconToolTip;
				protected Size mIconToolTipSize;
				protected int mIconToolTipPlaceText;
				protected bool mAdriftIconWhenHover;
			#endregion

			//appearance tooltip
			#region " appearance define (tooltip) "
				protected string mTextTip;
				protected string mToolTipOnButton;
				protected string mToolTipCheck;
				protected Color mToolTipColor;
				protected Color mToolTipBackgroundColor;
				protected Font mToolTipFont;
				protected ContentAlignment mToolTipAlign;
				protected bool mShowToolTipOnly;
				protected bool mShowToolTipOnButton;
				protected int mTextPlaceTip;
				protected int mTextMouseDownPlace;
			#endregion

			//appearance shadow 
			#region " appearance define (shadow) "
				protected Color mShadowColor;
				protected Point mShadowOffset;
				protected bool mShadow;
			#endregion

			//appearance end ellipsis
			#region " appearance define (end ellipsis) "
				protected bool mEndEllipsis;
			#endregion

			//appearance badge
			#region " appearance define (badge) "
				protected Color mBadgeColor;
				protected Color mBadgeColorSelect;
				protected Color mBadgeBackgroundColor;
				protected Color mBadgeBackgroundColorSelect;
				protected Font mBadgeFont;
				protected int mBadgeNumber;
				protected string mBadgeNumberString;
				protected Point mBadgeNumberOffset;
				protected Image mBadgeImage;
				protected skSplit mBadgeSplit;
				protected skBorderRadius mBadgeBackgroundRaduis;
				protected int mBadgeBackgroundDiff;
				protected bool mShowRedDot;
				protected Image mRedDot;
				protected bool mShowNew;
				protected Image mImageNew;
			#endregion

			//appearance timer down
			#region " appearance define (timer down) "
				protected int mTimerCountdownNumber;
				protected int mTimerInterval;
				protected System.Timers.Timer mTimer;
			#endregion

			private string mButtonKey;
			private skButtonType mButtonType;
			protected bool mUseDefaultIcon;
			private bool mIconLoaded;

		#endregion

		//events
		#region " events "
			public event EventHandler<pdTreeViewArgs> ButtonClick
			{
				// Delegate.Combine returns a new delegate, so the field is replaced rather than
				// changed; combining with a null field yields just the new handler.
				[MethodImpl(MethodImplOptions.NoInlining)] add
				{
					this.mButtonClickEvent = (EventHandler<pdTreeViewArgs>)Delegate.Combine(this.mButtonClickEvent, value);
				}
				[MethodImpl(MethodImplOptions.NoInlining)] remove
				{
					// Delegate.Remove drops the last matching entry of the invocation list;
					// removing a handler that was never added leaves the field unchanged.
					this.mButtonClickEvent = (EventHandler<pdTreeViewArgs>)Delegate.Remove(this.mButtonClickEvent, value);
				}
			}
			
			/// <summary>
			/// Its handlers are what the private BeginExpand property returns.
			/// </summary>
			public event EventHandler<pdTreeViewArgs> BeforeExpand
			{
				[MethodImpl(MethodImplOptions.NoInlining)] add
				{
					this.mBeforeExpandEvent = (EventHandler<pdTreeViewArgs>)Delegate.Combine(this.mBeforeExpandEvent, value);
				}
				[MethodImpl(MethodImplOptions.NoInlining)] remove
				{
					this.mBeforeExpandEvent = (EventHandler<pdTreeViewArgs>)Delegate.Remove(this.mBeforeExpandEvent, value);
				}
			}
			
			/// <summary>
			/// Its handlers are what the private EndExpand property returns.
			/// </summary>
			public event EventHandler<pdTreeViewArgs> AfterExpand
			{
				[MethodImpl(MethodImplOptions.NoInlining)] add
				{
					this.mAfterExpandEvent = (EventHandler<pdTreeViewArgs>)Delegate.Combine(this.mAfterExpandEvent, value);
				}
				[MethodImpl(MethodImplOptions.NoInlining)] remove
				{
					this.mAfterExpandEvent = (EventHandler<pdTreeViewArgs>)Delegate.Remove(this.mAfterExpandEvent, value);
				}
			}
			
			/// <summary>
			/// Its handlers are what the private BeginCollapse property returns.
			/// </summary>
			public event EventHandler<pdTreeViewArgs> BeforeCollapse
			{
				[MethodImpl(MethodImplOptions.NoInlining)] add
				{
					this.mBeforeCollapseEvent = (EventHandler<pdTreeViewArgs>)Delegate.Combine(this.mBeforeCollapseEvent, value);
				}
				[MethodImpl(MethodImplOptions.NoInlining)] remove
				{
					this.mBeforeCollapseEvent = (EventHandler<pdTreeViewArgs>)Delegate.Remove(this.mBeforeCollapseEvent, value);
				}
			}
			
			/// <summary>
			/// Its handlers are what the private EndCollapse property returns.
			/// </summary>
			public event EventHandler<pdTreeViewArgs> AfterCollapse
			{
				[MethodImpl(MethodImplOptions.NoInlining)] add
				{
					this.mAfterCollapseEvent = (EventHandler<pdTreeViewArgs>)Delegate.Combine(this.mAfterCollapseEvent, value);
				}
				[MethodImpl(MethodImplOptions.NoInlining)] remove
				{
					this.mAfterCollapseEvent = (EventHandler<pdTreeViewArgs>)Delegate.Remove(this.mAfterCollapseEvent, value);
				}
			}
			
			/// <summary>
			/// Shares its backing field with the private Renaming property, so subscribing here is
			/// the same as subscribing to Renaming.
			/// </summary>
			public event EventHandler<pdTreeViewArgs> TextValidating
			{
				[MethodImpl(MethodImplOptions.NoInlining)] add
				{
					this.mTextValidatingEvent = (EventHandler<pdTreeViewArgs>)Delegate.Combine(this.mTextValidatingEvent, value);
				}
				[MethodImpl(MethodImplOptions.NoInlining)] remove
				{
					this.mTextValidatingEvent = (EventHandler<pdTreeViewArgs>)Delegate.Remove(this.mTextValidatingEvent, value);
				}
			}
			
			/// <summary>
			/// Shares its backing field with the private Renamed property.
			/// </summary>
			public event EventHandler TextChanged
			{
				[MethodImpl(MethodImplOptions.NoInlining)] add
				{
					this.mTextChangedEvent = (EventHandler)Delegate.Combine(this.mTextChangedEvent, value);
				}
				[MethodImpl(MethodImplOptions.NoInlining)] remove
				{
					this.mTextChangedEvent = (EventHandler)Delegate.Remove(this.mTextChangedEvent, value);
				}
			}
			
			/// <summary>
			/// Shares its backing field with the private RenameFinish property.
			/// </summary>
			public event EventHandler<pdTreeViewArgs> AfterEdited
			{
				[MethodImpl(MethodImplOptions.NoInlining)] add
				{
					this.mAfterEditedEvent = (EventHandler<pdTreeViewArgs>)Delegate.Combine(this.mAfterEditedEvent, value);
				}
				[MethodImpl(MethodImplOptions.NoInlining)] remove
				{
					this.mAfterEditedEvent = (EventHandler<pdTreeViewArgs>)Delegate.Remove(this.mAfterEditedEvent, value);
				}
			}
			
			public event EventHandler DoubleClick
			{
				[MethodImpl(MethodImplOptions.NoInlining)] add
				{
					this.mDoubleClickEvent = (EventHandler)Delegate.Combine(this.mDoubleClickEvent, value);
				}
				[MethodImpl(MethodImplOptions.NoInlining)] remove
				{
					this.mDoubleClickEvent = (EventHandler)Delegate.Remove(this.mDoubleClickEvent, value);
				}
			}
		#endregion

		//encapsulation property
		#region " encapsulation property "
			public bool IsRoot
			{
				[MethodImpl(MethodImplOptions.NoInlining)] get
				{
					return this.mIsRoot;
				}
				// The setter is internal, so only code in the same assembly can mark a node as the
				// root.
				[MethodImpl(MethodImplOptions.NoInlining)]
				internal set
				{
					this.mIsRoot = value;
				}
			}
			
			[Browsable(false)]
			public pdTreeView TreeView
			{
				[MethodImpl(MethodImplOptions.NoInlining)] get
				{
					// Resolved once: for a chain A, B, C where A has no parent, C's getter walks
					// up to A and copies A.mTreeView. If A has none, the field stays null and the
					// walk is repeated on the next call.
					if (this.mTreeView == null)
					{
						pdTreeNode pdTreeNode;
						// The loop has an empty body; it only moves the variable up until it
						// reaches a node whose mParent is null.
						for (pdTreeNode = this; pdTreeNode.mParent != null; pdTreeNode = pdTreeNode.mParent)
						{
						}
						this.mTreeView = pdTreeNode.mTreeView;
					}
					return this.mTreeView;
				}
			}
			
			public bool ClickAsExpand
			{
				[MethodImpl(MethodImplOptions.NoInlining)] get
				{
					return this.mClickAsExpand;
				}
				[MethodImpl(MethodImplOptions.NoInlining)]
				set
				{
					this.mClickAsExpand = value;
				}
			}
			
			public int CustomHeight
			{
				[MethodImpl(MethodImplOptions.NoInlining)] get
				{
					return this.mCustomHeight;
				}
				[MethodImpl(MethodImplOptions.NoInlining)]
				set
				{
					// Values of zero or below are stored as zero: -5 and 0 both give 0, while 24
					// stays 24.
					if (value <= 0)
					{
						value = 0;
					}
					this.mCustomHeight = value;
				}
			}
			
			public int NodeDiff
			{
				[MethodImpl(MethodImplOptions.NoInlining)] get
				{
					return this.mNodeDiff;
				}
				[MethodImpl(MethodImplOptions.NoInlining)]
				set
				{
					this.mNodeDiff = value;
				}
			}
			
			public bool IsLabel
			{
				[MethodImpl(MethodImplOptions.NoInlining)] get
				{
					return this.mIsLabel;
				}
				[MethodImpl(MethodImplOptions.NoInlining)]
				set
				{
					// The three fields are changed as one: setting true makes the node read-only
					// and hides its glyph, and setting false makes it editable again and shows the
					// glyph, even if mReadOnly had been set on its own before.
					this.mIsLabel = value;
					this.mReadOnly = value;
					this.mShowIconMore = !value;
					// Repaints so that the glyph change shows at once.
					this.Invalidate();
				}
			}
			
			[Browsable(false)]
			public bool IsSelected
			{
				[MethodImpl(MethodImplOptions.NoInlining)] get
				{
					return this.skChecked;
				}
			}
			
			[Browsable(false)]
			public bool IsExpanded
			{
				[MethodImpl(MethodImplOptions.NoInlining)] get
				{
					return this.mIconMoreIsExpand;
				}
				[MethodImpl(MethodImplOptions.NoInlining)]
				set
				{
					// The setter only stores the flag; it calls neither Expand nor Collapse,
					// raises no expand or collapse events and does not repaint.
					this.mIconMoreIsExpand = value;
				}
			}
			
			public int Level
			{
				[MethodImpl(MethodImplOptions.NoInlining)] get
				{
					// Recursive count of ancestors with the parentless node at -1: a node under it
					// is at 0 and a grandchild at 1. Each call walks the whole chain again, so the
					// cost grows with depth.
					if (this.Parent == null)
					{
						return -1;
					}
					return this.Parent.Level + 1;
				}
			}
			
			public virtual pdTreeNode Parent
			{
				[MethodImpl(MethodImplOptions.NoInlining)] get
				{
					return this.mParent;
				}
			}
			
			[Browsable(false)]
			[ListBindable(false)]
			public pdTreeNodeCollection ChildNodes
			{
				[MethodImpl(MethodImplOptions.NoInlining)] get
				{
					return this.mChildNodes;
				}
			}
			
			[Browsable(false)]
			public pdTreeNode FirstNode
			{
				[MethodImpl(MethodImplOptions.NoInlining)] get
				{
					// An empty collection gives null rather than an exception; callers must check
					// for null before using the result.
					if (this.mChildNodes.Count == 0)
					{
						return null;
					}
					return this.mChildNodes[0];
				}
			}

		#endregion

		//state the other parts share
		#region " shared state "
			private bool mRedDotEnable;
			/// <summary>
			/// When false, ToggleExpand leaves an expanded node open; expanding a collapsed node
			/// does not depend on this flag.
			/// </summary>
			private bool mCanCollapse;
			private string mFullPathSeparator;
			private int mButtonDiff;
			private bool mShowDebugDraw;
			/// <summary>
			/// Timer of a pending update; disposed with the node.
			/// </summary>
			private System.Timers.Timer mUpdateThread;
			private int mLatestMouseClick;
			private string mLastEditText;
			/// <summary>
			/// True while a loss of focus of the rename box should commit the edit.
			/// </summary>
			private bool mTemporaryFocusLost = true;
			private string lieDescription;
			private object mTagEx;
			private Type[] mVTypes;
			private object mVPara;
			private string mTextTemp;
			private bool mTheSameWidthOfTextAndIcon;
			/// <summary>
			/// Whether the node was expanded when it was last collapsed.
			/// </summary>
			private bool lastIsExpand;

			/// <summary>
			/// The child collection; the same as mChildNodes.
			/// </summary>
			private pdTreeNodeCollection mNodes
			{
				// A second name for mChildNodes; assigning here replaces the collection that
				// ChildNodes, FirstNode and ToggleExpand read.
				get { return this.mChildNodes; }
				set { this.mChildNodes = value; }
			}

			/// <summary>
			/// The button cells; they are the node's cells, which are laid out and painted.
			/// </summary>
			private List<skCell> mButtons
			{
				// A second name for mCells; assigning here replaces the cell list itself, not just
				// its contents.
				get { return this.mCells; }
				set { this.mCells = value; }
			}

			/// <summary>
			/// The rename box; the same as mEditTextBox.
			/// </summary>
			private skTextBox cmTextBox
			{
				get { return this.mEditTextBox; }
				set { this.mEditTextBox = value; }
			}

			/// <summary>
			/// Whether the node may be renamed; the same as mCanEdit.
			/// </summary>
			private bool mCanReName
			{
				get { return this.mCanEdit; }
				set { this.mCanEdit = value; }
			}

			private bool mRenameEnable
			{
				// A third name for mCanEdit, next to mCanReName.
				get { return this.mCanEdit; }
				set { this.mCanEdit = value; }
			}

			/// <summary>
			/// The collection this node belongs to: its parent's children; null while detached.
			/// </summary>
			private pdTreeNodeCollection mOwnerNodes
			{
				// Reads through the parent's ChildNodes property, so it always reflects that
				// parent's current collection, including the node itself.
				get { return this.mParent != null ? this.mParent.ChildNodes : null; }
			}

			/// <summary>
			/// Raised before a rename; the same handlers as TextValidating.
			/// </summary>
			private EventHandler<pdTreeViewArgs> Renaming
			{
				// These private properties return the current delegate as is; it is null when no
				// handler is attached, so it must be checked before it is invoked.
				get { return this.mTextValidatingEvent; }
			}

			/// <summary>
			/// Raised after a rename; the same handlers as TextChanged.
			/// </summary>
			private EventHandler Renamed
			{
				get { return this.mTextChangedEvent; }
			}

			/// <summary>
			/// Raised when an edit ends; the same handlers as AfterEdited.
			/// </summary>
			private EventHandler<pdTreeViewArgs> RenameFinish
			{
				get { return this.mAfterEditedEvent; }
			}

			/// <summary>
			/// BeginExpand, EndExpand, BeginCollapse and EndCollapse each return the backing field
			/// of the matching public expand or collapse event.
			/// </summary>
			private EventHandler<pdTreeViewArgs> BeginExpand
			{
				get { return this.mBeforeExpandEvent; }
			}

			private EventHandler<pdTreeViewArgs> EndExpand
			{
				get { return this.mAfterExpandEvent; }
			}

			private EventHandler<pdTreeViewArgs> BeginCollapse
			{
				get { return this.mBeforeCollapseEvent; }
			}

			private EventHandler<pdTreeViewArgs> EndCollapse
			{
				get { return this.mAfterCollapseEvent; }
			}

			/// <summary>
			/// Raised when the expand glyph of a node is clicked, with the node and the More button.
			/// </summary>
			public event EventHandler<pdTreeViewArgs> ItemControlClicked;

			/// <summary>
			/// Raised for mouse moves while a button is held over the node.
			/// </summary>
			public event MouseEventHandler MouseMovePress;

			[MethodImpl(MethodImplOptions.NoInlining)]
			public pdTreeNode() : this("", "", Color.Black, false, false)
			{
			}

			/// <summary>
			/// Both convenience constructors chain to the same five-argument constructor, so any
			/// setup done there applies to every node, whichever way it is created.
			/// </summary>
			[MethodImpl(MethodImplOptions.NoInlining)]
			public pdTreeNode(string key, string text) : this(key, text, Color.Black, false, false)
			{
			}

			/// <summary>
			/// The node whose drag-and-drop settings this node follows.
			/// </summary>
			internal pdTreeNode GetDragRootNode()
			{
				// No walk up the parents happens here, unlike TreeView; the stored reference is
				// returned as it stands.
				return this.mDragNode;
			}

			/// <summary>
			/// Appends the texts of the node's ancestors and its own, joined by the separator; the
			/// tree's root adds nothing.
			/// </summary>
			private void RecursiveSetFullPath(System.Text.StringBuilder path, string separator)
			{
				// The parentless top node ends the recursion and adds no text. For A (no parent),
				// B "Devices" and C "Cam1" with separator "/", C calls B, which calls A; B then
				// appends "Devices" to the empty builder, and C appends "/Cam1", giving
				// "Devices/Cam1".
				if (this.mParent == null)
				{
					return;
				}
				this.mParent.RecursiveSetFullPath(path, separator);
				// The separator goes only between texts, so a builder that starts out non-empty
				// gets a separator before the first text. If the first text is empty, the next
				// text gets no separator before it either.
				if (path.Length > 0)
				{
					path.Append(separator);
				}
				path.Append(this.mText);
			}

			/// <summary>
			/// A click on the expand glyph opens or closes the node.
			/// </summary>
			private void pdTreeNode_MoreClick(object sender, EventArgs e)
			{
				// Labels and read-only nodes ignore clicks on the glyph.
				if (this.IsLabel || this.mReadOnly)
				{
					return;
				}
				ToggleExpand();
			}

			/// <summary>
			/// With ClickAsExpand, a click on the row opens or closes the node as well.
			/// </summary>
			private void pdTreeNode_Click(object sender, EventArgs e)
			{
				// A row click toggles only when ClickAsExpand is on and the node is neither a
				// label nor read-only.
				if (!this.mClickAsExpand || this.IsLabel || this.mReadOnly)
				{
					return;
				}
				ToggleExpand();
			}

			private void ToggleExpand()
			{
				// A leaf has nothing to show, so the click does nothing and no expand or collapse
				// event can be raised for it.
				if (this.mChildNodes == null || this.mChildNodes.Count == 0)
				{
					return;
				}
				// An expanded node with mCanCollapse false stays open. A collapsed node with
				// children always goes to Expand.
				if (this.mIconMoreIsExpand)
				{
					if (this.mCanCollapse)
					{
						Collapse();
					}
				}
				else
				{
					Expand();
				}
			}
		#endregion
	}
}
