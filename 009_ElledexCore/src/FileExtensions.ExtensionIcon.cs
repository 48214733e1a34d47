using System.Drawing;
using System.IO;

namespace Elledex.Core
{
    public static partial class FileExtensions
    {
        public enum ShellIconSize { SmallIcon, LargeIcon, ExtraLargeIcon, JumboIcon }

        /// <summary>The icon the system associates with files of the extension (null where it has none).</summary>
        public static Icon GetIconForExtension(string extension, ShellIconSize size)
        {
            var sample = Path.Combine(Path.GetTempPath(), "elledex-icon" + extension);
            try
            {
                if (!File.Exists(sample)) File.WriteAllBytes(sample, new byte[0]);
                return Icon.ExtractAssociatedIcon(sample);
            }
            catch (System.Exception)
            {
                return null;
            }
        }
    }
}
