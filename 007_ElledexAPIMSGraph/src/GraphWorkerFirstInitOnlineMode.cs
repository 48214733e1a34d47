using Microsoft.Graph;
using Microsoft.Win32;
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Text.RegularExpressions;
using System.Threading;
using System.Threading.Tasks;
using ElledexPaths = Elledex.Common.Extensions.Elledex;

namespace Elledex.API.MSGraph
{
    /// <summary>
    /// Online mode: the Outlook Elledex config path in the registry is the https URL of the config file
    /// in a SharePoint library. At the first start its folder is downloaded into the main program's local
    /// folder (%LOCALAPPDATA%\Outlook Elledex, where the main program reads its copy of the config), and the
    /// marker file API-HTTPS-InitCompleted tells the main program that it is there. With the config files
    /// there, that folder is also the local folder of this program. The config editor uploads the local files
    /// back after saving.
    /// The client id comes from HKCU\Software\Pelnenix Software\Outlook Elledex\APIMSGraphClientID
    /// (and the Graph base URL, if set, from APIMSGraphBaseUrl beside it).
    /// </summary>
    public static class GraphWorkerFirstInitOnlineMode
    {
        public const string CompleteFileName = "API-HTTPS-InitCompleted";

        public static string GetOIConfigPathFromRegistry()
        {
            using (var key = Registry.CurrentUser.OpenSubKey(@"Software\Outlook Elledex"))
                return key?.GetValue("OIConfigPath", "")?.ToString() ?? "";
        }

        /// <summary>Downloads the config folder, writes the marker and starts the form as usual.</summary>
        public static void DownloadConfigFolder(frmMain form)
        {
            try
            {
                Task.Run(async () =>
                {
                    var (driveId, folder) = await ConnectAsync(GetOIConfigPathFromRegistry(), CancellationToken.None);
                    string localFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Outlook Elledex");
                    var folderItem = folder.Length == 0 ? Common.graphServiceClient.Drives[driveId].Root : Common.graphServiceClient.Drives[driveId].Root.ItemWithPath(folder);
                    await DownloadFolderAsync(driveId, folderItem, localFolder);
                    System.IO.File.WriteAllText(Path.Combine(localFolder, CompleteFileName), DateTime.Now.ToString());
                }).Wait();
            }
            catch (Exception e)
            {
                WriteLog("Download der Konfiguration fehlgeschlagen", e);
            }
            form.Start();
        }

        static async Task DownloadFolderAsync(string driveId, DriveItemRequestBuilder folder, string localFolder)
        {
            System.IO.Directory.CreateDirectory(localFolder);
            foreach (var child in await GraphWorker.ChildrenAsync(folder, CancellationToken.None))
            {
                var childItem = Common.graphServiceClient.Drives[driveId].Items[child.Id];
                if (child.Folder != null)
                {
                    await DownloadFolderAsync(driveId, childItem, Path.Combine(localFolder, child.Name));
                    continue;
                }
                using (var content = await childItem.Content.Request().GetAsync())
                using (var file = System.IO.File.Create(Path.Combine(localFolder, child.Name)))
                    await content.CopyToAsync(file);
                WriteLog("Heruntergeladen: " + child.Name);
            }
        }

        /// <summary>
        /// Uploads the local config files (the *.xml files of the local folder and API\MSGraph\MSGraph.xml)
        /// into the config folder of the online config path. False when that fails.
        /// </summary>
        public static async Task<bool> UploadConfigFiles(string oiConfigPath, string localConfigFolder)
        {
            try
            {
                var (driveId, folder) = await ConnectAsync(oiConfigPath, CancellationToken.None);
                localConfigFolder = localConfigFolder.IfEmptyOrWhiteSpace(ElledexPaths.GetLocalPath());
                var files = System.IO.Directory.GetFiles(localConfigFolder, "*.xml").Select(f => Path.GetFileName(f)).ToList();
                string apiConfig = Path.Combine("API", "MSGraph", ElledexPaths.ApiConfigFileName);
                if (System.IO.File.Exists(Path.Combine(localConfigFolder, apiConfig))) files.Add(apiConfig);
                foreach (var file in files)
                {
                    using (var content = System.IO.File.OpenRead(Path.Combine(localConfigFolder, file)))
                        await Common.graphServiceClient.Drives[driveId].Root.ItemWithPath((folder + "/" + file.Replace("\\", "/").Replace(Path.DirectorySeparatorChar, '/')).Trim('/'))
                            .Content.Request().PutAsync<DriveItem>(content);
                }
                return true;
            }
            catch (Exception e)
            {
                WriteLog("Upload der Konfiguration fehlgeschlagen", e);
                return false;
            }
        }

        /// <summary>
        /// Signs in with the client id of the registry and finds the drive and the folder (in that drive)
        /// of the config URL "https://host/sites/name/library/folder/config.xml".
        /// </summary>
        static async Task<(string driveId, string folder)> ConnectAsync(string configUrl, CancellationToken ct)
        {
            var m = Regex.Match(WebUtility.UrlDecode(configUrl), @"https://(?'host'[^/]+)/(?'kind'sites|personal)/(?'site'[^/]+)/(?'library'[^/]+)/(?'path'.*)$");
            if (!m.Success) throw new Exception("Ungültiger Konfigurationspfad: " + configUrl);
            string path = m.Groups["path"].Value;
            string folder = path.Contains("/") ? path.Substring(0, path.LastIndexOf('/')) : "";

            if (Common.graphServiceClient == null)
            {
                using (var key = Registry.CurrentUser.OpenSubKey(@"Software\Pelnenix Software\Outlook Elledex"))
                {
                    var config = new ConfigMSGraph { ClientId = key?.GetValue("APIMSGraphClientID", "")?.ToString() };
                    config.GraphBaseUrl = key?.GetValue("APIMSGraphBaseUrl", "")?.ToString().IfEmptyOrWhiteSpace(config.GraphBaseUrl);
                    config.CheckParameters();
                    Common.confMSGraph = config;
                }
                Common.graphServiceClient = MS.GraphClientFactory.GetGraphServiceClient(Common.confMSGraph);
            }
            string site = m.Groups["host"].Value + ":/" + m.Groups["kind"].Value + "/" + m.Groups["site"].Value + ":";
            string driveId = await CommonHelperNew.GetDriveId(Common.graphServiceClient, site, path, ct);
            return (driveId, folder);
        }

        /// <summary>Appends to API\MSGraph\FirstInitLog.txt in the local folder; the start must not fail on its log.</summary>
        public static void WriteLog(string text, Exception e = null)
        {
            try
            {
                System.IO.File.AppendAllText(ElledexPaths.GetLocalPath(Path.Combine("API", "MSGraph", "FirstInitLog.txt")),
                    $"{Environment.NewLine}{DateTime.Now}: {text}{(e == null ? "" : Environment.NewLine + e)}");
            }
            catch (Exception)
            {
            }
        }
    }
}
