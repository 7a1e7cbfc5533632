namespace quameVik.Android
{
    /// <summary>The events that AirGlobal.AirEventHandler raises to the program.</summary>
    public enum EventName
    {
        EevnetServerError,
    }
}
