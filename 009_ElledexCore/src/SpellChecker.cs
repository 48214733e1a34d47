/*
 * Sets up one process-wide DevExpress spell checker for German text and lets controls be checked
 * with it. InitalizeSpellChecker first calls InitalizeFiles, which unpacks the bundled dictionary
 * archive into the local Dictionaries folder when any required file is missing. It then loads the
 * Hunspell pair and each custom .dic that exists, and builds the checker on the UI thread. At run
 * time the PrepareSuggestions handler adds words to the shared custom dictionary.
 * InitCtrlWithSpellcheckerGlobal checks a control with the global instance while a static flag
 * marks the checker's form events as handled.
 */
using DevExpress.XtraSpellChecker;
using Elledex.Core.Configuration;
using Microsoft.VisualBasic;
using PostSharp.Patterns.Diagnostics;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Web;
using System.Windows.Forms;

namespace Elledex.Core
{
    /// <summary>
    /// The static state is shared by the whole process, and SpellcheckerGlobal returns null until
    /// InitalizeSpellChecker has built the checker and set the flag.
    /// </summary>
    public static class SpellChecker
    {

        /// <summary>
        /// Assigned inside the UI-thread callback of InitalizeSpellChecker and null before that.
        /// </summary>
        private static DevExpress.XtraSpellChecker.SpellChecker _spellChecker1;

        private static bool _isInitalized;

        private const string DictionaryFileName = "de-DE_igerman98_utf16.dic";
        private const string GrammarFileName = "de-DE_igerman98_utf16.aff";
        private const string UmlauteDictionaryFileName = "Umlaute.dic";
        private const string DirName = "Dictionaries";

        /// <summary>
        /// Both names are looked up in the local Dictionaries folder; InitalizeFiles unpacks the
        /// archive if either is missing, and InitalizeSpellChecker loads each one that exists.
        /// </summary>
        private static string[] dictionaryFileNamesCustom;
        /// <summary>
        /// Created once in the static constructor; during initialization it takes the first
        /// existing custom file, and the PrepareSuggestions handler adds words to it.
        /// </summary>
        static readonly SpellCheckerCustomDictionary spellCheckerCustomDictionary1;

        /// <summary>
        /// Needs both the instance and the flag, so a checker without the flag, or the flag without
        /// a checker, counts as not initialized.
        /// </summary>
        public static bool IsInitalizedSpellChecker => _spellChecker1.IsNotNull() && _isInitalized;

        public static DevExpress.XtraSpellChecker.SpellChecker SpellcheckerGlobal => IsInitalizedSpellChecker ? _spellChecker1 : null;

        static SpellChecker()
        {
            dictionaryFileNamesCustom = [UmlauteDictionaryFileName, "Additional.dic"];
            spellCheckerCustomDictionary1 = new SpellCheckerCustomDictionary();
        }

