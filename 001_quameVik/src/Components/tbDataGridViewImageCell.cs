using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// 图片单元格：值为图片，居中画在单元格中。
    /// </summary>
    public class tbDataGridViewImageCell : tbDataGridViewCell
    {
        public override System.Type ValueType
        {
            get { return typeof(Image); }
        }

        public override System.Type FormattedValueType
        {
            get { return typeof(Image); }
        }

        protected override object GetFormattedValue(object value, int rowIndex, ref DataGridViewCellStyle cellStyle,
            System.ComponentModel.TypeConverter valueTypeConverter, System.ComponentModel.TypeConverter formattedValueTypeConverter,
            DataGridViewDataErrorContexts context)
        {
            return value;
        }

        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex,
            DataGridViewElementStates elementState, object value, object formattedValue, string errorText, DataGridViewCellStyle cellStyle,
            DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            base.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts);
            Image img = value as Image;
            if (img != null)
            {
                graphics.DrawImage(img, new Rectangle(cellBounds.X + (cellBounds.Width - img.Width) / 2,
                    cellBounds.Y + (cellBounds.Height - img.Height) / 2, img.Width, img.Height));
            }
        }
    }
}
