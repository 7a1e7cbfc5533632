namespace quameVik.CoreFoundation
{
    /// <summary>The base of the contact model's items (names, labels, addresses, groups).</summary>
    public class BaseItem
    {
    }
}
