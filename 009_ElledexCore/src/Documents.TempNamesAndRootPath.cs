/*
 * Builds paths for document handling. Two helpers each create a new randomly named folder under
 * the temp directory and return a path in it. GetDocumentRootPath maps an Outlook folder path to a
 * configured document root by suffix match, retrying with shorter trailing segments before falling
 * back to the default entry.
 */
using System;
using System.IO;
using PostSharp.Patterns.Diagnostics;

using static PGK.Extensions.StringExtensions;

namespace Elledex.Core
{
    public partial class Documents
    {
        /// <summary>
        /// Legt einen neuen Ordner im Temp-Verzeichnis an und gibt dessen Pfad zurück
        /// </summary>
        /// <param name="fileName">Dateiname - falls angegeben, wird ein eindeutiger Dateipfad im neuen Ordner zurückgegeben</param>
        [Log]
        public static string GetTempFileNameInDirectory(string fileName)
        {
            // Dots are removed so the random 8.3-style name becomes a plain folder name.
            var path = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName().Replace(".", ""));
            Directory.CreateDirectory(path);

            // Only the name part of fileName is kept, so any directory it carries is dropped
            // before GetUniqueFilePath sees it.
            return fileName.IsEmpty() ? path : GetUniqueFilePath(Path.Combine(path, Path.GetFileName(fileName)));
        }

        [Log]
        public static string GetTempMailFileName(string fileName)
        {
            var path = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName().Replace(".", ""));
            Directory.CreateDirectory(path);

            // The path is cut to 246 characters before the extension is set, and ChangeExtension
            // replaces any existing extension, e.g. Report.v2 becomes Report.msg.
            return Path.ChangeExtension(Path.Combine(path, RemoveInvalidFileNameChars(fileName)).TrimToMaxLength(246), "msg");
        }


        [Log]
        public static string GetDocumentRootPath(string olFolderPath)
        {
            string result = "";
            try
            {
                if (olFolderPath.IsEmpty())
                {
                    result = Common.OIConfig.Outlook.Vorgang.DocPath;
                }
                else
                {
                    var config = Common.OIConfig.Outlook;
                    // The configured FolderPath only has to end with olFolderPath; the default
                    // entry is checked first, then VorgangArray in order, and the first match
                    // wins.
                    if (config.Vorgang.FolderPath.EndsWith(olFolderPath))
                    {
                        result = config.Vorgang.DocPath;
                    }
                    else
                    {
                        foreach (var conf in config.VorgangArray)
                        {
                            if (conf.FolderPath.EndsWith(olFolderPath))
                            {
                                return conf.DocPath;
                            }
                        }

                        if (result.IsEmpty())
                        {
                            if (olFolderPath.Contains("\\"))
                            {
                                try
                                {
                                    // Keeps the last two segments and recurses: A\B\C is retried
                                    // as B\C, which equals its own last two segments, so C is
                                    // tried next and, having no backslash, gets the default
                                    // DocPath.
                                    var s = olFolderPath.Split('\\');
                                    Array.Reverse(s);
                                    var path = $@"{s[1]}\{s[0]}";
                                    if (string.CompareOrdinal(path, olFolderPath) == 0)
                                    {
                                        path = s[0];
                                    }
                                    result = GetDocumentRootPath(path);
                                }
                                catch (Exception)
                                {
                                    result = Common.OIConfig.Outlook.Vorgang.DocPath;
                                }
                            }
                            else
                            {
                                result = Common.OIConfig.Outlook.Vorgang.DocPath;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Any exception resets the result, so callers can receive an empty string.
                Common.ShowError(ex, true, "");
                result = "";
            }
            return result;
        }
    }
}
