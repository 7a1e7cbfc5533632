/*
 * Provides a tree view control, built on tbFlowLayoutPanel, that stores colours, fonts, padding
 * and images for drawing its nodes, and paints an optional corner image and a clipped background
 * image behind its children. Subscribers to the selection-change and discharge-button events are
 * kept in private delegate fields through explicit add/remove accessors.
 * OnNodeDischargeButtonClick re-raises a node's discharge event with the view as sender. The
 * ActiveNodeDrapDrop overloads attach caller-supplied drag handlers to a node. Two EventArgs
 * classes carry the affected node and a Cancel flag that handlers can set.
 */
namespace quameVik.Components
{
	using System;
	using System.ComponentModel;
	using System.Drawing;
	using System.Drawing.Drawing2D;
	using System.Windows.Forms;

	[DefaultEvent("SelectedIndexChanged"), Docking(DockingBehavior.Ask)]
	public partial class tbTreeView : tbFlowLayoutPanel
	{
		private ImageList imageList;
		private tbTreeNode activeNode;
		private bool initialized;
		private int indentValue;
		private int itemHeightValue;
		private tbTreeNode lastSelectedNode;
		private string splitText;
		private Image backgroundImage;
		/// <summary>
		/// Supplies the left, top, right and bottom margins that OnPaintBackground uses to clip the
		/// background image.
		/// </summary>
		private tbSplitStructure splitStructure;
		private Rectangle backgroundRect;
		private tbTreeNode hoverNode;
		/// <summary>
		/// The constructor sets its interval to 500 ms.
		/// </summary>
		private System.Windows.Forms.Timer refreshTimer;
		private bool refreshPending;
		private Image cornerImage;
		private Color countSelectedColor;
		private Color shadowColor;
		private Color nodeForeColor;
		private Color labelForeColor;
		private Padding nodePadding;
		private Font nodeFont;
		private Font labelFont;
		private Image selectedBackground;
		private int nodeDiff;
		public delegate void SelectedIndexChangedEventHandler(object sender, tbTreeView_SelectedIndexChanged_EventArgs e);
		public delegate void DischargeButtonClickEventHandler(object sender, tbTreeView_DischargeButtonClick_EventArgs e);
		/// <summary>
		/// Each field stays null until the matching event gets a subscriber, which is why raising
		/// code checks for null first.
		/// </summary>
		private SelectedIndexChangedEventHandler selectedIndexChangedHandler;
		private DischargeButtonClickEventHandler dischargeButtonClickHandler;

		public event SelectedIndexChangedEventHandler SelectedIndexChanged
		{
			add
			{
				this.selectedIndexChangedHandler += value;
			}
			remove
			{
				this.selectedIndexChangedHandler -= value;
			}
		}

		public event DischargeButtonClickEventHandler DischargeButtonClick
		{
			add
			{
				this.dischargeButtonClickHandler += value;
			}
			remove
			{
				this.dischargeButtonClickHandler -= value;
			}
		}

		/// <summary>
		/// Sets the defaults: indent 16, item height 45, padding 10 on every side and nodeDiff -1.
		/// All three text colours start as the same dark grey.
		/// </summary>
		public tbTreeView()
		{
			this.activeNode = null;
			this.initialized = false;
			this.indentValue = 0x10;
			this.itemHeightValue = 0x2d;
			this.lastSelectedNode = null;
			this.splitText = "";
			this.backgroundImage = null;
			this.backgroundRect = new Rectangle(0, 0, 0, 0);
			this.hoverNode = null;
			this.refreshTimer = new System.Windows.Forms.Timer();
			this.refreshPending = false;
			this.cornerImage = null;
			this.countSelectedColor = Color.FromArgb(0xeb, 0xf3, 0xfd);
			this.shadowColor = Color.FromArgb(0x39, 0x39, 0x39);
			this.nodeForeColor = Color.FromArgb(0x39, 0x39, 0x39);
			this.labelForeColor = Color.FromArgb(0x39, 0x39, 0x39);
			this.nodePadding = new Padding(10);
			this.nodeDiff = -1;
			// With UserPaint and AllPaintingInWmPaint, all drawing goes through this control's
			// paint overrides. ResizeRedraw repaints the whole control after a resize, and double
			// buffering reduces flicker.
			base.SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.ResizeRedraw | ControlStyles.DoubleBuffer, true);
			base.DoubleBuffered = true;
			this.refreshTimer.Interval = 0x1f4;
			// Both fonts copy base.Font as it is at construction time, so later changes to Font do
			// not reach them.
			this.nodeFont = new Font(base.Font, FontStyle.Regular);
			this.labelFont = new Font(base.Font, FontStyle.Regular | FontStyle.Italic | FontStyle.Bold);
		}

