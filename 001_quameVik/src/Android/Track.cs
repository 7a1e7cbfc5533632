namespace quameVik.Android
{
    /// <summary>A music track of the phone.</summary>
    public class Track
    {
    }
}
