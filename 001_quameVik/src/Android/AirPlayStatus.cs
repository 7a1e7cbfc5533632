namespace quameVik.Android
{
    /// <summary>Whether this PC offers itself as a screen-cast receiver on the network.</summary>
    public enum AirPlayStatus
    {
        Off,
        Visible,
    }
}