		/// <summary>
		/// Passes the same event args on, but uses the view as sender, so subscribers never see the
		/// node in that argument; the node stays available through b.Node.
		/// </summary>
		private void OnNodeDischargeButtonClick(object a, tbTreeView_DischargeButtonClick_EventArgs b)
		{
			if ((this.dischargeButtonClickHandler != null))
			{
				this.dischargeButtonClickHandler(this, b);
			}
		}

		/// <summary>
		/// The string is stored unchanged. Its description gives the order WidthLeft, HeightTop,
		/// WidthRight, HeightBottom.
		/// </summary>
		[Description("背景图片的切割位置（WidthLeft,HeightTop,WidthRight,HeightBottom）")]
		public string tbSplit
		{
			get
			{
				return this.splitText;
			}
			set
			{
				this.splitText = value;
			}
		}

		public Image tbBackgroundImage
		{
			get
			{
				return this.backgroundImage;
			}
			set
			{
				this.backgroundImage = value;
			}
		}

		public ImageList ImageList
		{
			get
			{
				return this.imageList;
			}
			set
			{
				this.imageList = value;
			}
		}

		public tbTreeNode SelectedNode { get; set; }

		/// <summary>
		/// Top-level node collection, created with a null owner.
		/// </summary>
		public tbTreeNodeCollection Nodes { get; } = new tbTreeNodeCollection(null);

		public int ItemHeight { get; set; }

		public int Indent { get; set; }

		/// <summary>
		/// The description says this separator goes between node texts in the path returned by a
		/// node's FullPath.
		/// </summary>
		[Description("用于由节点的 FullPath 属性返回的路径的字符串分隔符")]
		public string PathSeparator { get; set; }

		public new bool Enabled
		{
			get
			{
				return base.Enabled;
			}
			set
			{
				base.Enabled = value;
			}
		}

		public Color tbNodeCountSelectedColor
		{
			get
			{
				return this.countSelectedColor;
			}
			set
			{
				// Like the other tbNode setters, this only stores a changed value and asks for no
				// repaint, so the change appears on the next paint.
				if (value != this.countSelectedColor)
				{
					this.countSelectedColor = value;
				}
			}
		}

		[Browsable(true), Description("文字阴影的颜色")]
		public Color tbNodeShadowColor
		{
			get
			{
				return this.shadowColor;
			}
			set
			{
				if (value != this.shadowColor)
				{
					this.shadowColor = value;
				}
			}
		}

		public Color tbNodeForeColor
		{
			get
			{
				return this.nodeForeColor;
			}
			set
			{
				if (value != this.nodeForeColor)
				{
					this.nodeForeColor = value;
				}
			}
		}

		public Color tbNodeLabelForeColor
		{
			get
			{
				return this.labelForeColor;
			}
			set
			{
				if (value != this.labelForeColor)
				{
					this.labelForeColor = value;
				}
			}
		}

		public Font tbNodeFont
		{
			get
			{
				return this.nodeFont;
			}
			set
			{
				if (value != this.nodeFont)
				{
					this.nodeFont = value;
				}
			}
		}

		public Font tbNodeLabelFont
		{
			get
			{
				return this.labelFont;
			}
			set
			{
				if (value != this.labelFont)
				{
					this.labelFont = value;
				}
			}
		}

		public Image tbNodeSelectedBackground
		{
			get
			{
				return this.selectedBackground;
			}
			set
			{
				if (value != this.selectedBackground)
				{
					this.selectedBackground = value;
				}
			}
		}

		public Padding tbNodePadding
		{
			get
			{
				return this.nodePadding;
			}
			set
			{
				Padding padding = this.nodePadding;
				// Padding is a struct, so == compares all four sides by value.
				if (!(value == padding))
				{
					this.nodePadding = value;
				}
			}
		}

		public int tbNodeDiff
		{
			get
			{
				return this.nodeDiff;
			}
			set
			{
				if (value != this.nodeDiff)
				{
					this.nodeDiff = value;
				}
			}
		}

		/// <summary>
		/// Returns None no matter what is set, and writes only None to the base, so designer or
		/// code settings have no effect.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never), Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public override System.Windows.Forms.ImageLayout BackgroundImageLayout
		{
			get
			{
				return System.Windows.Forms.ImageLayout.None;
			}
			set
			{
				base.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
			}
		}

