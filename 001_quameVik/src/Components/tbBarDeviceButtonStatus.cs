namespace quameVik.Components
{
    /// <summary>
    /// tbBarDeviceButton状态
    /// </summary>
    public enum tbBarDeviceButtonStatus
    {
        /// <summary>
        /// iPhone
        /// </summary>
        IPhone,
        /// <summary>
        /// iPad
        /// </summary>
        IPad,
        /// <summary>
        /// Android
        /// </summary>
        Android,
        Connected,
        UnConnected,
        Visible,
        InVisible
    }
}
