namespace quameVik.CoreFoundation
{
    /// <summary>
    /// File conventions of the music library.
    /// </summary>
    public static class Mp3FileHelper
    {
        /// <summary>
        /// A category (playlist) of a monitored folder is kept as a file &lt;folder&gt;/&lt;category&gt; plus this
        /// suffix.
        /// </summary>
        public const string CATEGORY_SUFFIX = ".m3u";
    }
}
