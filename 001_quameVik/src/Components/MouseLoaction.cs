namespace quameVik.Components
{
    /// <summary>
    /// 鼠标在无边框窗体上的位置（用于拖动改变大小）。
    /// None is 0, so an unset field reads as "not on an edge".
    /// </summary>
    public enum MouseLoaction
    {
        None = 0,
        Left,
        Top,
        Right,
        Bottom,
        LeftTop,
        RightTop,
        LeftBottom,
        RightBottom
    }
}
