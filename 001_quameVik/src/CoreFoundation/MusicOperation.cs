namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Names the music library compares category names with.
    /// </summary>
    public static class MusicOperation
    {
        /// <summary>
        /// The name of the Other category.
        /// </summary>
        public static readonly string eCate_Other = MusicCategory.Other.ToString();
    }
}
