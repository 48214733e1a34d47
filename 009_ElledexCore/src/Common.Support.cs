using System;
using System.IO;
using System.IO.Compression;

namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>
        /// The local error log ("log") and debug log ("Logging") folders' files (with the error log's day folders) in one zip file in the
        /// temp folder, for the support mail; a file that can't be read is left out.
        /// </summary>
        public static string GetErrorLogFileZip()
        {
            string zipPath = Path.Combine(Path.GetTempPath(), $"ElledexLog-{DateTime.Now:yyyyMMdd-HHmmss}.zip");
            using (var zip = new ZipArchive(File.Create(zipPath), ZipArchiveMode.Create))
            {
                foreach (string folder in new[] { GetLocalPath("log"), GetLocalPath(LoggingHelper.LocalLogFolderName) })
                {
                    if (!Directory.Exists(folder))
                        continue;
                    foreach (string file in Directory.GetFiles(folder, "*", SearchOption.AllDirectories))
                    {
                        try
                        {
                            using (var source = new FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                            using (var entry = zip.CreateEntry(Path.GetFileName(folder) + "/" + file.Substring(folder.Length + 1).Replace('\\', '/')).Open())
                                source.CopyTo(entry);
                        }
                        catch (IOException ex)
                        {
                            ex.SaveIfDebugmodus();
                        }
                    }
                }
            }
            return zipPath;
        }
    }
}
