/*
 * Provides one shared Hunspell spell checker through a lazily created singleton, whose creation is
 * guarded by padlock. The dictionary pair dictionary.aff and dictionary.dic is read from the
 * application base directory. Reload must run before Spell or Suggest, because the hunspell field
 * stays null until then.
 */
using System;
using System.Collections.Generic;
using System.IO;
using NHunspell;

namespace quameVik.Android
{
    /// <summary>
    /// NHunspell具体拼写检查模块
    /// 需要dictionary.aff(字典文件)/dictionary.dic
    /// </summary>
    public class AirSpell
    {
        Hunspell hunspell;

        private static AirSpell instance;
        private static readonly object padlock = new object();

        public static AirSpell Instance()
        {
            lock (padlock)
            {
                if (instance == null)
                {
                    instance = new AirSpell();
                }
                return instance;
            }
        }

        private AirSpell()
        {
        }

        public string DictionaryFile
        {
            get
            {
                return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dictionary.aff");
            }
        }

        public void Reload()
        {
            // Each call builds a new Hunspell and replaces the previous one, deriving the .dic
            // path from the .aff path.
            hunspell = new Hunspell(this.DictionaryFile, Path.ChangeExtension(this.DictionaryFile, ".dic"));
        }

        public bool Spell(string strWord)
        {
            return hunspell.Spell(strWord);
        }

        public List<string> Suggest(string strWord)
        {
            return hunspell.Suggest(strWord);
        }
    }
}
