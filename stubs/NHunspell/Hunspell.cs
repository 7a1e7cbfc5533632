// Stand-in for NHunspell (NHunspell.Hunspell), which no registry serves and which wraps a Windows-only
// native Hunspell. It hands the work on to the served, managed WeCantSpell.Hunspell.
using System.Collections.Generic;
using System.Linq;
using WeCantSpell.Hunspell;

namespace NHunspell
{
    /// <summary>A spell checker over one dictionary (an .aff file of rules and a .dic file of words).</summary>
    public class Hunspell
    {
        private readonly WordList wordList;

        public Hunspell(string affFile, string dictFile)
        {
            wordList = WordList.CreateFromFiles(dictFile, affFile);
        }

        /// <summary>True when word is spelt correctly.</summary>
        public bool Spell(string word)
        {
            return wordList.Check(word);
        }

        /// <summary>Words of the dictionary that word may have been meant as.</summary>
        public List<string> Suggest(string word)
        {
            return wordList.Suggest(word).ToList();
        }
    }
}
