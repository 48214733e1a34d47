using Elledex.API.MSGraph.FileLists;
using Microsoft.Graph;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Threading;
using System.Threading.Tasks;

namespace Elledex.API.MSGraph
{
    /// <summary>
    /// The Graph calls behind the transfer commands. An OI path (below the Root of a SharePoint config,
    /// e.g. "S:\Projekte\A\x.docx", or below its WebUrl in https form) is mapped to the library drive of
    /// its site and the folder below it (Folder), e.g. "Projekte/A/x.docx".
    /// </summary>
    public static class GraphWorker
    {
        /// <summary>The files found by the last ListAllFiles, also when it failed half way.</summary>
        public static List<string> srFilesListAll = new List<string>();

        static GraphServiceClient Client => Common.graphServiceClient;

        static string Normalized(string path) => Common.ReplaceToOneForwardSlash(WebUtility.UrlDecode(path.Trim())).TrimEnd('/');

        /// <summary>The config whose Root (or WebUrl) is the longest start of the path.</summary>
        static SharepointSitesConfig FindConfig(string oiPath, out string rest)
        {
            string path = Normalized(oiPath);
            SharepointSitesConfig found = null;
            rest = null;
            foreach (var site in Common.SharepointSiteList)
            {
                foreach (var root in new[] { site.Root, site.WebUrl }.Where(r => r.IsNotEmptyOrWhiteSpace()).Select(Normalized))
                {
                    if ((path.Equals(root, StringComparison.OrdinalIgnoreCase) || path.StartsWith(root + "/", StringComparison.OrdinalIgnoreCase))
                        && (found == null || rest.Length > path.Length - root.Length))
                    {
                        found = site;
                        rest = path.Substring(root.Length).Trim('/');
                    }
                }
            }
            if (found == null) throw new Exception("Keine Konfiguration für den Pfad " + oiPath + " gefunden.");
            return found;
        }

        /// <summary>Picks the site config of the path and finds (once, or again when forced) the drive of its library.</summary>
        public static async Task SetMyConfigAndGetDriveId(string unformattedSharepointFilePath, CancellationToken ct, bool force = false)
        {
            var site = FindConfig(unformattedSharepointFilePath, out _);
            if (force || site.DriveId.IsEmptyOrWhiteSpace())
            {
                site.DriveId = await CommonHelperNew.GetDriveId(Client, site.Site, site.Folder.IfEmptyOrWhiteSpace("/"), ct);
            }
            Common.sharepointConfig = site;
            Common.SharepointSite = site.Site;
            Common.Root = site.Root;
            Common.sharepointDriveId = site.DriveId;
        }

        /// <summary>The path of an OI path in the drive of its site, e.g. "Projekte/A/x.docx".</summary>
        public static string FormatSharepointFilePathForSharepoint(string unformattedSharepointFilePath, bool force = false)
        {
            var site = FindConfig(unformattedSharepointFilePath, out string rest);
            return (site.Folder.IfEmpty("").Trim('/') + "/" + rest).Trim('/');
        }

        /// <summary>
        /// The OI path of a drive item, built from its place in the drive; with httpsLinks its web URL.
        /// The given path is kept for items outside the configured folder.
        /// </summary>
        public static Task<string> GetFormattedOIPathFromDriveItem(DriveItem driveItem, string path, bool httpsLinks, string driveId, CancellationToken ct)
        {
            if (httpsLinks && driveItem.WebUrl.IsNotEmptyOrWhiteSpace()) return Task.FromResult(driveItem.WebUrl);
            var site = Common.sharepointConfig;
            string parent = driveItem.ParentReference?.Path ?? "";
            parent = parent.Contains("root:") ? parent.Substring(parent.IndexOf("root:") + 5) : parent;
            string itemPath = WebUtility.UrlDecode((parent + "/" + driveItem.Name).Trim('/'));
            if (driveItem.ParentReference == null) itemPath = "";
            string folder = site.Folder.IfEmpty("").Trim('/');
            if (folder.Length > 0)
            {
                if (!(itemPath + "/").StartsWith(folder + "/", StringComparison.OrdinalIgnoreCase)) return Task.FromResult(path);
                itemPath = itemPath.Substring(folder.Length).Trim('/');
            }
            return Task.FromResult((site.Root.EnsureEndsWith("/") + itemPath).Replace("/", "\\"));
        }

