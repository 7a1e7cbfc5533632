namespace quameVik.Android
{
    /// <summary>Constants of the device links.</summary>
    public static class AirDeviceHelper
    {
        /// <summary>The port of the device's own link server on the LAN.</summary>
        public const string BB_LAN_PORT = "8090";
    }
}
