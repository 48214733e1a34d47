using System.IO;
using Elledex.Core.Items;

namespace Elledex.Core
{
    /// <summary>
    /// Copies of the files in a folder entry's folder (the file server), taken when the mail dialog opens
    /// the entry, kept under the temp folder by the entry's Id until the dialog closes.
    /// </summary>
    public static class Ftp
    {
        public static string GetFolderTempPath(string id) => Path.Combine(Path.GetTempPath(), "Elledex", "Ftp", id);

        /// <summary>Copies the files of the folder the entry names (an entry that names no folder: nothing).</summary>
        public static void TryFillFolderFiles(this ActivityEntry entry)
        {
            if (!Directory.Exists(entry.FilePath))
                return;
            var target = Directory.CreateDirectory(GetFolderTempPath(entry.Id)).FullName;
            foreach (var file in Directory.GetFiles(entry.FilePath))
                File.Copy(file, Path.Combine(target, Path.GetFileName(file)), true);
        }

        public static void RemoveFolderTempFiles(string id)
        {
            var path = GetFolderTempPath(id);
            if (Directory.Exists(path))
                Directory.Delete(path, true);
        }
    }
}
