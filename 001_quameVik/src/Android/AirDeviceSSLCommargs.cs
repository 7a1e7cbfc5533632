namespace quameVik.Android
{
    /// <summary>A command written to the phone's service: the command code and its option.</summary>
    public class AirDeviceSSLCommargs
    {
        public int code { get; set; }
        public int position { get; set; }
    }
}
