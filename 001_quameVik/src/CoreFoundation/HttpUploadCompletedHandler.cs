namespace quameVik.CoreFoundation
{
    /// <summary>An HttpUpload has ended.</summary>
    public delegate void HttpUploadCompletedHandler(object sender, HttpUploadCompletedEventArgs e);
}
