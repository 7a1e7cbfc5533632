namespace quameVik.CoreFoundation
{
    public partial class MediaInfo
    {
        /// <summary>
        /// The converter's report of the last input it read (set by MediaReader.Read).
        /// </summary>
        public static string InputInfo { get; set; } = "";
    }
}
