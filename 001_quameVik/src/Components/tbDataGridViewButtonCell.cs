using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 按钮单元格：值作为按钮文字画在单元格中；Info 记录被点中的按钮。
    /// </summary>
    public class tbDataGridViewButtonCell : tbDataGridViewCell
    {
        private object mInfo = new tbCellButtonInfo();

        public tbDataGridViewButtonCell()
        {
            this.AutoSetCellContent = true;
        }

        /// <summary>值为按钮文字</summary>
        public override System.Type ValueType
        {
            get { return typeof(string); }
        }

        public override System.Type FormattedValueType
        {
            get { return typeof(string); }
        }

        /// <summary>被点中的按钮的信息（默认为 tbCellButtonInfo）</summary>
        public object Info
        {
            get { return mInfo; }
            set { mInfo = value; }
        }

        /// <summary>是否用单元格的值作为按钮文字</summary>
        public bool AutoSetCellContent { get; set; }

        public override object Clone()
        {
            tbDataGridViewButtonCell cell = (tbDataGridViewButtonCell)base.Clone();
            cell.AutoSetCellContent = this.AutoSetCellContent;
            return cell;
        }

        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex,
            DataGridViewElementStates elementState, object value, object formattedValue, string errorText, DataGridViewCellStyle cellStyle,
            DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            base.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts);
            if (AutoSetCellContent && formattedValue != null)
            {
                Rectangle button = Rectangle.Inflate(cellBounds, -4, -4);
                ControlPaint.DrawButton(graphics, button, ButtonState.Normal);
                TextRenderer.DrawText(graphics, formattedValue.ToString(), cellStyle.Font, button, cellStyle.ForeColor,
                    TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.SingleLine | TextFormatFlags.EndEllipsis);
            }
        }
    }
}
