namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Base of the header objects of an ASF (WMA/WMV) file that ASFTagInfo keeps.
    /// </summary>
    public abstract class ASFObject
    {
    }

    /// <summary>
    /// The content description object (title, author, copyright, description, rating).
    /// </summary>
    public class ContentDescriptionOb : ASFObject
    {
    }

    /// <summary>
    /// The extended content description object (named attributes).
    /// </summary>
    public class ExContentDescriptionOb : ASFObject
    {
    }

    /// <summary>
    /// The content branding object (banner image and copyright URL).
    /// </summary>
    public class ContentBrandingOb : ASFObject
    {
    }

    /// <summary>
    /// A header object ASFTagInfo does not know, kept as it is.
    /// </summary>
    public class GeneralObject : ASFObject
    {
    }
}
