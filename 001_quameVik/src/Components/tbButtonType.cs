namespace quameVik.Components
{
    /// <summary>
    /// 自绘按钮的类型
    /// </summary>
    public enum tbButtonType
    {
        Normal,
        ExitBtn
    }
}