		[Browsable(false), EditorBrowsable(EditorBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public new FlowDirection FlowDirection => System.Windows.Forms.FlowDirection.TopDown;

		/// <summary>
		/// Does not call base.OnPaintBackground, so no default background fill is painted. The
		/// corner image is drawn at its native size in the top-right corner.
		/// </summary>
		protected override void OnPaintBackground(PaintEventArgs e)
		{
			Graphics g = e.Graphics;
			// Favours speed over smoothing for any scaling or shapes drawn through this Graphics.
			g.InterpolationMode = InterpolationMode.NearestNeighbor;
			g.SmoothingMode = SmoothingMode.HighSpeed;
			if ((this.cornerImage != null))
			{
				g.DrawImage(this.cornerImage, base.Width - this.cornerImage.Width, 0);
			}
			if ((this.backgroundImage != null))
			{
				// Example: with Width 200, Height 100 and all four margins set to 4, the clip is
				// Rectangle(4, 4, 196, 96), and the image is drawn from (0, 0) inside it.
				g.Clip = new Region(new Rectangle(this.splitStructure.WidthLeft, this.splitStructure.HeightTop, base.Width - this.splitStructure.WidthRight, base.Height - this.splitStructure.HeightBottom));
				g.DrawImage(this.backgroundImage, 0, 0);
				g.Clip = new Region(Rectangle.Empty);
			}
		}

		/// <summary>
		/// Setting AllowDrop lets the node accept drops. Every call adds the handlers again, so
		/// calling twice for one node runs each handler twice per event.
		/// </summary>
		public void ActiveNodeDrapDrop(tbTreeNode node, DragEventHandler nodeDragDrop)
		{
			node.AllowDrop = true;
			node.DragDrop += nodeDragDrop;
		}

		public void ActiveNodeDrapDrop(tbTreeNode node, DragEventHandler nodeDragEnter, DragEventHandler nodeDragDrop)
		{
			node.AllowDrop = true;
			node.DragEnter += nodeDragEnter;
			node.DragDrop += nodeDragDrop;
		}

		public void ActiveNodeDrapDrop(tbTreeNode node, DragEventHandler nodeDragEnter, DragEventHandler nodeDragDrop, EventHandler nodeDragLeave)
		{
			node.AllowDrop = true;
			node.DragEnter += nodeDragEnter;
			node.DragDrop += nodeDragDrop;
			node.DragLeave += nodeDragLeave;
		}

		/// <summary>
		/// The sender must be a tbTreeNode; any other type makes the cast throw
		/// InvalidCastException.
		/// </summary>
		private void OnNodeFontChanged(object a, EventArgs b)
		{
			tbTreeNode node = (tbTreeNode)a;
			node.UpdateItem();
		}

		private void OnNodeIndexChanged(object a, EventArgs b)
		{
			tbTreeNode node = (tbTreeNode)a;
			node.UpdateItem();
		}
	}
	/// <summary>
	/// Arguments for selection changes. Action has no setter and the constructor does not assign
	/// it, so it always reads as the default TreeViewAction value.
	/// </summary>
	public class tbTreeView_SelectedIndexChanged_EventArgs : EventArgs
	{
		private TreeViewAction action;
		private tbTreeNode node;
		private bool cancel;

		public tbTreeView_SelectedIndexChanged_EventArgs(tbTreeNode Node)
		{
			this.node = Node;
		}

		public TreeViewAction Action
		{
			get
			{
				return this.action;
			}
		}
		public tbTreeNode Node
		{
			get
			{
				return this.node;
			}
		}
		/// <summary>
		/// Handlers may set this flag; the setter writes only when the value differs.
		/// </summary>
		public bool Cancel
		{
			get
			{
				return this.cancel;
			}
			set
			{
				bool current = this.cancel;
				if ((value != current))
				{
					this.cancel = value;
				}
			}
		}
	}
	public class tbTreeView_DischargeButtonClick_EventArgs : EventArgs
	{
		private tbTreeNode node;
		private bool cancel;

		/// <summary>
		/// The fields are reset and then assigned, so Cancel always starts false with this
		/// overload.
		/// </summary>
		public tbTreeView_DischargeButtonClick_EventArgs(tbTreeNode Node)
		{
			this.node = null;
			this.cancel = false;
			this.node = Node;
			this.cancel = false;
		}

		/// <summary>
		/// Lets the raiser start Cancel at a chosen value instead of false.
		/// </summary>
		public tbTreeView_DischargeButtonClick_EventArgs(tbTreeNode Node, bool blnCancel)
		{
			this.node = null;
			this.cancel = false;
			this.node = Node;
			this.cancel = blnCancel;
		}

		public tbTreeNode Node
		{
			get
			{
				return this.node;
			}
		}
		public bool Cancel
		{
			get
			{
				return this.cancel;
			}
			set
			{
				bool current = this.cancel;
				if ((value != current))
				{
					this.cancel = value;
				}
			}
		}
	}
}
