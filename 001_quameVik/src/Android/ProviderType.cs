namespace quameVik.Android
{
    /// <summary>
    /// 设备类型
    /// </summary>
    public enum ProviderType
    {
        /// <summary>
        /// Aosp
        /// </summary>
        Aosp = 1,

        /// <summary>
        /// AR Engine
        /// </summary>
        Ae = 2
    }
}
