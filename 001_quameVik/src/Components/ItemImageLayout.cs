namespace quameVik.Components
{
    /// <summary>
    /// 行内图片的位置。
    /// </summary>
    public enum ItemImageLayout
    {
        None,
        Center
    }
}
