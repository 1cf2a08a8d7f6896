// Stand-in for NHunspell.Hunspell (native Hunspell wrapper): hands on to WeCantSpell.Hunspell, a managed port reading the same .aff/.dic files.
using System;
using System.Collections.Generic;
using System.Linq;
using WeCantSpell.Hunspell;

namespace NHunspell
{
    public class Hunspell : IDisposable
    {
        private readonly WordList words;

        public Hunspell(string affFile, string dictFile)
        {
            words = WordList.CreateFromFiles(dictFile, affFile);
        }

        public bool Spell(string word) => words.Check(word);

        public List<string> Suggest(string word) => words.Suggest(word).ToList();

        public bool Add(string word) => words.Add(word);

        public void Dispose() { }
    }
}
