namespace quameVik.Android
{
    /// <summary>
    /// First ports tried for the links to a phone. PortManager takes the first free port from each
    /// and reserves the next 1000, so the starts lie 1000 apart.
    /// </summary>
    public static class AirPort
    {
        public const int FILE_TRANSFER_PORT_FORWARD = 30001;
        public const int PACKAGE_TRANSFER_PORT_ORIGINIAL = 31000;
        public const int TCP_MEDIA_STREAMING_PORT_ORIGIONAL = 32000;
        public const int SCREEN_MIRROR_PORT_ORIGIONAL = 33000;
        public const int SEND_HEARTBEAT_TO_DEVICE = 34000;
        public const int RECEIVE_HEARTBEAT_FROM_DEVICE = 35000;
    }
}
