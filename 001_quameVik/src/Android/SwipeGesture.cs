namespace quameVik.Android
{
    /// <summary>
    /// 手势枚举.
    /// </summary>
    public enum SwipeGesture
    {
        /// <summary>
        /// 下拉状态栏.
        /// </summary>
        PULL_NOTIFICATION = 1,

        /// <summary>
        /// 上划屏幕解锁.
        /// </summary>
        SLIDE_UP_UNLOCK = 2,

        /// <summary>
        /// 向下滚动.
        /// </summary>
        SCROLL_DOWN = 3,

        /// <summary>
        ///  向上滚动.
        /// </summary>
        SCROLL_UP = 4
    }
}
