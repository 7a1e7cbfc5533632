namespace quameVik.Components
{
    /// <summary>
    /// 按钮单元格中被点中的按钮：序号和图片高度。
    /// </summary>
    public class tbCellButtonInfo
    {
        public int Index { get; set; }
        public int ImageHeight { get; set; }
    }
}
