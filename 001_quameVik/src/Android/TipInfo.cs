namespace quameVik.Android
{
    /// <summary>Tip shown on the phone with a transfer.</summary>
    public class TipInfo
    {
    }
}
