namespace quameVik.Android
{
    /// <summary>The relay server that carries a device link when the device is not on this network.</summary>
    public static class SocketServerHandler
    {
        public static string bb_ip { get { return AirSetting.GetServerSetting("127.0.0.1", "bb_ip"); } }
        public static string bb_port { get { return AirSetting.GetServerSetting("8090", "bb_port"); } }
    }
}
