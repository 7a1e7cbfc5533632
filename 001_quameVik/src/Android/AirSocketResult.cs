namespace quameVik.Android
{
    /// <summary>The outcome of a file sent over a device socket.</summary>
    public class AirSocketResult : ExecuteResult
    {
    }
}
