namespace quameVik.Android
{
    /// <summary>
    /// None is 0, so an unset operation is neither Forced nor Normal.
    /// </summary>
    public enum LivingOperation
    {
        None = 0,
        /// <summary>
        /// 强制
        /// </summary>
        Forced = 1,

        /// <summary>
        /// 标准
        /// </summary>
        Normal = 2
    }
}
