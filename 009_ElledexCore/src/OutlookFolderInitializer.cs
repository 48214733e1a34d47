using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Elledex.Core.Configuration;
using Redemption;

namespace Elledex.Core
{
    /// <summary>
    /// Finds the configured Outlook folders in the user's profile and records their EntryID and StoreID, by which
    /// the programs open the folders and their items. The main program (008) adds a folder that the profile lacks;
    /// the add-in (012) doesn't, and fails the start instead.
    /// </summary>
    public static class OutlookFolderInitializer
    {
        /// <summary>The stores that hold the configured folders.</summary>
        public static List<string> StoreIDs { get; } = new List<string>();

        public static bool Initialize(Config config, UserConfig userConfig, bool addMissingFolders)
        {
            var session = Common.RDOSession ?? (Common.RDOSession = RDOExtension.CreateRDOSession());
            var missing = new List<string>();
            StoreIDs.Clear();
            foreach (var folderConfig in config.Outlook.GetAllFolders().Where(f => !string.IsNullOrEmpty(f?.FolderPath)))
            {
                var folder = FindFolder(session, folderConfig.FolderPath) ?? (addMissingFolders ? AddFolder(session, folderConfig.FolderPath) : null);
                if (folder == null)
                {
                    missing.Add(folderConfig.FolderPath);
                    continue;
                }
                folderConfig.EntryID = folder.EntryID;
                folderConfig.StoreID = folder.StoreID;
                if (!StoreIDs.Contains(folder.StoreID)) StoreIDs.Add(folder.StoreID);
            }
            if (missing.Count == 0) return true;
            ("Die folgenden Outlook-Ordner wurden im Profil nicht gefunden:" + Environment.NewLine + string.Join(Environment.NewLine, missing))
                .ShowMsgBox(MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            return false;
        }

        static RDOFolder FindFolder(RDOSession session, string path)
        {
            try { return session.GetFolderFromPath(path); }
            catch (Exception) { return null; }
        }

        /// <summary>Adds the folder under its nearest existing parent, one level after the other.</summary>
        static RDOFolder AddFolder(RDOSession session, string path)
        {
            var names = path.TrimStart('\\').Split('\\');
            var folder = FindFolder(session, @"\\" + names[0]);
            for (int i = 1; folder != null && i < names.Length; i++)
                folder = FindFolder(session, @"\\" + string.Join(@"\", names.Take(i + 1))) ?? folder.Folders.Add(names[i]);
            return folder;
        }
    }
}
