namespace quameVik.Android
{
    /// <summary>A message that came from a device (AirSMS, AirCallState).</summary>
    public interface IAirMsg
    {
        string PID { get; set; }
        string PIDSrc { get; set; }
        string From { get; set; }
        AirDevice Device { get; set; }
        string PType { get; set; }
    }
}
