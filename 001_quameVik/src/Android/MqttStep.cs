namespace quameVik.Android
{
    /// <summary>
    /// Mqtt相关流程
    /// </summary>
    public enum MqttStep
    {
        /// <summary>
        /// None is the only member, so any other number cast to this type has no name.
        /// </summary>
        None = 0,

    }
}
