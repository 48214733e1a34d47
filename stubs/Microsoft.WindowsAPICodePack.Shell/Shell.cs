// Stand-in for Microsoft.WindowsAPICodePack.Shell (the Windows shell's items and their property system), as
// 013's file check calls it: a folder enumerates its files and subfolders from the file system; a file's
// System.Keywords property is read from the document itself (a PDF's information, an Office Open XML
// file's core properties), where the shell's property handlers read it.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Xml.Linq;
using Microsoft.WindowsAPICodePack.Shell.PropertySystem;

namespace Microsoft.WindowsAPICodePack.Shell
{
    /// <summary>An item of the shell: here a file or a folder by its path.</summary>
    public abstract class ShellObject
    {
        protected ShellObject(string path) { ParsingName = path; }
        public string ParsingName { get; }
        public ShellProperties Properties => new ShellProperties(this);
    }

    public class ShellFile : ShellObject
    {
        public ShellFile(string path) : base(path) { }
    }

    /// <summary>A folder: the sequence of its files and subfolders.</summary>
    public class ShellFileSystemFolder : ShellObject, IEnumerable<ShellObject>
    {
        ShellFileSystemFolder(string path) : base(path) { }

        public static ShellFileSystemFolder FromFolderPath(string path)
        {
            if (!Directory.Exists(path)) throw new DirectoryNotFoundException(path);
            return new ShellFileSystemFolder(Path.GetFullPath(path));
        }

        public IEnumerator<ShellObject> GetEnumerator() =>
            Directory.EnumerateDirectories(ParsingName).Select(d => (ShellObject)new ShellFileSystemFolder(d))
                .Concat(Directory.EnumerateFiles(ParsingName).Select(f => new ShellFile(f))).GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class ShellProperties
    {
        internal ShellProperties(ShellObject owner) { System = new PropertySystemProperties(owner); }
        public PropertySystemProperties System { get; }
    }

    /// <summary>The System.* properties of an item that the project reads.</summary>
    public class PropertySystemProperties
    {
        readonly ShellObject owner;
        internal PropertySystemProperties(ShellObject owner) { this.owner = owner; }

        /// <summary>The document's keywords (split at ';'), Nothing where the file holds none.</summary>
        public ShellProperty<string[]> Keywords => new ShellProperty<string[]>(ReadKeywords(owner.ParsingName)
            ?.Split(';').Select(k => k.Trim()).Where(k => k.Length > 0).ToArray());

        static string ReadKeywords(string path)
        {
            if (!File.Exists(path)) return null;
            switch (Path.GetExtension(path).ToLowerInvariant())
            {
                case ".pdf":
                    using (var pdf = PdfSharp.Pdf.IO.PdfReader.Open(path, PdfSharp.Pdf.IO.PdfDocumentOpenMode.InformationOnly))
                        return string.IsNullOrEmpty(pdf.Info.Keywords) ? null : pdf.Info.Keywords;
                case ".docx": case ".docm": case ".xlsx": case ".xlsm": case ".pptx":
                    using (var zip = ZipFile.OpenRead(path))
                    {
                        var core = zip.GetEntry("docProps/core.xml");
                        if (core == null) return null;
                        using (var stream = core.Open())
                            return XDocument.Load(stream).Root.Elements().FirstOrDefault(e => e.Name.LocalName == "keywords")?.Value;
                    }
                default:
                    return null;
            }
        }
    }
}

namespace Microsoft.WindowsAPICodePack.Shell.PropertySystem
{
    public class ShellProperty<T>
    {
        internal ShellProperty(T value) { Value = value; }
        public T Value { get; }
    }
}