        /// <summary>
        /// Does nothing unless the configuration exists, enables spell checking and InitalizeFiles
        /// reports the Hunspell pair present; any exception is passed to Save and does not reach
        /// the caller.
        /// </summary>
        public static void InitalizeSpellChecker()
        {
            try
            {
                if (Common.OIConfig.IsNotNull() && Common.OIConfig.EnableSpellChecker)
                {

                    if (InitalizeFiles())
                    {
                        HunspellDictionary hunspellDictionary = null;
                        List<SpellCheckerCustomDictionary> SpellCheckerCustomDictionaries = [];

                        string localPath = Common.GetLocalPath(DirName);

                        string dicFile = Path.Combine(localPath, DictionaryFileName);
                        string affFiLe = Path.Combine(localPath, GrammarFileName);

                        // The Hunspell dictionary is optional at this point; if either file is
                        // absent, hunspellDictionary stays null and only the custom dictionaries
                        // are added.
                        if (File.Exists(dicFile) && File.Exists(affFiLe))
                        {
                            hunspellDictionary = new HunspellDictionary
                            {
                                Culture = new CultureInfo("de-DE"),
                                DictionaryPath = dicFile,
                                GrammarPath = affFiLe
                            };
                            // Load the dictionary for checking.
                            hunspellDictionary.Load();
                        }

                        foreach (String dictionaryfileName in dictionaryFileNamesCustom)
                        {
                            string dictionaryfile = Path.Combine(localPath, dictionaryfileName);

                            if (File.Exists(dictionaryfile))
                            {

                                // The first existing custom file goes into the shared instance,
                                // and once that instance is in the list each later file gets a new
                                // one. Example: with Umlaute.dic and Additional.dic both present,
                                // Umlaute.dic fills the shared instance and Additional.dic a fresh
                                // one.
                                SpellCheckerCustomDictionary customDictionary = SpellCheckerCustomDictionaries.Contains(spellCheckerCustomDictionary1) ? new SpellCheckerCustomDictionary() : spellCheckerCustomDictionary1;
                                customDictionary.AlphabetPath = "";
                                customDictionary.CacheKey = null;
                                customDictionary.Culture = new CultureInfo("de-DE");
                                customDictionary.DictionaryPath = dictionaryfile;
                                // Custom files are read with code page 1252 and matched
                                // case-sensitively.
                                customDictionary.Encoding = Encoding.GetEncoding(1252);
                                customDictionary.CaseSensitive = true;
                                customDictionary.Load();

                                SpellCheckerCustomDictionaries.Add(customDictionary);
                            }
                        }

                        // InitalizeFiles does not unpack Costum.dic, so it is loaded only if it
                        // already exists locally.
                        string customerDictionaryFile = Path.Combine(localPath, "Costum.dic");

                        SpellCheckerCustomDictionary customerDictionary = null;

                        if (File.Exists(customerDictionaryFile))
                        {
                            customerDictionary = new SpellCheckerCustomDictionary
                            {
                                AlphabetPath = "",
                                CacheKey = null,
                                Culture = new CultureInfo("de-DE"),
                                DictionaryPath = customerDictionaryFile,
                                Encoding = Encoding.GetEncoding(1252),
                                CaseSensitive = true
                            };
                            customerDictionary.Load();
                            SpellCheckerCustomDictionaries.Add(customerDictionary);
                        }

                        //verwendete Spellchecker aktualisieren.
                        if (hunspellDictionary.IsNotNull() || customerDictionary.IsNotNull() || SpellCheckerCustomDictionaries.IsNotNull())
                            Common.MainForm.RunInUIThread(() =>
                            {
                                // Built inside the UI-thread callback; the lambda captures the
                                // dictionaries loaded above and adds them in a fixed order:
                                // Hunspell, then Costum.dic, then the custom list.
                                _spellChecker1 = new DevExpress.XtraSpellChecker.SpellChecker
                                {
                                    LoadOnDemand = true,
                                    CheckAsYouTypeOptions = { CheckControlsInParentContainer = true },
                                    Culture = new CultureInfo("de-DE"),
                                    SpellCheckMode = SpellCheckMode.AsYouType,
                                    SpellingFormType = SpellingFormType.Word,
                                    OptionsSpelling = { IgnoreMixedCaseWords = DevExpress.Utils.DefaultBoolean.False }
                                };
                                // PrepareSuggestions feeds the shared custom dictionary, and both
                                // form handlers read dontShowFinishedDialog.
                                _spellChecker1.PrepareSuggestions += _spellChecker1_PrepareSuggestions;
                                _spellChecker1.CheckCompleteFormShowing += _spellChecker_CheckCompleteFormShowing;
                                _spellChecker1.SpellingFormShowing += _spellChecker_SpellingFormShowing;

                                #region "Add Dictionaries 

                                if (hunspellDictionary.IsNotNull())
                                    _spellChecker1.Dictionaries.Add(hunspellDictionary);

                                if (customerDictionary.IsNotNull())
                                    _spellChecker1.Dictionaries.Add(customerDictionary);

                                foreach (SpellCheckerCustomDictionary spellCheckerCustomDictionary in SpellCheckerCustomDictionaries)
                                {
                                    if (spellCheckerCustomDictionary.IsNotNull())
                                        _spellChecker1.Dictionaries.Add(spellCheckerCustomDictionary);
                                }

                                #endregion"
                            });

                        // Set once the UI-thread call has been issued, even when no dictionary
                        // file was found.
                        _isInitalized = true;

                        // Under this setting a non-empty Costum.dic is copied to the public
                        // Dictionaries folder, named from the user plus the current short date, so
                        // a copy from the same day is overwritten. Failures here are saved and do
                        // not undo initialization.
                        if (Common.OIConfig.IsLizenzFSIntern)
                        {
                            try
                            {
                                FileInfo customerFileinfo = new FileInfo(Path.Combine(Common.GetLocalPath(DirName), "Costum.dic"));
                                if (customerFileinfo.Exists && customerFileinfo.Length > 0)
                                    customerFileinfo.CopyTo(Path.Combine(Common.GetPublicPath(""), DirName, Common.Benutzer + DateTime.Now.ToShortDateString() + ".dic"), true);
                            }
                            catch (Exception ex)
                            {
                                ex.Save();
                            }
                        }
                    }

                }
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        /// <summary>
        /// Returns true only when the folder and both Hunspell files exist after the optional
        /// unpack; the custom files do not affect the result, though a missing one triggers the
        /// unpack.
        /// </summary>
        private static bool InitalizeFiles()
        {
            bool result = false;

            string localPath = Common.GetLocalPath(DirName);
            Directory.CreateDirectory(localPath);

            string dicFile = Path.Combine(localPath, DictionaryFileName);
            string affFiLe = Path.Combine(localPath, GrammarFileName);

            bool dictonaryFilesNotExist = false;

            foreach (String dictionaryfileName in dictionaryFileNamesCustom)
            {
                if (!File.Exists(Path.Combine(localPath, dictionaryfileName)))
                {
                    dictonaryFilesNotExist = true;
                    break;
                }
            }

            // Example: if only Additional.dic is missing, the archive is still unpacked, but the
            // existing Hunspell files stay as they are.
            if (!File.Exists(dicFile) || !File.Exists(affFiLe) || dictonaryFilesNotExist)
            {
                // The zip is written to a temp file name with the extension changed to zip, and is
                // extracted into an OI-SpellChecker folder under the temp path.
                string zipFile = new FileInfo(Path.GetTempFileName()).ChangeExtension("zip").FullName;
                string zipExtractedPath = Path.Combine(Path.GetTempPath(), "OI-SpellChecker");

                // A leftover extraction folder is removed first; if that fails, a date suffix
                // gives a different folder name and the unpack goes on.
                try
                {
                    if (Directory.Exists(zipExtractedPath))
                        Directory.Delete(zipExtractedPath, true);
                }
                catch (Exception ex)
                {
                    //aktuellen datummwert anhängen -> zusätzliche WB-Verzeichnisse
                    zipExtractedPath += DateTime.Now.ToShortDateString();
                }

                // The archive comes from the embedded Spellchecker resource and is written to disk
                // so that ZipArchive.Read can open it by path.
                File.WriteAllBytes(zipFile, My.Resources.Resources.Spellchecker);
                Directory.CreateDirectory(zipExtractedPath);
                using (DevExpress.Compression.ZipArchive archive = DevExpress.Compression.ZipArchive.Read(zipFile))
                {
                    //zip enthält alle *.dic-Dateien
                    archive.Extract(zipExtractedPath, DevExpress.Compression.AllowFileOverwriteMode.Allow);
                }

                //spezielles Verzeichnis für Spellchecker erzeugen // dict und aff kopieren
                if (!File.Exists(dicFile))
                    File.Copy(Path.Combine(zipExtractedPath, DictionaryFileName), dicFile, true);

                // Like the .dic above, the .aff is copied only when it is missing locally, so
                // existing local copies survive an unpack.
                if (!File.Exists(affFiLe))
                    File.Copy(Path.Combine(zipExtractedPath, GrammarFileName), affFiLe, true);

                foreach (String dictionaryfileName in dictionaryFileNamesCustom)
                {
                    string dictionaryfile = Path.Combine(localPath, dictionaryfileName);
                    FileInfo sourceDictionaryFileInfo = new FileInfo(Path.Combine(zipExtractedPath, dictionaryfileName));
                    FileInfo localDictionaryFileInfo = new FileInfo(dictionaryfile);

                    // A custom file is replaced when it is missing or when the archive copy is
                    // larger. Example: a local Additional.dic of 2,000 bytes is overwritten by a
                    // 3,000-byte archive copy, but not by a 1,500-byte one.
                    if (!localDictionaryFileInfo.Exists || sourceDictionaryFileInfo.Length > localDictionaryFileInfo.Length)
                        sourceDictionaryFileInfo.CopyTo(dictionaryfile, true);
                }

                //Löschen
                try
                {
                    // Cleanup errors are swallowed, so a locked temp file does not change the
                    // result.
                    File.Delete(zipFile);
                    Directory.Delete(zipExtractedPath, true);
                }
                catch (Exception ex) { }
            }

            if (Directory.Exists(localPath)
                   && File.Exists(dicFile) && File.Exists(affFiLe))
                result = true;

            return result;
        }

        /// <summary>
        /// Adds to the shared custom dictionary a word that the checker only suggests in a
        /// respelled form. Only the first matching suggestion is acted on, and errors are ignored.
        /// </summary>
        private static void _spellChecker1_PrepareSuggestions(object sender, PrepareSuggestionsEventArgs e)
        {
            try
            {
                foreach (SuggestionBase suggestionBase in e.Suggestions)
                {
                    // Compound case: the suggestion holds a space and equals the word once the
                    // spaces are removed and both are lowercased. Example: for the word "Haustür",
                    // the suggestion "Haus tür" compares as "haustür", so "Haustür" is added.
                    if (suggestionBase.Suggestion.Contains(" ") && String.CompareOrdinal(e.Word.ToLower(), suggestionBase.Suggestion.Replace(" ", "").ToLower()) == 0)
                    {
                        if (!spellCheckerCustomDictionary1.FindWord(e.Word))
                        {
                            spellCheckerCustomDictionary1.AddWord(e.Word);
                        }
                        break;
                    }
                    else
                    if (suggestionBase.Suggestion.Contains("?") && String.CompareOrdinal(e.Word.ToLower().ReplaceAll(["ä", "ö", "ü", "ß"], "?"), suggestionBase.Suggestion.ToLower()) == 0)
                    {
                        // Umlaut case: the lowercased word, after ReplaceAll maps ä, ö, ü and ß to
                        // "?", equals a lowercased suggestion holding "?". Example: "Größe"
                        // becomes "gr??e" and matches the suggestion "Gr??e", so "Größe" is added.
                        if (!spellCheckerCustomDictionary1.FindWord(e.Word))
                        {
                            spellCheckerCustomDictionary1.AddWord(e.Word);
                        }
                        break;
                    }
                }
            }
            catch (Exception ex)
            {

            }
        }

        /// <summary>
        /// True only while InitCtrlWithSpellcheckerGlobal runs a check, which also keeps a second
        /// check from starting in the meantime.
        /// </summary>
        private static bool dontShowFinishedDialog = false;

        /// <summary>
        /// Both form handlers mark the form event as handled while the flag is set, so a check
        /// started by InitCtrlWithSpellcheckerGlobal runs with those forms handled.
        /// </summary>
        private static void _spellChecker_CheckCompleteFormShowing(object sender, FormShowingEventArgs e)
        {
            e.Handled = dontShowFinishedDialog;
        }

        private static void _spellChecker_SpellingFormShowing(object sender, SpellingFormShowingEventArgs e)
        {
            e.Handled = dontShowFinishedDialog;
        }

        /// <param name="ctrl">Das Control, dass dann mit der globale Instanz geprüft werden soll</param>
        public static void InitCtrlWithSpellcheckerGlobal(this DevExpress.XtraSpellChecker.SpellChecker obj, Control ctrl)
        {
            // Copied to a local so that the UI-thread lambda captures it.
            Control localCtrl = ctrl;

            // Skipped while a check is already in progress; the check itself goes to
            // SpellcheckerGlobal.
            if (!dontShowFinishedDialog)
                Common.MainForm.RunInUIThread(() =>
                {
                    try
                    {
                        dontShowFinishedDialog = true;

                        // Does nothing when the global checker is not initialized, since
                        // SpellcheckerGlobal is then null.
                        SpellcheckerGlobal?.Check(localCtrl);

                        dontShowFinishedDialog = false;
                    }
                    catch (Exception ex)
                    {
                        // Errors are saved only when the user's debug logging is enabled.
                        if (Common.OIConfigUser.DebugLogging)
                            ex.Save();
                    }
                });
        }
    }

}
