/*
 * Copies files with a size check, clears the read-only flag on .msg files, and lists the
 * second-level subfolders of a folder. Both copy overloads follow one path: copy the file, compare
 * the copy's length with the source, and on a mismatch delete the copy and throw.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Microsoft.VisualBasic.FileIO;
namespace Elledex.Core
{
    public static partial class FileExtensions
    {
        public static FileInfo CopyToAndCompareSize(FileInfo obj, string destFileName)
        {
            return CopyToAndCompareSize(obj, destFileName, false);
        }

        public static FileInfo CopyToAndCompareSize(FileInfo obj, string destFileName, bool showDialogForLargeFiles)
        {
            // The source length is read before copying, so the check compares against the size the
            // source had at the start.
            long sourceLength = obj.Length;
            FileInfo copied;
            if (showDialogForLargeFiles)
            {
                // With UIOption.AllDialogs, the Visual Basic FileSystem.CopyFile shows progress
                // and error dialogs.
                FileSystem.CopyFile(obj.FullName, destFileName, UIOption.AllDialogs);
                // FileSystem.CopyFile returns no FileInfo, so one is built from the destination
                // path.
                copied = CreateFileInfo(destFileName);
            }
            else
            {
                // CopyTo without an overwrite flag throws if the destination already exists.
                copied = obj.CopyTo(destFileName);
            }

            if (sourceLength != copied.Length)
            {
                try
                {
                    // A failed delete is swallowed so that the size-mismatch exception below is
                    // the one the caller sees.
                    copied.Delete();
                }
                catch (Exception)
                {
                }
                throw new Exception(StringExtensions.FormatWith("Es ist ein Problem beim Kopieren der Datei{0}{0}{1} nach{0}{2}{0}{0}aufgetreten!", "\r\n", obj.FullName, destFileName));
            }

            return copied;
        }

        /// <summary>
        /// Any exception is swallowed, and only existing files whose extension is .msg, in any
        /// letter case, are changed.
        /// </summary>
        public static void SetMSGFileReadOnlyToFalse(this string filePath)
        {
            try
            {
                if (StringExtensions.IsEmpty(filePath))
                    return;
                var fi = new FileInfo(filePath);
                if (fi.Exists && string.Equals(fi.Extension, ".msg", StringComparison.OrdinalIgnoreCase))
                    fi.IsReadOnly = false;
            }
            catch (Exception)
            {
            }
        }

        public static IEnumerable<DirectoryInfo> EnumerateDirectoriesSave(this DirectoryInfo rootFolder, params string[] filterFolders)
        {
            if (rootFolder.Exists.Equals(false))
                return Enumerable.Empty<DirectoryInfo>();

            // The root's direct children are skipped; their own subfolders are yielded, minus
            // exact, case-sensitive name matches in filterFolders, sorted by name. Evaluation is
            // deferred until the caller iterates.
            IEnumerable<DirectoryInfo> directories =
                from s in Directory.EnumerateDirectories(rootFolder.FullName)
                from d in new DirectoryInfo(s).EnumerateDirectories()
                where filterFolders.Contains(d.Name).Equals(false)
                orderby d.Name
                select d;

            return directories;
        }
    }
}
