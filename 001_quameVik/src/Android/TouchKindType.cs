namespace quameVik.Android
{
    /// <summary>
    /// 手指操作
    /// </summary>
    public enum TouchKindType
    {
        /// <summary>
        /// None is 0, so an uninitialised TouchKindType reads as no finger action.
        /// </summary>
        None,
        /// <summary>
        ///  手指按下
        /// </summary>
        Press,
        /// <summary>
        ///  手指移动
        /// </summary>
        Update,
        /// <summary>
        ///  手指松开
        /// </summary>
        Release,
        AirPointerDown
    }
}
