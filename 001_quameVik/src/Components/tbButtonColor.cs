namespace quameVik.Components
{
    /// <summary>
    /// 按钮配色
    /// </summary>
    public enum tbButtonColor
    {
        blue,
        light
    }
}
