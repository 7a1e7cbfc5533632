namespace quameVik.Components
{
    /// <summary>
    /// 边框样式
    /// </summary>
    public enum BorderStyle
    {
        None,
        FixedSingle
    }
}
