// Stand-in for DevExpress.XtraSpellChecker's dictionaries: word lists read from files. A Hunspell
// dictionary gives its stems (the .dic file's words without their affix flags; the affix rules of
// the .aff file are not applied); a custom dictionary is one word a line and takes new words.
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;

namespace DevExpress.XtraSpellChecker
{
    public abstract class SpellCheckerDictionaryBase
    {
        protected HashSet<string> Words = new HashSet<string>();

        public CultureInfo Culture { get; set; } = CultureInfo.CurrentCulture;
        public string DictionaryPath { get; set; }
        public string CacheKey { get; set; }
        public bool CaseSensitive { get; set; }
        public bool Loaded { get; private set; }

        public abstract void Load();

        protected void Fill(IEnumerable<string> words)
        {
            Words = new HashSet<string>(words.Select(w => w.Trim()).Where(w => w.Length > 0),
                CaseSensitive ? System.StringComparer.Ordinal : System.StringComparer.OrdinalIgnoreCase);
            Loaded = true;
        }

        public bool FindWord(string word) => word != null && Words.Contains(word);

        internal IEnumerable<string> AllWords => Words;
    }

    public class HunspellDictionary : SpellCheckerDictionaryBase
    {
        public string GrammarPath { get; set; }

        /// <summary>Reads the stems; the first line of a .dic file is the word count.</summary>
        public override void Load() => Fill(File.ReadAllLines(DictionaryPath).Skip(1).Select(l => l.Split('/')[0]));
    }

    public class SpellCheckerCustomDictionary : SpellCheckerDictionaryBase
    {
        public string AlphabetPath { get; set; }
        public Encoding Encoding { get; set; } = Encoding.UTF8;

        public override void Load() => Fill(File.ReadAllLines(DictionaryPath, Encoding));

        /// <summary>Takes the word into the list, and into its file when it has one.</summary>
        public void AddWord(string word)
        {
            if (string.IsNullOrWhiteSpace(word) || !Words.Add(word)) return;
            if (!string.IsNullOrEmpty(DictionaryPath)) File.AppendAllText(DictionaryPath, word + "\r\n", Encoding);
        }
    }

    public class DictionaryCollection : List<SpellCheckerDictionaryBase>
    {
    }
}
