// Stand-in for DevExpress.Compression (DevExpress's zip library): reading a zip archive and extracting
// its items, over System.IO.Compression.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace DevExpress.Compression
{
    public enum AllowFileOverwriteMode { Custom, Allow, Forbidden }

    public class ZipArchive : IEnumerable<ZipItem>, IDisposable
    {
        readonly System.IO.Compression.ZipArchive archive;
        ZipArchive(System.IO.Compression.ZipArchive archive) { this.archive = archive; }

        /// <summary>Whether errors while extracting are swallowed item by item.</summary>
        public static bool CatchExceptions { get; set; }

        public static ZipArchive Read(string path) => new ZipArchive(System.IO.Compression.ZipFile.OpenRead(path));

        /// <summary>Extracts every item below the folder; existing files are kept unless overwriting is allowed.</summary>
        public void Extract(string path, AllowFileOverwriteMode mode = AllowFileOverwriteMode.Custom)
        {
            foreach (var item in this)
            {
                try
                {
                    item.Extract(path, mode);
                }
                catch (Exception) when (CatchExceptions)
                {
                }
            }
        }

        public IEnumerator<ZipItem> GetEnumerator() => archive.Entries.Select(e => new ZipItem(e)).GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
        public void Dispose() => archive.Dispose();
    }

    public class ZipItem
    {
        readonly System.IO.Compression.ZipArchiveEntry entry;
        internal ZipItem(System.IO.Compression.ZipArchiveEntry entry) { this.entry = entry; }
        public string Name => entry.FullName;

        public void Extract(Stream stream)
        {
            using (var s = entry.Open()) s.CopyTo(stream);
        }

        public void Extract(string path, AllowFileOverwriteMode mode = AllowFileOverwriteMode.Custom)
        {
            var target = Path.Combine(path, entry.FullName.Replace('/', Path.DirectorySeparatorChar));
            if (entry.FullName.EndsWith("/")) { Directory.CreateDirectory(target); return; }
            // With Custom, an existing file is simply kept, as with Forbidden; DevExpress instead
            // raises the archive's AllowFileOverwrite event to let a handler decide.
            if (File.Exists(target) && mode != AllowFileOverwriteMode.Allow) return;
            Directory.CreateDirectory(Path.GetDirectoryName(target));
            using (var file = File.Create(target)) Extract(file);
        }
    }
}
