/*
 * Resolves a SharePoint path to a Graph drive item and turns it, or the folder tree beneath it,
 * into semicolon-separated text lines. Both public entry points first call GraphWorker to set up
 * the configuration and drive, format the path, and then fetch the item from the drive in
 * Common.sharepointDriveId. Every later Graph request reads that shared drive id, so the setup
 * call has to come first. GetFileListAsync walks folders through the private recursive helper,
 * which appends lines to one list shared across the recursion. FileListResult builds each line
 * from the item's id, dates and user names, plus a path formatted by GraphWorker.
 */
using Elledex.Common.Extensions;
using Microsoft.Graph;
using System;
using System.Collections.Generic;
using System.IO;
using System.Threading.Tasks;

namespace Elledex.API.MSGraph.FileLists
{
    public class FileList
    {
        /// <summary>
        /// Returns the result line for the single item at the path. A ServiceException from the
        /// Graph lookup is rethrown unchanged to the caller.
        /// </summary>
        public static async Task<string> GetFileLinkAsync(string unformattedSharepointFilePath, System.Threading.CancellationToken ct, bool httpsLinks = false)
        {
            // Runs before the lookup below, which reads its drive from Common.sharepointDriveId.
            await GraphWorker.SetMyConfigAndGetDriveId(unformattedSharepointFilePath, ct);
            var sharepointFilePath = GraphWorker.FormatSharepointFilePathForSharepoint(unformattedSharepointFilePath);
            DriveItem driveItem = null;
            try
            {
                // The item is looked up by its formatted path, relative to the root of the drive.
                driveItem = await Common.graphServiceClient.Drives[Common.sharepointDriveId]
                    .Root
                    .ItemWithPath(sharepointFilePath)
                    .Request()
                    .GetAsync(ct);
            }
            catch (ServiceException exc)
            {
                var statuscode = exc.StatusCode;
                throw;
            }

            // The unformatted path, not the SharePoint-formatted one, is passed on, so the
            // returned path is built from the caller's form.
            FileListResult result = await FileListResult.NewInstance(driveItem, unformattedSharepointFilePath, Common.sharepointDriveId, httpsLinks, ct);

            return result.ToString();
        }

        /// <summary>
        /// Returns one line per file, plus one per folder when inclFolders is set. Through
        /// upperLevel, the starting folder is always expanded one level, even when recursive is
        /// false.
        /// </summary>
        public static async Task<List<string>> GetFileListAsync(string unformattedSharepointFilePath, 
            bool inclFolders, 
            bool recursive, 
            System.Threading.CancellationToken ct, 
            bool httpsLinks = false)
        {
            string sharepointFilePath;
            try
            {
                await GraphWorker.SetMyConfigAndGetDriveId(unformattedSharepointFilePath, ct);
                sharepointFilePath = GraphWorker.FormatSharepointFilePathForSharepoint(unformattedSharepointFilePath);
            }
            catch (Exception)
            {
                //einmal forciert, falls falsche CurrentId genommen wurde
                await GraphWorker.SetMyConfigAndGetDriveId(unformattedSharepointFilePath, ct, true);
                // The retry passes true to both calls. An exception from this second attempt
                // propagates to the caller.
                sharepointFilePath = GraphWorker.FormatSharepointFilePathForSharepoint(unformattedSharepointFilePath, true);
            }
            DriveItem driveItem = null;
            try
            {
                driveItem = await Common.graphServiceClient.Drives[Common.sharepointDriveId]
                    .Root
                    .ItemWithPath(sharepointFilePath)
                    .Request()
                    .GetAsync(ct);
            }
            catch (ServiceException exc)
            {
                var statuscode = exc.StatusCode;
                throw;
            }

            List<string> fileList = new List<string>();
            // The item id drives the Graph lookups, while the unformatted path is carried along to
            // build each line's path. Passing upperLevel true makes the top folder list its
            // children even without recursion.
            await GetFileListFileOrFolderAsync(driveItem.Id, unformattedSharepointFilePath, inclFolders, recursive, fileList, ct, httpsLinks, true);

            return fileList;
        }

