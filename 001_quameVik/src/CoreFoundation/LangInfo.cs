using System.Globalization;

namespace quameVik.CoreFoundation
{
    /// <summary>A language the interface can show: its culture name (e.g. "en", "zh-CN") and, when there is one, its file of texts.</summary>
    public class LangInfo
    {
        public LangInfo(string langName, string fileName)
        {
            LangName = langName;
            FileName = fileName;
        }

        public string LangName { get; private set; }

        /// <summary>The language file ("name.lang", lines of key=value); null when the language has none.</summary>
        public string FileName { get; private set; }

        public string LangDisplayName
        {
            get
            {
                try
                {
                    return new CultureInfo(LangName).NativeName;
                }
                catch (CultureNotFoundException)
                {
                    return LangName;
                }
            }
        }

        public override string ToString()
        {
            return LangName;
        }
    }
}
