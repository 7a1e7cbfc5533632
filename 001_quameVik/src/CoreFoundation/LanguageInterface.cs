/*
 * Provides localized interface text from "name.lang" files in one folder. Construction lists those
 * files once. LoadLang then picks a language by culture name and replaces the key-to-text table,
 * which GetString, Contains and the indexer read under a lock on that table. A process-wide
 * instance is built lazily under syncRoot from the app folder's "Lang" subfolder. LoadLang raises
 * DisplayLanguageChanging before the switch, where a handler can cancel it, and
 * DisplayLanguageChanged once the new texts are in place.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Text;
using System.ComponentModel;
using System.Globalization;

namespace quameVik.CoreFoundation
{
    public class LanguageInterface
    {
        public delegate void DisplayLanguageChangingEventHandler(object sender, CultureInfo displayLanguage, CancelEventArgs e);

        public delegate void DisplayLanguageChangedEventHandler(object sender, CultureInfo displayLanguage);

        private string langFolder;
        private LangInfo currentLanguage;
        private ReadOnlyCollection<LangInfo> languages;
        /// <summary>
        /// Cleared and refilled rather than reassigned, so this object can serve as the single lock
        /// for every reader and for the swap in LoadLangFile.
        /// </summary>
        private readonly Dictionary<string, string> texts = new Dictionary<string, string>();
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
        /// The shared instance, created on first use.
        /// </summary>
        public static LanguageInterface Instance()
        {
            // Locking keeps two threads from each building an instance; only the creation is
            // guarded here, not later language switches.
            lock (syncRoot)
            {
                if (instance == null)
                    instance = new LanguageInterface(Path.Combine(Folder.AppFolder, "Lang"), CultureInfo.CurrentUICulture);
                return instance;
            }
        }

        public static LanguageInterface Instance(CultureInfo cultureInfo)
        {
            LanguageInterface current = Instance();
            // A null culture keeps the current language, and the name check ignores case, so
            // asking for "EN" while "en" is loaded does not reload the file.
            if (cultureInfo != null && !string.Equals(current.CurrentLanguage.LangName, cultureInfo.Name, StringComparison.OrdinalIgnoreCase))
                current.LoadLang(cultureInfo);
            return current;
        }

        public LanguageInterface(string LangFolder) : this(LangFolder, CultureInfo.CurrentUICulture)
        {
        }

        public LanguageInterface(string LangFolder, CultureInfo Language)
        {
            langFolder = LangFolder;
            // The list must exist before LoadLang runs, because FindLanguage walks it to resolve
            // the requested name.
            languages = LoadLanguages(LangFolder);
            LoadLang(Language);
        }

        public LanguageInterface(string LangFolder, string LanguageName)
        {
            langFolder = LangFolder;
            languages = LoadLanguages(LangFolder);
            LoadLang(LanguageName);
        }

        public LangInfo CurrentLanguage
        {
            get
            {
                return currentLanguage;
            }
        }

        public ReadOnlyCollection<LangInfo> Languages
        {
            get
            {
                return languages;
            }
        }

        public string GetString(string sKey)
        {
            // A key the language has no text for gives the key itself.
            string value;
            lock (texts)
            {
                if (sKey != null && texts.TryGetValue(sKey, out value))
                    return value;
            }
            return sKey;
        }

        /// <summary>The text of the key; defaultValue when the current language has none.</summary>
        public string this[string sKey, string defaultValue]
        {
            get { return Contains(sKey) ? GetString(sKey) : defaultValue; }
        }

        /// <summary>The current language's name, e.g. "en" or "zh-CN".</summary>
        public string LanguageString
        {
            get { return currentLanguage == null ? string.Empty : currentLanguage.LangName; }
        }

        public bool Contains(string sKey)
        {
            lock (texts)
            {
                return sKey != null && texts.ContainsKey(sKey);
            }
        }

        public void LoadLang(CultureInfo Language)
        {
            // Takes the language's file, or the file of its parent language (e.g. "zh" for "zh-CN");
            // a language without a file shows the keys. Listeners may cancel the switch.
            if (Language == null)
                Language = CultureInfo.CurrentUICulture;
            if (DisplayLanguageChanging != null)
            {
                CancelEventArgs e = new CancelEventArgs();
                // Handlers receive the culture after a null argument has already been replaced by
                // the current UI culture.
                DisplayLanguageChanging(this, Language, e);
                if (e.Cancel)
                    return;
            }
            // The invariant culture (no language set, e.g. LANG=C under Mono) reads as English.
            string name = string.IsNullOrEmpty(Language.Name) ? "en" : Language.Name;
            // Example: for "zh-CN" with only zh.lang present, this lookup fails and the parent
            // "zh" matches. A culture with no match at all gets a LangInfo with a null file, and
            // LoadLangFile then empties the table.
            LangInfo found = FindLanguage(name);
            if (found == null && Language.Parent != null && !string.IsNullOrEmpty(Language.Parent.Name))
                found = FindLanguage(Language.Parent.Name);
            currentLanguage = found ?? new LangInfo(name, null);
            LoadLangFile(currentLanguage.FileName);
            if (DisplayLanguageChanged != null)
                DisplayLanguageChanged(this, Language);
        }

        public void LoadLang(string LanguageName)
        {
            CultureInfo culture;
            try
            {
                // A null name becomes the invariant culture, which LoadLang reads as English. A
                // name .NET does not recognize falls back to the current UI culture.
                culture = new CultureInfo(LanguageName ?? string.Empty);
            }
            catch (CultureNotFoundException)
            {
                culture = CultureInfo.CurrentUICulture;
            }
            LoadLang(culture);
        }

        private ReadOnlyCollection<LangInfo> LoadLanguages(string folder)
        {
            // One language per file "name.lang" in the folder.
            List<LangInfo> list = new List<LangInfo>();
            if (!string.IsNullOrEmpty(folder) && Directory.Exists(folder))
            {
                foreach (string file in Directory.GetFiles(folder, "*.lang"))
                    list.Add(new LangInfo(Path.GetFileNameWithoutExtension(file), file));
            }
            return list.AsReadOnly();
        }

        private void LoadLangFile(string fileName)
        {
            // Lines of "key=value"; lines starting with # are comments, and a backslash followed by n in a value is a line break.
            Dictionary<string, string> loaded = new Dictionary<string, string>();
            if (!string.IsNullOrEmpty(fileName) && File.Exists(fileName))
            {
                foreach (string line in File.ReadAllLines(fileName, Encoding.UTF8))
                {
                    // Splitting at the first '=' lets values themselves contain '='.
                    int eq = line.IndexOf('=');
                    // Skips lines without '=' and lines whose key would be empty. Only the key is
                    // trimmed: "a = b" stores key "a" with value " b". A repeated key keeps its
                    // last value.
                    if (eq <= 0 || line.StartsWith("#"))
                        continue;
                    loaded[line.Substring(0, eq).Trim()] = line.Substring(eq + 1).Replace("\\n", "\n");
                }
            }
            // Parsing is done before taking the lock, so readers wait only for the swap. A missing
            // or unnamed file leaves the table empty.
            lock (texts)
            {
                texts.Clear();
                foreach (KeyValuePair<string, string> pair in loaded)
                    texts[pair.Key] = pair.Value;
            }
        }

        private LangInfo FindLanguage(string name)
        {
            foreach (LangInfo info in languages)
            {
                if (string.Equals(info.LangName, name, StringComparison.OrdinalIgnoreCase))
                    return info;
            }
            return null;
        }
    }
}