        /// <summary>
        /// Fetches the item by id and adds its line to list: files always, folders only with
        /// inclFolders. A folder's children are visited when recursive is set or at the top level;
        /// child calls leave upperLevel false, so without recursive only one level is listed. The
        /// return value is always "ok", and results come back only through list.
        /// </summary>
        private static async Task<string> GetFileListFileOrFolderAsync(
            string sharepointFileId, 
            string path, 
            bool inclFolders, 
            bool recursive, 
            List<string> list, 
            System.Threading.CancellationToken ct, 
            bool httpsLinks,
            bool upperLevel = false)
        {
            DriveItem drItem = await Common.graphServiceClient.Drives[Common.sharepointDriveId].Items[sharepointFileId].Request().GetAsync(ct);

            // A folder, or a path without an extension, is given a trailing backslash.
            if (drItem.Folder != null || !Path.HasExtension(path))
            {
                path = path.EnsureEndsWith(@"\");
            }

            if (drItem.Folder == null)
            {
                FileListResult resultL = await FileListResult.NewInstance(drItem, path, Common.sharepointDriveId, httpsLinks, ct);
                list.Add(resultL.ToString());
            }
            else
            {
                if (inclFolders)
                {
                    FileListResult resultL = await FileListResult.NewInstance(drItem, path, Common.sharepointDriveId, httpsLinks, ct);
                    list.Add(resultL.ToString());
                }

                if (recursive || upperLevel)
                {
                    // All pages of children returned by the request are processed.
                    foreach (var drItemC in await GraphWorker.ChildrenAsync(Common.graphServiceClient.Drives[Common.sharepointDriveId].Items[sharepointFileId], ct))
                    {
                        // Files keep the parent's path. Only subfolders append "%2F" and their
                        // name. Example: folder path "Docs\" with subfolder "A" gives "Docs\%2FA",
                        // which the child call then ends with a backslash as "Docs\%2FA\".
                        string childPath = path;
                        if (drItemC.Folder != null)
                        {
                            childPath = path + "%2F" + drItemC.Name;
                        }
                        await GetFileListFileOrFolderAsync(drItemC.Id, childPath, inclFolders, recursive, list, ct, httpsLinks);
                    }
                }
            }
            return "ok";
        }
    }

    /// <summary>
    /// Holds one drive item's id, drive, formatted path, and creation and modification data. It is
    /// created only through NewInstance and rendered as one text line by ToString.
    /// </summary>
    public class FileListResult
    {
        private string _driveId;
        private string _sharepointFileId;
        private string _path;
        private DateTime _createdDateTime;
        private string _createdByUser;
        private DateTime _lastModifiedDateTime;
        private string _lastModifiedByUser;

        /// <summary>
        /// Formats the path asynchronously before calling the private constructor, since a
        /// constructor cannot await. The path is formatted against Common.sharepointDriveId, while
        /// the driveId argument is the value that gets stored.
        /// </summary>
        public static async Task<FileListResult> NewInstance(DriveItem drItem, string path, string driveId, bool returnHttpsLinks, System.Threading.CancellationToken ct)
        {
            string p = await GraphWorker.GetFormattedOIPathFromDriveItem(drItem, path, returnHttpsLinks, Common.sharepointDriveId, ct);
            return new FileListResult(drItem, p, driveId);
        }

        private FileListResult(DriveItem drItem, string path, string driveId)
        {
            this._path = path;
            _driveId = driveId;

            _sharepointFileId = drItem.Id;

            // An exception while reading the metadata is swallowed. The fields not yet set keep
            // their defaults: null names and DateTime.MinValue dates.
            try
            {
                // A missing CreatedBy or LastModifiedBy user leaves the matching name empty.
                _createdByUser = drItem.CreatedBy?.User?.DisplayName;
                _lastModifiedByUser = drItem.LastModifiedBy?.User?.DisplayName;
                if (drItem.CreatedDateTime != null)
                {
                    // Only the DateTime part of the DateTimeOffset is kept; the offset is dropped.
                    _createdDateTime = drItem.CreatedDateTime.Value.DateTime;
                }
                _lastModifiedByUser = drItem.LastModifiedBy?.User?.DisplayName;
                if (drItem.LastModifiedDateTime != null)
                {
                    _lastModifiedDateTime = drItem.LastModifiedDateTime.Value.DateTime;
                }
            }

            catch (Exception) { }
        }

        public String DriveId
        {
            get
            {
                return _driveId;
            }
        }

        public String SharepointFileId
        {
            get
            {
                return _sharepointFileId;
            }
        }

        public string Path
        {
            get
            {
                return _path;
            }
        }

        public DateTime CreatedDateTime
        {
            get
            {
                return _createdDateTime;
            }
        }

        public string CreatedByUser
        {
            get
            {
                return _createdByUser;
            }
        }

        public DateTime LastModifiedDateTime
        {
            get
            {
                return _lastModifiedDateTime;
            }
        }

        public string LastModifiedByUser
        {
            get
            {
                return _lastModifiedByUser;
            }
        }

        /// <summary>
        /// Fields are joined by ";" in a fixed order: path, id, drive, created, creator, modified,
        /// modifier. Dates use the current culture's format. A null user name becomes an empty
        /// field, and an unset date prints DateTime.MinValue.
        /// </summary>
        public override string ToString()
        {
            return this._path + ";" + _sharepointFileId + ";" + _driveId + ";" + _createdDateTime.ToString() + ";" + _createdByUser + ";" +
                _lastModifiedDateTime.ToString() + ";" + _lastModifiedByUser;
        }
    }
}
