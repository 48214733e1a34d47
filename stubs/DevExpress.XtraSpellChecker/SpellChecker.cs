// Stand-in for DevExpress.XtraSpellChecker's SpellChecker: checks a control's text against its
// dictionaries. For each word that no dictionary holds it gathers suggestions (words of the lists
// one edit away), lets PrepareSuggestions change them, and shows the spelling form (a message box
// with the word and the suggestions) unless SpellingFormShowing is handled; at the end the
// check-complete message, unless CheckCompleteFormShowing is handled.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraSpellChecker
{
    public enum SpellCheckMode { OnDemand, AsYouType }

    public enum SpellingFormType { Outlook, Word }

    public class OptionsSpelling
    {
        public DefaultBoolean IgnoreMixedCaseWords { get; set; } = DefaultBoolean.Default;
        public DefaultBoolean IgnoreUpperCaseWords { get; set; } = DefaultBoolean.Default;
        public DefaultBoolean IgnoreWordsWithNumbers { get; set; } = DefaultBoolean.Default;
    }

    public class CheckAsYouTypeOptions
    {
        public bool CheckControlsInParentContainer { get; set; }
    }

    public class SuggestionBase
    {
        public SuggestionBase(string suggestion) { Suggestion = suggestion; }
        public string Suggestion { get; }
    }

    public class PrepareSuggestionsEventArgs : EventArgs
    {
        public PrepareSuggestionsEventArgs(string word, List<SuggestionBase> suggestions) { Word = word; Suggestions = suggestions; }
        public string Word { get; }
        public List<SuggestionBase> Suggestions { get; }
    }

    public class FormShowingEventArgs : HandledEventArgs
    {
    }

    public class SpellingFormShowingEventArgs : FormShowingEventArgs
    {
        public SpellingFormShowingEventArgs(string word) { Word = word; }
        public string Word { get; }
    }

    public class SpellChecker : Component
    {
        readonly Dictionary<Control, OptionsSpelling> controlOptions = new Dictionary<Control, OptionsSpelling>();

        public bool LoadOnDemand { get; set; }
        public CultureInfo Culture { get; set; } = CultureInfo.CurrentCulture;
        /// <summary>
        /// The mode is only stored here, so nothing checks words while the user types, unlike
        /// DevExpress, where AsYouType marks misspelled words as the text changes.
        /// </summary>
        public SpellCheckMode SpellCheckMode { get; set; }
        public SpellingFormType SpellingFormType { get; set; }
        public CheckAsYouTypeOptions CheckAsYouTypeOptions { get; } = new CheckAsYouTypeOptions();
        public OptionsSpelling OptionsSpelling { get; } = new OptionsSpelling();
        public DictionaryCollection Dictionaries { get; } = new DictionaryCollection();

        public event EventHandler<PrepareSuggestionsEventArgs> PrepareSuggestions;
        public event EventHandler<FormShowingEventArgs> CheckCompleteFormShowing;
        public event EventHandler<SpellingFormShowingEventArgs> SpellingFormShowing;

        /// <summary>
        /// The body is empty in this stub, so the control gets no spelling menu, unlike DevExpress,
        /// where this turns on or off the context menu of suggestions for the control.
        /// </summary>
        public void SetShowSpellCheckMenu(Control control, bool show) { }

        public void SetSpellCheckerOptions(Control control, OptionsSpelling options) => controlOptions[control] = options;

        /// <summary>The words of the text that no dictionary holds, in order, each once.</summary>
        public List<string> FindErrors(string text, OptionsSpelling options = null)
        {
            options = options ?? OptionsSpelling;
            return Regex.Matches(text ?? "", @"[\p{L}\d'-]+").Cast<Match>().Select(m => m.Value.Trim('\'', '-'))
                .Where(w => w.Length > 0 && !Ignored(w, options) && !Dictionaries.Any(d => d.FindWord(w)))
                .Distinct().ToList();
        }

        static bool Ignored(string word, OptionsSpelling options)
        {
            if (word.Any(char.IsDigit)) return options.IgnoreWordsWithNumbers != DefaultBoolean.False;
            if (word.Length > 1 && word.All(char.IsUpper)) return options.IgnoreUpperCaseWords != DefaultBoolean.False;
            return word.Skip(1).Any(char.IsUpper) && options.IgnoreMixedCaseWords == DefaultBoolean.True;
        }

        public void Check(Control control)
        {
            controlOptions.TryGetValue(control, out var options);
            foreach (var word in FindErrors(control.Text, options))
            {
                var args = new PrepareSuggestionsEventArgs(word, Suggest(word));
                PrepareSuggestions?.Invoke(this, args);
                if (Dictionaries.Any(d => d.FindWord(word))) continue;
                var showing = new SpellingFormShowingEventArgs(word);
                SpellingFormShowing?.Invoke(this, showing);
                // In this stub a message box lists the word and its suggestions. Unlike the
                // DevExpress spelling form, it lets the user neither change nor ignore the word,
                // and the control's text stays as it is.
                if (!showing.Handled)
                    MessageBox.Show(string.Join("\r\n", new[] { word, "" }.Concat(args.Suggestions.Select(s => s.Suggestion))), "Rechtschreibung");
            }
            var complete = new FormShowingEventArgs();
            CheckCompleteFormShowing?.Invoke(this, complete);
            if (!complete.Handled) MessageBox.Show("Die Rechtschreibprüfung ist abgeschlossen.", "Rechtschreibung");
        }

        /// <summary>Words of the dictionaries one deletion, insertion, replacement or swap away.</summary>
        List<SuggestionBase> Suggest(string word) =>
            Dictionaries.SelectMany(d => d.AllWords).Where(w => Math.Abs(w.Length - word.Length) <= 1 && OneEditAway(word.ToLower(Culture), w.ToLower(Culture)))
                .Distinct().Select(w => new SuggestionBase(w)).ToList();

        static bool OneEditAway(string a, string b)
        {
            if (a == b) return false;
            int i = 0;
            while (i < a.Length && i < b.Length && a[i] == b[i]) i++;
            if (a.Length == b.Length)
                return a.Substring(i + 1) == b.Substring(i + 1)
                    || (i + 1 < a.Length && a[i] == b[i + 1] && a[i + 1] == b[i] && a.Substring(i + 2) == b.Substring(i + 2));
            return a.Length > b.Length ? a.Substring(i + 1) == b.Substring(i) : a.Substring(i) == b.Substring(i + 1);
        }
    }
}
