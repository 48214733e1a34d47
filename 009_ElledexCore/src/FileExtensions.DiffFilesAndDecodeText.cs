/*
 * Deletes files in a target tree that have no counterpart in a source tree, and turns byte arrays
 * into text. Files match on a lowercase key of parent folder name plus file name. Errors are
 * logged through MiscellaneousExtension.Save rather than thrown.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Core;

public static partial class FileExtensions
{
    public static void DeleteDiffFilesInSubDirectories(this DirectoryInfo filesToDeleteDirectory, DirectoryInfo source,
        params string[] filterFolders)
    {
        try
        {
            // Keys use only the immediate folder and file name, so \Docs\A.TXT becomes
            // \docs\a.txt; same-named folders at different depths share keys.
            IEnumerable<string> sourceFileKeys = EnumerateDirectoriesSave(source, filterFolders).SelectMany((DirectoryInfo di) => from fi in di.GetFiles()
                select ("\\" + di.Name + "\\" + fi.Name).ToLower());
            // A file without a match is deleted at its own path, not at the root joined with its key.
            IEnumerable<string> filesToDelete = EnumerateDirectoriesSave(filesToDeleteDirectory, filterFolders).SelectMany((DirectoryInfo di) => from fi in di.GetFiles()
                    where !sourceFileKeys.Contains(("\\" + di.Name + "\\" + fi.Name).ToLower())
                    select fi.FullName).ToList();
            // Each delete is caught separately, so one locked file does not stop the rest.
            filesToDelete.ForEach(delegate(string path)
            {
                FileInfo fi = new FileInfo(path);
                try
                {
                    fi.Delete();
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    MiscellaneousExtension.Save(ex, $"FileExtensions::DeleteFile [{fi.FullName}]");
                    ProjectData.ClearProjectError();
                }
            });
            // Runs after the deletions so that folders they emptied are also removed.
            DeleteEmptyDirectories(filesToDeleteDirectory, false);
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            MiscellaneousExtension.Save(ex, "");
            ProjectData.ClearProjectError();
        }
    }

    public static string DecodeText(byte[] bytes)
    {
        string detectedDecoded = MiscellaneousExtension.DefaultIfNull(new EncodingDetector().Detect(bytes), Encoding.Default).GetString(bytes);
        string result;
        // Umlauts are taken as the sign of a correct decode; without them, the default encoding is
        // tried next.
        if (detectedDecoded.ToLower().ContainsAny("ä", "ö", "ü"))
        {
            result = detectedDecoded;
        }
        else
        {
            string defaultDecoded = Encoding.Default.GetString(bytes);
            // If neither decode contains umlauts, the detected result is kept.
            result = (defaultDecoded.ToLower().ContainsAny("ä", "ö", "ü") ? defaultDecoded : detectedDecoded);
        }
        return result;
    }
}
