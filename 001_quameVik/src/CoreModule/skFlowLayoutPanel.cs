using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.CoreModule
{
	/// <summary>
	/// Panel derived from skPanel that arranges child items in a flowing layout, with optional
	/// group captions, grid lines, divider images and an empty-state picture and message.
	/// </summary>
	public class skFlowLayoutPanel : skPanel
	{
		/// <summary>
		/// Default empty-state message, drawn in noDataTextFont and noDataTextColor.
		/// </summary>
		private string noDataText = "尚无数据";
		private Font noDataTextFont = new System.Drawing.Font("微软雅黑", 12f);
		private Color noDataTextColor = Color.Black;
		private Point groupNameOffset = new Point();
		/// <summary>
		/// Default spacing between items, in pixels.
		/// </summary>
		private int marginItem = 6;
		private int groupNamePlaceItem;
		private bool showGroup;
		private bool showGrid = true;
		private bool autoSizeSubview = true;
		private int rowCount = 1;
		private Image noDataImage = null;
		private string groupName = null;
		private Font groupNameFont = new System.Drawing.Font("微软雅黑", 12f);
		private Color groupNameColor = Color.Black;
		/// <summary>
		/// Default grid line spacing, in pixels; lines use a light grey.
		/// </summary>
		private int gridSpacing = 3;
		private Color gridColor = Color.FromArgb(240, 240, 240);
		private FlowDirection flowDirection = System.Windows.Forms.FlowDirection.LeftToRight;
		private Image splitImage = null;
		private bool showNoData = false;
		private bool isLayouting = false;
		private bool layoutSuspended = false;

		/// <summary>
		/// Hidden from the designer property grid so it is only set from code.
		/// </summary>
		[Browsable(false)]
		public override bool IsSuspendLayout { get; set; }

		public bool skAutoSizeSubview { get; set; }

		public string skGroupName { get; set; }

		public Font skGroupNameFont { get; set; }

		public Color skGroupNameColor { get; set; }

		public Color skGridColor { get; set; }

		public int skMarginItem { get; set; }

		public int skGroupNamePlaceItem { get; set; }

		public Point skGroupNameOffset { get; set; }

		public bool skShowGroup { get; set; }

		public bool skShowGrid { get; set; }

		public FlowDirection skFlowDirection { get; set; }

		public Image skSplitImage { get; set; }

		public bool skShowNoData { get; set; }

		public Image skNoDataImage { get; set; }

		public string skNoDataText { get; set; }

		public Font skNoDataTextFont { get; set; }

		public Color skNoDataTextColor { get; set; }

		protected override void OnResize(EventArgs e)
		{
		}

		protected override void OnControlAdded(ControlEventArgs e)
		{
		}

		public virtual bool AutoSizeByScrollView()
		{
			// This base version always reports true; subclasses may override it.
			return true;
		}

		/// <summary>
		/// refreshUI defaults to false when callers omit it.
		/// </summary>
		public virtual void AutoLayout(bool refreshUI = false)
		{
		}

		protected override void OnPaint(PaintEventArgs e)
		{
		}
	}
}
