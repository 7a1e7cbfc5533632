namespace quameVik.CoreFoundation
{
    public static class CultureLanguge
    {
        /// <summary>The current language's texts for the named window or control; all of them share the one table of LanguageInterface.</summary>
        public static LanguageInterface GetLang(string name)
        {
            return LanguageInterface.Instance();
        }
    }
}