        static async Task<DriveItemRequestBuilder> ItemAsync(string oiPath, CancellationToken ct)
        {
            await SetMyConfigAndGetDriveId(oiPath, ct);
            string path = FormatSharepointFilePathForSharepoint(oiPath);
            var root = Client.Drives[Common.sharepointDriveId].Root;
            return path.Length == 0 ? root : root.ItemWithPath(path);
        }

        static Task<string> OIPathAsync(DriveItem item, string oiPath, CancellationToken ct) =>
            GetFormattedOIPathFromDriveItem(item, oiPath, Common.ReturnHttpsLinks, Common.sharepointDriveId, ct);

        static bool IsNotFound(ServiceException e) => e.StatusCode == HttpStatusCode.NotFound;

        #region Links and permissions
        /// <summary>A sharing link for the file: an edit link when writeable, else a view link; sent to the e-mail given.</summary>
        public static async Task<string> CreatePermission(string filePath, string eMail, bool writeable, CancellationToken ct)
        {
            var item = await ItemAsync(filePath, ct);
            var permission = await item.CreateLink(writeable ? "edit" : "view", "organization", new[] { new DriveRecipient { Email = eMail } }).Request().PostAsync(ct);
            return permission.Link.WebUrl;
        }

        /// <summary>One line a permission: e-mail;writeable;web URL;expiry;permission id.</summary>
        public static async Task<List<string>> GetPermissions(string filePath, CancellationToken ct)
        {
            var item = await ItemAsync(filePath, ct);
            var permissions = await item.Permissions.Request().GetAsync(ct);
            return permissions.Select(p => string.Join(";",
                p.GrantedTo?.User?.DisplayName ?? p.Link?.Scope,
                (p.Roles ?? Enumerable.Empty<string>()).Any(r => r == "write" || r == "owner").ToString(),
                p.Link?.WebUrl,
                p.ExpirationDateTime?.LocalDateTime.ToString(),
                p.Id)).ToList();
        }

        public static async Task DeletePermissionById(string filePath, string driveItemId, string permissionId, CancellationToken ct)
        {
            var item = driveItemId.IsEmptyOrWhiteSpace() ? await ItemAsync(filePath, ct) : Client.Drives[(await ItemDriveAsync(filePath, ct))].Items[driveItemId];
            await item.Permissions[permissionId].Request().DeleteAsync(ct);
        }

        static async Task<string> ItemDriveAsync(string filePath, CancellationToken ct)
        {
            await SetMyConfigAndGetDriveId(filePath, ct);
            return Common.sharepointDriveId;
        }

        /// <summary>Removes the links with the given web URL, or, without one, those sent to the e-mail.</summary>
        public static async Task DeletePermission(string filePath, string eMail, string webUrl, CancellationToken ct)
        {
            var item = await ItemAsync(filePath, ct);
            foreach (var p in await item.Permissions.Request().GetAsync(ct))
            {
                if (p.Link == null) continue;
                if (webUrl.IsNotEmptyOrWhiteSpace() ? p.Link.WebUrl == webUrl : p.GrantedTo?.User?.DisplayName == eMail)
                    await item.Permissions[p.Id].Request().DeleteAsync(ct);
            }
        }
        #endregion

        #region Search and lists
        /// <summary>
        /// Searches every configured site for each of the file names (or, without names, for the search
        /// term). The old implementation lists the folders and compares the names instead of asking the
        /// search of the drive. Lines are "Pfad:" and the path, or with fullResults the whole file line.
        /// </summary>
        public static async Task<List<string>> Search(string searchAllSitesData, List<string> srFilesList, bool fullResults, bool useOIImplementation, CancellationToken ct)
        {
            var terms = srFilesList.Count > 0 ? srFilesList : new List<string> { searchAllSitesData };
            var result = new List<string>();
            foreach (var site in Common.SharepointSiteList)
            {
                string siteRoot = site.Root;
                await SetMyConfigAndGetDriveId(siteRoot, ct);
                IEnumerable<DriveItem> hits;
                if (useOIImplementation)
                {
                    var all = new List<DriveItem>();
                    await CollectFilesAsync(await ItemAsync(siteRoot, ct), all, ct);
                    hits = all.Where(i => terms.Any(t => i.Name.IndexOf(t, StringComparison.OrdinalIgnoreCase) >= 0));
                }
                else
                {
                    var found = new List<DriveItem>();
                    foreach (var term in terms)
                        found.AddRange(await Client.Drives[Common.sharepointDriveId].Root.Search(term).Request().GetAsync(ct));
                    hits = found.Where(i => i.Folder == null);
                }
                foreach (var hit in hits)
                {
                    string path = await OIPathAsync(hit, null, ct);
                    if (path == null) continue;
                    string line = fullResults ? (await FileListResult.NewInstance(hit, path, Common.sharepointDriveId, Common.ReturnHttpsLinks, ct)).ToString() : "Pfad:" + path;
                    if (!result.Contains(line)) result.Add(line);
                }
            }
            return result;
        }

