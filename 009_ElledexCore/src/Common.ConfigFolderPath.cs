using System.IO;

namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>The folder of the global configuration file (017's menu opens it).</summary>
        public static string ConfigFolderPath => Path.GetDirectoryName(OIConfig?.ConfigPath ?? "") ?? "";
    }
}
