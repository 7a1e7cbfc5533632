namespace quameVik.Components
{
    /// <summary>
    /// 圆角位置
    /// </summary>
    public enum RoundStyle
    {
        None,
        All
    }
}
