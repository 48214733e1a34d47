// Stands in for Windows Search, the Windows indexing service the views' document search queries (Mono has
// none): the search walks the indexed document folders itself and matches the term against the file path
// and, for a full-text search of a text file, its text.
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using Elledex.Core;

namespace Elledex.SearchEngine
{
    /// <summary>
    /// Each search runs over the roots as they stand when Search is called. Results and missing
    /// roots are reported through the two events, both raised on a thread-pool thread rather than
    /// the caller's.
    /// </summary>
    public class WindowsSearch
    {
        public enum StandardProperty { Comments, MetroKeywords, PGJVKeywords, PGVOKeywords, PKMKeywords, PKOKeywords, RichComment, Subject, Title }

        public enum MessageProperty { ConversationID, ConversationTopic, ReceivedTime, SenderEmailAddress, SenderEmailType, SenderName }

        public class ExecludedPathEventArgs : EventArgs
        {
            public List<string> ExecludedPaths { get; } = new List<string>();
        }

        /// <summary>
        /// Shared by every instance; these are the roots searched when an instance was built
        /// without a path filter. The comparison ignores case, so "C:\Docs" and "c:\docs" are
        /// stored once.
        /// </summary>
        private static readonly HashSet<string> indexedPaths = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
        private readonly List<string> paths = new List<string>();

        public WindowsSearch()
        {
        }

        /// <summary>A search limited to the paths of the filter, split at the separator.</summary>
        public WindowsSearch(string pathFilter, char separator)
        {
            // Blank entries are dropped, e.g. "C:\A; ;C:\B" split at ';' gives the two roots
            // "C:\A" and "C:\B".
            paths.AddRange(pathFilter.Split(separator).Select(p => p.Trim()).Where(p => p.Length > 0));
        }

        /// <summary>
        /// Static, so setting it affects the searches of every instance; each Search call clears it
        /// when it starts.
        /// </summary>
        public static bool AbortCurrentSearch { get; set; }

        public List<StandardProperty> StandardProperties { get; } = new List<StandardProperty>();
        public List<StandardProperty> StandardPropertiesRequired { get; } = new List<StandardProperty>();
        public List<MessageProperty> MessageProperties { get; } = new List<MessageProperty>();
        public bool PathCommentKeywordsSearchExclude { get; set; }
        public bool OnlyOIDocs { get; set; }
        public bool LocalSearchOnly { get; set; }

        public event Action<DataTable> SearchCompleted;
        public event EventHandler<ExecludedPathEventArgs> ExecludedFolder;

        /// <summary>Searches on a background thread; SearchCompleted gets a table of Path, FileName, FileExtension, Size, DateModified.</summary>
        public void Search(string text)
        {
            AbortCurrentSearch = false;
            // The roots are copied to an array before the task starts, so AddIndexedPath or
            // DelIndexedPath calls made during a search leave its enumeration untouched. With a
            // filter, the shared indexed paths are not used.
            string[] roots = (paths.Count > 0 ? paths : indexedPaths.ToList()).ToArray();
            Task.Run(() =>
            {
                var table = new DataTable("Search");
                table.Columns.Add("Path", typeof(string));
                table.Columns.Add("FileName", typeof(string));
                table.Columns.Add("FileExtension", typeof(string));
                table.Columns.Add("Size", typeof(long));
                table.Columns.Add("DateModified", typeof(DateTime));
                var excluded = new ExecludedPathEventArgs();
                foreach (string root in roots)
                {
                    // A missing root is collected instead of failing the search, and the remaining
                    // roots are still walked.
                    if (!Directory.Exists(root)) { excluded.ExecludedPaths.Add(root); continue; }
                    foreach (string file in Directory.EnumerateFiles(root, "*", SearchOption.AllDirectories))
                    {
                        // Checked once per file, so an abort takes effect between files, and the
                        // rows found so far stay in the table.
                        if (AbortCurrentSearch) break;
                        if (Matches(file, text))
                        {
                            var info = new FileInfo(file);
                            table.Rows.Add(file, info.Name, info.Extension, info.Length, info.LastWriteTime);
                        }
                    }
                }
                // Raised only when at least one root was missing, and before SearchCompleted, so
                // handlers see the exclusions first.
                if (excluded.ExecludedPaths.Count > 0) ExecludedFolder?.Invoke(this, excluded);
                // Raised once per search even when nothing matched, and then gets an empty table.
                SearchCompleted?.Invoke(table);
            });
        }

        /// <summary>
        /// The full path is matched first and case-insensitively, so a term found in a folder name
        /// matches every file below it. The file's text is read only if that fails.
        /// </summary>
        private bool Matches(string file, string text)
        {
            if (file.IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0) return true;
            // With PathCommentKeywordsSearchExclude set and no standard properties chosen, only
            // the path is matched.
            if (PathCommentKeywordsSearchExclude && StandardProperties.Count == 0) return false;
            // Text is read only for the five listed extensions, compared in lower case, so
            // "Notes.TXT" qualifies. The whole file is loaded into memory for the match.
            string ext = Path.GetExtension(file).ToLowerInvariant();
            return (ext == ".txt" || ext == ".csv" || ext == ".xml" || ext == ".htm" || ext == ".html")
                && File.ReadAllText(file).IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0;
        }

        /// <summary>The stand-in's index is always there.</summary>
        public static bool CheckWindowsSearchInstall(bool showMessage = true) => true;

        public static bool CheckWindowsSearchAddIn(bool showMessage = true) => true;

        /// <summary>Text files are read directly, so no filter program is missing.</summary>
        public static void CheckIFilterMsg()
        {
        }

        public static string ConvertPathToUNCPath(string path) => path;

        public static string ConvertProtocolFilePathToFilePath(string path) => path.StartsWith("file:", StringComparison.OrdinalIgnoreCase) ? new Uri(path).LocalPath : path;

        public static void AddIndexedPath(string path) => indexedPaths.Add(path);

        public static void DelIndexedPath(string path) => indexedPaths.Remove(path);

        /// <summary>
        /// Lower-cases with the current culture's rules, unlike the ordinal, case-ignoring
        /// comparison used by the indexed path set.
        /// </summary>
        public static List<string> FormatAllPathStringsToLower(IEnumerable<string> paths) => paths.Select(p => p.ToLower()).ToList();
    }
}
