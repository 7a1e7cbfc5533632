namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Asks for one category (catalogue) of a monitored folder to be imported again in place of
    /// the old one.
    /// </summary>
    public class RepolaceCatalogueImportArgs : MusicImportArgs
    {
        private readonly string mCategory;
        private readonly bool mFirstSearch;

        public RepolaceCatalogueImportArgs(string category, bool firstSearch)
        {
            this.mCategory = category;
            this.mFirstSearch = firstSearch;
        }

        public string Category { get { return this.mCategory; } }

        /// <summary>
        /// Whether the request comes from the first full scan.
        /// </summary>
        public bool FirstSearch { get { return this.mFirstSearch; } }

        /// <summary>
        /// The folder the category belongs to.
        /// </summary>
        public string MusicFolder { get; set; }
    }
}
