namespace quameVik.CoreFoundation
{
    /// <summary>
    /// A vCard: the card that owns the v* items and their collections.
    /// </summary>
    public class vCard
    {
    }
}
