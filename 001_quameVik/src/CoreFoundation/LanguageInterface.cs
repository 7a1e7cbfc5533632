using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Globalization;

namespace quameVik.CoreFoundation
{
    public class LanguageInterface
    {
        /// <summary>
        /// Handlers get the requested culture and may set Cancel on the CancelEventArgs to refuse
        /// the change.
        /// </summary>
        public delegate void DisplayLanguageChangingEventHandler(object sender, CultureInfo displayLanguage, CancelEventArgs e);

        public delegate void DisplayLanguageChangedEventHandler(object sender, CultureInfo displayLanguage);

        private string langFolder;
        private LangInfo currentLanguage;
        /// <summary>
        /// A single shared instance, with syncRoot as the lock object for creating it.
        /// </summary>
        private static LanguageInterface instance;
        private static readonly object syncRoot;

        static LanguageInterface()
        {
            syncRoot = new object();
            instance = null;
        }

        public event DisplayLanguageChangingEventHandler DisplayLanguageChanging;

        public event DisplayLanguageChangedEventHandler DisplayLanguageChanged;

        /// <summary>
        /// Returns null in every case, as do Instance(CultureInfo), CurrentLanguage, Languages,
        /// GetString and LoadLanguages; no instance is ever created here.
        /// </summary>
        public static LanguageInterface Instance()
        {
            return null;
        }

        public static LanguageInterface Instance(CultureInfo cultureInfo)
        {
            return null;
        }

        /// <summary>
        /// The constructors ignore their arguments and leave langFolder and currentLanguage unset.
        /// </summary>
        public LanguageInterface(string LangFolder)
        {
        }

        public LanguageInterface(string LangFolder, CultureInfo Language)
        {
        }

        public LanguageInterface(string LangFolder, string LanguageName)
        {
        }

        public LangInfo CurrentLanguage
        {
            get
            {
                return null;
            }
        }

        public ReadOnlyCollection<LangInfo> Languages
        {
            get
            {
                return null;
            }
        }

        public string GetString(string sKey)
        {
            return null;
        }

        /// <summary>
        /// Returns true for every key, so Contains cannot be used to detect a missing entry.
        /// </summary>
        public bool Contains(string sKey)
        {
            return true;
        }

        public void LoadLang(CultureInfo Language)
        {
        }

        public void LoadLang(string LanguageName)
        {
        }

        private ReadOnlyCollection<LangInfo> LoadLanguages(string folder)
        {
            return null;
        }

        private void LoadLangFile(string fileName)
        {
        }
    }
}
