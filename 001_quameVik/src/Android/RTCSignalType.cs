namespace quameVik.Android
{
    /// <summary>
    /// mqtt is 0, so an unassigned signal type reads as mqtt rather than wss.
    /// </summary>
    public enum RTCSignalType
    {
        /// <summary>
        /// mqtt
        /// </summary>
        mqtt = 0,
        /// <summary>
        /// websocket
        /// </summary>
        wss=1
    }
}
