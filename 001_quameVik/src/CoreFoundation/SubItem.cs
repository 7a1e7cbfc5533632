namespace quameVik.CoreFoundation
{
    /// <summary>A part held by a contact or group (a picture, a group's member).</summary>
    public class SubItem : BaseItem
    {
    }
}
