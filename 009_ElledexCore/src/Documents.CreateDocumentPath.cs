/*
 * Builds the storage path for an activity's document. Configured index values, the subject, the
 * contact ID and the task ID become ordered directory levels under the activity's root folder.
 * CreateDocumentPath then takes that directory, appends the file name and checks length. It
 * creates the folder if needed and returns an empty string on any failure.
 */
using Elledex.Core.Items;
using Elledex.Enums;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using System;
using System.Collections.Generic;
using System.Linq;
using static PGK.Extensions.EnumerableExtensions;
using static PGK.Extensions.StringExtensions;

namespace Elledex.Core
{
    public partial class Documents
    {
        /// <summary>
        /// Generiert Verzeichnispfad aus den Indexnummern der OI-Konfiguration und dem Betreff.
        /// </summary>
        [PostSharp.Patterns.Diagnostics.Log]
        public static string CreateDocumentPathFromIndexAndSubject(ActivityItem activity, FileNameOptions options)
        {
            // Colons and slashes become hyphens so that one index value cannot split into several
            // directory levels.
            var strDocumentPath = Common.OIConfig.Documents.Index
                                                        .Where(i => i.IsDocPath)
                                                        .Select(x => x.GetIndexValue(activity).IfEmpty("").ReplaceAll(new[] { ":", "/", "\\" }, "-"), true)
                                                        .ToList();

            // The keys are 1-based target positions in the final segment list.
            var subdirectories = new Dictionary<int, string>();
            // A position of zero or less disables the subject as a directory level.
            if (Common.OIConfig.Documents.SubjectIsPath > 0)
            {
                var temp_str = activity.Subject.IfEmpty("").ReplaceAll(new[] { ":", "/", "\\" }, "-");
                subdirectories.Add(Common.OIConfig.Documents.SubjectIsPath, temp_str.ReplaceAll(System.IO.Path.GetInvalidPathChars().Select(c => c.ToString(), true), "").Trim());
            }

            if (Common.OIConfig.Documents.OIContactIDIsPath > 0)
            {
                // A contact position equal to the subject position moves one slot up. With both
                // set to 2, the contact lands at 3.
                var contactIDPosition = Common.OIConfig.Documents.OIContactIDIsPath == Common.OIConfig.Documents.SubjectIsPath ? Common.OIConfig.Documents.OIContactIDIsPath + 1 : Common.OIConfig.Documents.OIContactIDIsPath;
                subdirectories.Add(contactIDPosition, activity.ContactItem?.OIContactID);
            }

            if (Common.OIConfig.Documents.OITaskIDIsPath > 0)
            {
                // The task ID moves up to two slots to avoid taken keys. With subject 2 and
                // contact shifted to 3, a task position of 2 becomes 4.
                var counter = Common.OIConfig.Documents.OITaskIDIsPath;
                if (subdirectories.ContainsKey(counter))
                {
                    counter++;
                    if (subdirectories.ContainsKey(counter))
                        counter++;
                }
                subdirectories.Add(counter, activity.OITaskID);
            }

            // Ascending order makes each key a position in the finished list. With index values
            // [A,B], key 1 gives [S,A,B]. Key 5 is past the end, so it is appended.
            foreach (var x in subdirectories.OrderBy(x => x.Key))
            {
                var index = x.Key - 1;
                if (index >= strDocumentPath.Count) strDocumentPath.Add(x.Value);
                else strDocumentPath.Insert(index, x.Value);
            }

            var strFull = GetDocumentRootPath(activity.FolderPath);

            // Empty segments are skipped, so no empty directory level is added.
            strDocumentPath.Where(x => !x.IsEmpty()).ForEach(index => strFull = strFull.AddDir(index));

            return StripSigns(strFull);
        }

        /// <summary>
        /// Erzeugt den Filenamen für das Dokument.
        /// </summary>
        [PostSharp.Patterns.Diagnostics.Log]
        public static String CreateDocumentPath(ActivityItem activity, FileNameOptions options)
        {
            try
            {
                var strDocumentPath = CreateDocumentPathFromIndexAndSubject(activity, options);
                // An empty directory path means no usable location and ends the method early.
                if (strDocumentPath.IsEmpty())
                {
                    return "";
                }

                var letter = strDocumentPath[strDocumentPath.Length - 2];
                if (letter.Equals(@"\"))
                {
                    strDocumentPath += @"\";
                }

                strDocumentPath = CheckFileExists(strDocumentPath, options.FileName);

                strDocumentPath = CheckLenDocName(strDocumentPath);

                // An empty result from the existence or length checks means the path was rejected.
                if (Operators.CompareString(strDocumentPath, "", false) == 0)
                {
                    return "";
                }

                // The folder is created only for paths that are not on the API drive.
                if (!APIOI.CheckIfAPIDrive(strDocumentPath, false))
                    System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(strDocumentPath));

                return strDocumentPath;
            }
            catch (Exception ex)
            {
                // Errors are shown to the user rather than rethrown. Execution then falls through
                // to return an empty string.
                ProjectData.SetProjectError(ex);
                if (Common.IsDocFolderOffline)
                    ex.Show("Sie befinden sich im Offlinemodus!" + "\r\n" + "\r\n" + "Bitte überprüfen Sie Ihre Netzwerkverbindungen.");
                else
                    ex.Show("");
                ProjectData.ClearProjectError();
            }

            return "";
        }
    }
}
