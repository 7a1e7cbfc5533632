using System;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 树节点控件：图标、文字和右侧的计数；IsLabel 的节点是分组标题。
    /// 子节点放在 Nodes 里，Parent 为上级节点。
    /// </summary>
    public class tbTreeNode : Control
    {
        private tbTreeNode mParent;
        private tbTreeNodeCollection mNodes;
        private Image mNodeIcon;
        private string mNodeCountNumber = "";
        private bool mIsLabel;
        private bool mShowPlusMinus;

        public tbTreeNode()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.UserPaint |
                ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            this.BackColor = Color.Transparent;
            mNodes = new tbTreeNodeCollection(this);
        }

        /// <summary>上级节点</summary>
        public new tbTreeNode Parent
        {
            get { return mParent; }
            set { mParent = value; }
        }

        /// <summary>子节点</summary>
        public tbTreeNodeCollection Nodes
        {
            get { return mNodes; }
        }

        public Image NodeIcon
        {
            get { return mNodeIcon; }
            set { mNodeIcon = value; Invalidate(); }
        }

        /// <summary>节点右侧显示的计数</summary>
        public string NodeCountNumber
        {
            get { return mNodeCountNumber; }
            set { mNodeCountNumber = value; Invalidate(); }
        }

        public bool IsLabel
        {
            get { return mIsLabel; }
            set { mIsLabel = value; Invalidate(); }
        }

        public bool ShowPlusMinus
        {
            get { return mShowPlusMinus; }
            set { mShowPlusMinus = value; Invalidate(); }
        }

        /// <summary>
        /// 所在的树：顺着上级节点找到根节点，再找承载它的 tbTreeView。
        /// </summary>
        public tbTreeView TreeView
        {
            get
            {
                tbTreeNode root = this;
                while (root.mParent != null)
                    root = root.mParent;
                Control c = ((Control)root).Parent;
                while (c != null && !(c is tbTreeView))
                    c = c.Parent;
                return c as tbTreeView;
            }
        }

        /// <summary>
        /// 检查 node 能否成为本节点的子节点：不能是本节点自己或它的上级。
        /// </summary>
        public void ValidateNode(tbTreeNode node)
        {
            for (tbTreeNode p = this; p != null; p = p.mParent)
            {
                if (object.ReferenceEquals(p, node))
                    throw new ArgumentException("A node cannot be added under itself or one of its own children.");
            }
        }

        /// <summary>重新绘制本节点</summary>
        public void UpdateItem()
        {
            this.Invalidate();
        }

        protected override void OnTextChanged(EventArgs e)
        {
            Invalidate();
            base.OnTextChanged(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            tbTreeView tree = this.TreeView;
            Rectangle rect = this.ClientRectangle;
            Padding pad = tree != null ? tree.tbNodePadding : new Padding(10, 0, 10, 0);
            int x = rect.X + pad.Left;

            if (tree != null && object.ReferenceEquals(tree.SelectedNode, this) && tree.tbNodeSelectedBackground != null)
                g.DrawImage(tree.tbNodeSelectedBackground, rect);

            if (mNodeIcon != null)
            {
                g.DrawImage(mNodeIcon, new Rectangle(x, rect.Y + (rect.Height - mNodeIcon.Height) / 2, mNodeIcon.Width, mNodeIcon.Height));
                x += mNodeIcon.Width + 4;
            }

            int countWidth = 0;
            if (!string.IsNullOrEmpty(mNodeCountNumber))
            {
                countWidth = TextRenderer.MeasureText(mNodeCountNumber, this.Font).Width;
                Rectangle countRect = new Rectangle(rect.Right - pad.Right - countWidth, rect.Y, countWidth, rect.Height);
                TextRenderer.DrawText(g, mNodeCountNumber, this.Font, countRect, this.ForeColor,
                    TextFormatFlags.VerticalCenter | TextFormatFlags.Right | TextFormatFlags.SingleLine);
            }

            Font font = tree != null ? (mIsLabel ? tree.tbNodeLabelFont : tree.tbNodeFont) : this.Font;
            Color fore = this.ForeColor;
            Rectangle textRect = new Rectangle(x, rect.Y, Math.Max(0, rect.Right - pad.Right - countWidth - x), rect.Height);
            TextRenderer.DrawText(g, this.Text, font ?? this.Font, textRect, fore,
                TextFormatFlags.VerticalCenter | TextFormatFlags.Left | TextFormatFlags.SingleLine | TextFormatFlags.EndEllipsis);
        }
    }
}
