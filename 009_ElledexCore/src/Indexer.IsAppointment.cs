using System;
using System.Linq;

namespace Elledex.Core
{
    public sealed partial class Indexer
    {
        /// <summary>Whether the folder (by its Outlook path) is one of the configured appointment folders (011's resource planning shows their progress).</summary>
        public static bool IsAppointment(string folderPath) =>
            Common.OIConfig.Outlook.GetAppointmentFolders().Any(f => string.Equals(f.FolderPath, folderPath, StringComparison.OrdinalIgnoreCase));
    }
}