        /// <summary>All children of the folder, from every page of the answer.</summary>
        internal static async Task<List<DriveItem>> ChildrenAsync(DriveItemRequestBuilder folder, CancellationToken ct)
        {
            var page = await folder.Children.Request().GetAsync(ct);
            var children = new List<DriveItem>(page);
            while (page.NextPageRequest != null)
            {
                page = await page.NextPageRequest.GetAsync(ct);
                children.AddRange(page);
            }
            return children;
        }

        static async Task CollectFilesAsync(DriveItemRequestBuilder folder, List<DriveItem> files, CancellationToken ct)
        {
            foreach (var child in await ChildrenAsync(folder, ct))
            {
                if (child.Folder != null)
                    await CollectFilesAsync(Client.Drives[Common.sharepointDriveId].Items[child.Id], files, ct);
                else
                    files.Add(child);
            }
        }

        /// <summary>Every file below the folder (or, without one, below the root of the site), as OI paths.</summary>
        public static async Task<List<string>> ListAllFiles(string rootSite, string folderPath, CancellationToken ct)
        {
            srFilesListAll = new List<string>();
            string path = folderPath.IfEmptyOrWhiteSpace(rootSite);
            var files = new List<DriveItem>();
            await CollectFilesAsync(await ItemAsync(path, ct), files, ct);
            foreach (var file in files)
                srFilesListAll.Add(await OIPathAsync(file, path, ct));
            return srFilesListAll;
        }

        public static async Task<bool> FileExistsCheckAsync(string path, CancellationToken ct)
        {
            var item = await ItemAsync(path, ct);
            try
            {
                await item.Request().GetAsync(ct);
                return true;
            }
            catch (ServiceException e) when (IsNotFound(e))
            {
                return false;
            }
        }

        /// <summary>Those of the paths that exist.</summary>
        public static async Task<List<string>> FileListExistCheckAsync(List<string> filepathlist, CancellationToken ct)
        {
            var existing = new List<string>();
            foreach (var path in filepathlist.Where(p => p.IsNotEmptyOrWhiteSpace()))
                if (await FileExistsCheckAsync(path, ct)) existing.Add(path);
            return existing;
        }
        #endregion

        #region Files and folders
        public static async Task DeleteAsync(string path, CancellationToken ct, bool deleteFromRecycleBin = false)
        {
            var item = await ItemAsync(path, ct);
            await item.Request().DeleteAsync(ct);
        }

        /// <summary>
        /// Downloads a file into the local folder and returns its local path. A folder is downloaded
        /// with everything below it, into a subfolder of its name unless doNotCreateFolder, and
        /// answers "isFolder".
        /// </summary>
        public static async Task<string> DownloadAsync(string path, string localFolder, CancellationToken ct, bool doNotCreateFolder = true)
        {
            var item = await ItemAsync(path, ct);
            var driveItem = await item.Request().GetAsync(ct);
            if (driveItem.Folder == null)
                return await DownloadFileAsync(item, Path.Combine(localFolder, driveItem.Name), ct);

            await DownloadFolderAsync(Client.Drives[Common.sharepointDriveId].Items[driveItem.Id], doNotCreateFolder ? localFolder : Path.Combine(localFolder, driveItem.Name), ct);
            return "isFolder";
        }

        static async Task<string> DownloadFileAsync(DriveItemRequestBuilder item, string localPath, CancellationToken ct)
        {
            System.IO.Directory.CreateDirectory(Path.GetDirectoryName(localPath));
            using (var content = await item.Content.Request().GetAsync(ct))
            using (var file = System.IO.File.Create(localPath))
                await content.CopyToAsync(file);
            return localPath;
        }

        static async Task DownloadFolderAsync(DriveItemRequestBuilder folder, string localFolder, CancellationToken ct)
        {
            System.IO.Directory.CreateDirectory(localFolder);
            foreach (var child in await ChildrenAsync(folder, ct))
            {
                var childItem = Client.Drives[Common.sharepointDriveId].Items[child.Id];
                if (child.Folder != null)
                    await DownloadFolderAsync(childItem, Path.Combine(localFolder, child.Name), ct);
                else
                    await DownloadFileAsync(childItem, Path.Combine(localFolder, child.Name), ct);
            }
        }

