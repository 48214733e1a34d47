using System.IO;

namespace Elledex.Forms
{
    public partial class MasterDataForm
    {
        /// <summary>A document template the master data offers to a subject: its name, folder and path (none for null).</summary>
        public class Template
        {
            public Template(string path)
            {
                Path = path ?? "";
                Name = path == null ? "" : System.IO.Path.GetFileNameWithoutExtension(path);
                Folder = path == null ? "" : System.IO.Path.GetDirectoryName(path);
            }
            public string Name { get; }
            public string Folder { get; }
            public string Path { get; }
            public override string ToString() => Name;
        }
    }
}
