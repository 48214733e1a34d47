/*
 * Mirrors a directory tree onto a target folder, choosing which files to copy by an overwrite
 * option, and offers helpers to delete a file quietly, write text to a file and prune empty
 * folders. CopyTo filters the source files, removes target files that have no same-named source
 * file, copies the chosen files in parallel and then recurses into each subdirectory with the
 * option it ended up using. DeleteEmptyDirectories works bottom-up, so a parent left empty once
 * its children are removed is removed as well.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using PostSharp.Patterns.Diagnostics;
using Elledex.Core.My;
using Elledex.Enums;

namespace Elledex.Core
{
    public static partial class FileExtensions
    {
        /// <summary>
        /// Copies all files and sub directories from source to target directory according to the overwrite option
        /// </summary>
        /// <param name="sourceDirectory"></param>
        /// <param name="targetDirectory"></param>
        /// <param name="overwriteOption"></param>
        /// <remarks>Files are copied in parallel. After that, the sub directories are copied in parallel as well.</remarks>
        /// <summary>Copies one of CopyTo's chosen files into the target folder, replacing the file there.</summary>
        private static void CopyToImplementation(FileInfo file, string targetDirectory) =>
            file.CopyTo(Path.Combine(targetDirectory, file.Name), true);

        public static void CopyTo(DirectoryInfo sourceDirectory, DirectoryInfo targetDirectory, OverwriteOption overwriteOption)
        {
            IEnumerable<FileInfo> files = Enumerable.Empty<FileInfo>();
            bool createAnyway = overwriteOption != OverwriteOption.None;

            {
                if (!targetDirectory.Exists)
                {
                    targetDirectory.Create();
                    // A freshly created target holds no files, so every file is copied; this
                    // forced value is also passed to every recursive call for the subdirectories
                    // below.
                    overwriteOption = OverwriteOption.Allways;
                }
            }

            switch (overwriteOption)
            {
                case OverwriteOption.None:
                    {
                        // These Where filters are lazy: each runs per file during the parallel
                        // copy below, which is after the unmatched target files have been deleted.
                        files = sourceDirectory.EnumerateFiles().Where(fi =>
                        {
                            FileInfo targetFileInfo = new FileInfo(targetDirectory.FullName + @"\" + fi.Name);
                            return !targetFileInfo.Exists;
                        });
                        break;
                    }

                case OverwriteOption.Allways:
                    {
                        files = sourceDirectory.EnumerateFiles();
                        break;
                    }

                case OverwriteOption.IfDateNotEqual:
                    {
                        files = sourceDirectory.EnumerateFiles().Where(fi =>
                        {
                            FileInfo targetFileInfo = new FileInfo(targetDirectory.FullName + @"\" + fi.Name);
                            // A missing target file reports a fixed placeholder time, which
                            // differs from the source's time, so that file counts as changed and
                            // is copied.
                            return fi.LastWriteTimeUtc.CompareTo(targetFileInfo.LastWriteTimeUtc) != 0;
                        });
                        break;
                    }

                case OverwriteOption.IfSizeNotEqual:
                    {
                        files = sourceDirectory.EnumerateFiles().Where(fi =>
                        {
                            FileInfo targetFileInfo = new FileInfo(targetDirectory.FullName + @"\" + fi.Name);
                            return fi.Length != targetFileInfo.Length;
                        });
                        break;
                    }

                case OverwriteOption.IfDateOrSizeNotEqual:
                    {
                        files = sourceDirectory.EnumerateFiles().Where(fi =>
                        {
                            FileInfo targetFileInfo = new FileInfo(targetDirectory.FullName + @"\" + fi.Name);
                            return fi.LastWriteTimeUtc.CompareTo(targetFileInfo.LastWriteTimeUtc) != 0 || fi.Length != targetFileInfo.Length;
                        });
                        break;
                    }

                default:
                    {
                        files = sourceDirectory.EnumerateFiles();
                        break;
                    }
            }

            // The target ends up holding only names that also exist in the source; for example, a
            // target {a, b, x} with a source {a, b} loses x.
            var existingfiles = targetDirectory.GetFiles().Where(t => !sourceDirectory.GetFiles().Any(s => s.Name == t.Name));
            Parallel.ForEach(existingfiles, fi => MiscellaneousExtension.DeleteWithReadOnly(fi));

            try
            {
                // Parallel.ForEach wraps any failing copy in an AggregateException.
                Parallel.ForEach(files, fi => CopyToImplementation(fi, targetDirectory.FullName));
            }
            // Is necessery to create the directory even if no files are there for file management reasons
            finally
            {
                // Because this runs in finally, subdirectories are still processed when a file
                // copy throws, and the exception propagates afterwards.
                Parallel.ForEach(EnumerateDirectoriesSave(sourceDirectory), source => CopyTo(source, new DirectoryInfo(Path.Combine(targetDirectory.FullName, source.Name)), overwriteOption));
            }

            // Even that DIR can't exist itself, their sub folder may contain files
            // If so, create them, otherwise not all files will be created
        }

        /// <summary>
        /// Every exception from Delete is swallowed, so the caller cannot tell whether the file is
        /// gone.
        /// </summary>
        public static void DeleteIgnoreException(this FileInfo fi)
        {
            try
            {
                fi.Delete();
            }

            catch (Exception e)
            {
            }
        }

        public static void SaveAsFile(string text, string fileName, bool append = true)
        {
            // Because append defaults to true, repeated calls add to the file instead of replacing
            // it.
            My.MyProject.Computer.FileSystem.WriteAllText(fileName, text, append);
        }

        public static void DeleteEmptyDirectories(DirectoryInfo dir, bool logException = false)
        {
            // Children are visited first, so nested empty folders go before their parent is
            // judged.
            if (dir.EnumerateFileSystemInfos().Any())
                dir.EnumerateDirectories().ForEach(d => DeleteEmptyDirectories(d));

            // Checked again after the children pass; for example, with a containing only an empty
            // b, b is deleted first, then a is empty and is deleted too.
            if (!dir.EnumerateFileSystemInfos().Any())
            {
                try
                {
                    dir.Delete();
                }
                catch (Exception e)
                {
                    // Delete fails if an entry appears after the check or access is denied;
                    // without logException the failure is silently ignored.
                    if (logException)
                        e.Save("");
                }
            }
        }
    }
}
