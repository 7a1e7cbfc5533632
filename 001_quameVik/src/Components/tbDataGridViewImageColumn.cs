namespace quameVik.Components
{
    /// <summary>
    /// 图片列：单元格为 tbDataGridViewImageCell。
    /// </summary>
    public class tbDataGridViewImageColumn : tbDataGridViewColumn
    {
        public tbDataGridViewImageColumn()
        {
            this.CellTemplate = new tbDataGridViewImageCell();
        }
    }
}
