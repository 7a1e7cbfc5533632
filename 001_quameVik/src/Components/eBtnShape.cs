namespace quameVik.Components
{
    /// <summary>
    /// 按钮形状
    /// </summary>
    public enum eBtnShape
    {
        Rectangle,
        ControlBox
    }
}
