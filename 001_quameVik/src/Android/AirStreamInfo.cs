namespace quameVik.Android
{
    /// <summary>Streaming statistics (AirDataCollector.SendStreamingStat).</summary>
    public class AirStreamInfo
    {
    }
}
