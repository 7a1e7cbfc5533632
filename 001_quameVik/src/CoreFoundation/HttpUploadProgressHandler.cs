namespace quameVik.CoreFoundation
{
    /// <summary>Progress of an HttpUpload; setting e.Cancel stops it.</summary>
    public delegate void HttpUploadProgressHandler(object sender, HttpUploadProgressEventArgs e);
}
