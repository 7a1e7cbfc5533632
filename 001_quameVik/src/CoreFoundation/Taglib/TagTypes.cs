// Adapter: part of quameVik.Taglib, the same values as TagLibSharp's TagLib.TagTypes.
namespace quameVik.Taglib
{
    public enum TagTypes : uint
    {
        Id3v1 = TagLib.TagTypes.Id3v1,
        Id3v2 = TagLib.TagTypes.Id3v2
    }
}
