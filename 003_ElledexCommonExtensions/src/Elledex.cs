using Microsoft.Win32;
using System;
using System.IO;

namespace Elledex.Common.Extensions
{
    /// <summary>
    /// Paths of Outlook Elledex for the API programs: the shared config named in
    /// HKCU\Software\Outlook Elledex\OIConfigPath (a file path, or an https URL in online mode, whose
    /// files are then kept in the local folder), the MSGraph API config beside it under API\MSGraph,
    /// and the local folder of the product.
    /// </summary>
    public static class Elledex
    {
        public const string ApiConfigFileName = "MSGraph.xml";

        static string OIConfigPathFromRegistry
        {
            get
            {
                using (var key = Registry.CurrentUser.OpenSubKey(@"Software\Outlook Elledex"))
                    return key?.GetValue("OIConfigPath", "")?.ToString() ?? "";
            }
        }

        /// <summary>
        /// The local folder of Outlook Elledex, or the given folder or file below it. The folder (or
        /// the folder that holds the file) is created.
        /// </summary>
        public static string GetLocalPath(string folder = "")
        {
            folder = folder.Replace('\\', Path.DirectorySeparatorChar);
            if (!Path.HasExtension(folder))
                return CommonExtensions.GetLocalPath("Outlook Elledex", folder);
            return Path.Combine(CommonExtensions.GetLocalPath("Outlook Elledex", Path.GetDirectoryName(folder)), Path.GetFileName(folder));
        }

        /// <summary>The shared folder of the config (a URL in online mode) with the given part added.</summary>
        public static string GetPublicPathOI(string part)
        {
            string configPath = OIConfigPathFromRegistry;
            if (configPath.ToLower().StartsWith("https"))
                return configPath.Substring(0, configPath.LastIndexOf('/') + 1) + part.Replace('\\', '/');
            return Path.Combine(Path.GetDirectoryName(configPath), part);
        }

        /// <summary>The Outlook Elledex config file, or an empty string when there is none.</summary>
        public static string GetOIConfigFilePath
        {
            get
            {
                string configPath = OIConfigPathFromRegistry;
                if (configPath.ToLower().StartsWith("https"))
                    configPath = Path.Combine(GetLocalPath(), Uri.UnescapeDataString(configPath.Substring(configPath.LastIndexOf('/') + 1)));
                return File.Exists(configPath) ? configPath : string.Empty;
            }
        }

        /// <summary>
        /// The MSGraph API config: API\MSGraph\MSGraph.xml beside the Outlook Elledex config, else the
        /// local copy; an empty string when neither exists.
        /// </summary>
        public static string GetApiConfigFilePath
        {
            get
            {
                string oiConfigFile = GetOIConfigFilePath;
                if (oiConfigFile != string.Empty)
                {
                    string path = Path.Combine(Path.GetDirectoryName(oiConfigFile), "API", "MSGraph", ApiConfigFileName);
                    if (File.Exists(path)) return path;
                }
                string localPath = GetLocalPath(Path.Combine("API", "MSGraph", ApiConfigFileName));
                return File.Exists(localPath) ? localPath : string.Empty;
            }
        }
    }
}
