using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 表格行：普通行，或显示分组标题的分组行。
    /// </summary>
    public class tbDataGridViewRow : DataGridViewRow
    {
        /// <summary>
        /// 行上显示的按钮名称。
        /// </summary>
        public class ButtonList : List<string>
        {
            /// <summary>名称为 name 的按钮（没有时为空序列）</summary>
            public IEnumerable<string> Select(string name)
            {
                return this.Where(b => b == name);
            }
        }

        private readonly ButtonList mShowButtons = new ButtonList();

        public tbDataGridViewRow()
        {
        }

        public tbDataGridViewRow(bool isGroup, string groupText)
        {
            this.tbIsGroup = isGroup;
            this.GroupText = groupText;
        }

        public bool tbIsGroup { get; set; }
        public string GroupText { get; set; }
        public ItemImageLayout tbImageLayout { get; set; }

        public ButtonList ShowButtons
        {
            get { return mShowButtons; }
        }

        /// <summary>行高</summary>
        public int tbRowHeight
        {
            get { return this.Height; }
            set { this.Height = value; }
        }

        /// <summary>
        /// 分组行画底色和分组标题；普通行按表格的方式画。
        /// </summary>
        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle rowBounds, int rowIndex,
            DataGridViewElementStates rowState, bool isFirstDisplayedRow, bool isLastVisibleRow)
        {
            if (!tbIsGroup || this.DataGridView == null)
            {
                base.Paint(graphics, clipBounds, rowBounds, rowIndex, rowState, isFirstDisplayedRow, isLastVisibleRow);
                return;
            }
            DataGridViewCellStyle style = this.InheritedStyle;
            using (SolidBrush brush = new SolidBrush(style.BackColor))
                graphics.FillRectangle(brush, rowBounds);
            if (!string.IsNullOrEmpty(GroupText))
            {
                Rectangle textRect = new Rectangle(rowBounds.X + 8, rowBounds.Y, rowBounds.Width - 8, rowBounds.Height);
                TextRenderer.DrawText(graphics, GroupText, style.Font ?? this.DataGridView.Font, textRect, style.ForeColor,
                    TextFormatFlags.Left | TextFormatFlags.VerticalCenter | TextFormatFlags.SingleLine | TextFormatFlags.EndEllipsis);
            }
        }
    }
}
