namespace quameVik.Components
{
    /// <summary>
    /// 按钮风格
    /// </summary>
    public enum uStyle
    {
        Normal
    }
}