        /// <summary>Creates the folder and any missing folder above it; returns its OI path.</summary>
        public static async Task<string> CreateFolderAsync(string path, CancellationToken ct)
        {
            await SetMyConfigAndGetDriveId(path, ct);
            var folder = await EnsureFolderAsync(FormatSharepointFilePathForSharepoint(path), ct);
            return await OIPathAsync(folder, path, ct);
        }

        static async Task<DriveItem> EnsureFolderAsync(string drivePath, CancellationToken ct)
        {
            var root = Client.Drives[Common.sharepointDriveId].Root;
            if (drivePath.Length == 0) return await root.Request().GetAsync(ct);
            try
            {
                return await root.ItemWithPath(drivePath).Request().GetAsync(ct);
            }
            catch (ServiceException e) when (IsNotFound(e))
            {
                int slash = drivePath.LastIndexOf('/');
                var parent = await EnsureFolderAsync(slash < 0 ? "" : drivePath.Substring(0, slash), ct);
                return await Client.Drives[Common.sharepointDriveId].Items[parent.Id].Children.Request()
                    .AddAsync(new DriveItem { Name = drivePath.Substring(slash + 1), Folder = new Folder() }, ct);
            }
        }

        /// <summary>Moves a file or folder into the destination folder (of the same library); returns its new OI path.</summary>
        public static async Task<string> MoveFileAsync(string sourcePath, string destinationFolder, bool overwrite, CancellationToken ct)
        {
            var item = await ItemAsync(sourcePath, ct);
            var folder = await EnsureFolderAsync(FormatSharepointFilePathForSharepoint(destinationFolder), ct);
            var moved = await item.Request().UpdateAsync(new DriveItem { ParentReference = new ItemReference { Id = folder.Id } }, ct);
            return await OIPathAsync(moved, destinationFolder, ct);
        }

        public static async Task CheckIn(string path, CancellationToken ct)
        {
            var item = await ItemAsync(path, ct);
            await item.Checkin("").Request().PostAsync(ct);
        }

        public static async Task CheckOut(string path, CancellationToken ct)
        {
            var item = await ItemAsync(path, ct);
            await item.Checkout().Request().PostAsync(ct);
        }

        public static async Task<string> RenameFileAsync(string path, string newName, bool overwrite, CancellationToken ct)
        {
            var item = await ItemAsync(path, ct);
            var renamed = await item.Request().UpdateAsync(new DriveItem { Name = newName }, ct);
            return await OIPathAsync(renamed, path, ct);
        }

        /// <summary>
        /// Uploads a local file (or a file of a configured site, given as https URL) to the OI path.
        /// Without overwrite an existing file is kept and the upload takes the next free name "x(1).ext".
        /// Returns the OI path of the uploaded file.
        /// </summary>
        public static async Task<string> UploadFileAsync(string sourceFile, string destinationFilePath, bool overwrite, CancellationToken ct, string responseFilePath = "")
        {
            Stream content;
            if (sourceFile.ToLower().StartsWith("https"))
                content = await (await ItemAsync(sourceFile, ct)).Content.Request().GetAsync(ct);
            else
                content = System.IO.File.OpenRead(sourceFile);

            using (content)
            {
                await SetMyConfigAndGetDriveId(destinationFilePath, ct);
                string drivePath = FormatSharepointFilePathForSharepoint(destinationFilePath);
                int slash = drivePath.LastIndexOf('/');
                await EnsureFolderAsync(slash < 0 ? "" : drivePath.Substring(0, slash), ct);
                var root = Client.Drives[Common.sharepointDriveId].Root;
                while (!overwrite && await ExistsAsync(root.ItemWithPath(drivePath), ct))
                    drivePath = frmMain.GenerateNewFileName(drivePath);
                var uploaded = await root.ItemWithPath(drivePath).Content.Request().PutAsync<DriveItem>(content, ct);
                return await OIPathAsync(uploaded, destinationFilePath, ct);
            }
        }

        static async Task<bool> ExistsAsync(DriveItemRequestBuilder item, CancellationToken ct)
        {
            try
            {
                await item.Request().GetAsync(ct);
                return true;
            }
            catch (ServiceException e) when (IsNotFound(e))
            {
                return false;
            }
        }
        #endregion
    }
}
