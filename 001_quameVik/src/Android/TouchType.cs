namespace quameVik.Android
{
    /// <summary>
    /// Starts at 1, so 0 is not a named field; later members follow on, giving TouchPressure the
    /// value 6.
    /// </summary>
    public enum TouchType
    {
        /// <summary>
        /// 手指操作
        /// </summary>
        TouchKind = 1,
        /// <summary>
        /// 手指ID
        /// </summary>
        TouchId,
        /// <summary>
        /// 手指X轴坐标
        /// </summary>
        TouchX,
        /// <summary>
        /// 手指Y轴坐标
        /// </summary>
        TouchY,
        /// <summary>
        /// 手指按下安卓不保留CS
        /// </summary>
        TouchKeepCs,
        /// <summary>
        /// 手指按下压力
        /// </summary>
        TouchPressure,
        // Commands of one touch packet (Touch.ToArByte).
        Key, KeyDis, Down, Move, Up, Ask, Backlight
    }
}
