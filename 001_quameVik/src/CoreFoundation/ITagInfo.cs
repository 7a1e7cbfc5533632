namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Tag information of a media file (ASFTagInfo).
    /// </summary>
    public interface ITagInfo
    {
    }
}
