namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The picture's role in an attached picture frame (AttachedPictureFrame.PictureType).
    /// </summary>
    public enum PictureTypes
    {
    }

    /// <summary>
    /// How an attached picture frame holds its picture: the bytes themselves, or a link or URL
    /// kept in the MIME type field.
    /// </summary>
    public enum PictureForms
    {
        Data,
        Link,
        Url
    }

    /// <summary>
    /// Price of a commercial frame (CommercialFrame.Price).
    /// </summary>
    public class Price
    {
    }

    /// <summary>
    /// Date of a commercial frame (CommercialFrame.ValidUntil).
    /// </summary>
    public class SDate
    {
    }
}
