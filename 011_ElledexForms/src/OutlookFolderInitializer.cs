using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Elledex.Core;
using Elledex.Core.Configuration;
using Redemption;

namespace Elledex.Forms
{
    /// <summary>The mail stores of the Outlook profile, where items are looked for by entry id; and the check at
    /// start-up (008, 012) that the configured Outlook folders stand in this profile.</summary>
    public static class OutlookFolderInitializer
    {
        /// <summary>
        /// True when every configured folder that names its entry id opens in the user's Outlook profile; else,
        /// with showMessage, says which one is missing, and gives false (the caller then stops).
        /// </summary>
        public static bool Initialize(Config config, UserConfig userConfig, bool showMessage)
        {
            var session = RDOExtension.CreateRDOSession(true);
            foreach (var folder in config.Outlook.GetAllFolders().Where(f => f != null && !string.IsNullOrEmpty(f.EntryID)))
            {
                try
                {
                    if (session.GetFolderFromID(folder.EntryID, string.IsNullOrEmpty(folder.StoreID) ? null : folder.StoreID) != null)
                        continue;
                }
                catch (Exception)
                {
                }
                if (showMessage)
                    $"Der Outlook-Ordner \"{folder.FolderPath}\" wurde in Ihrem Outlook-Profil nicht gefunden!".ShowMsgBox(MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>The store ids of the profile's stores, the default store first.</summary>
        public static IEnumerable<string> StoreIDs
        {
            get
            {
                var session = RDOExtension.CreateRDOSession(true);
                return session.Stores.Cast<RDOStore>().Select(s => s.StoreID).ToList();
            }
        }
    }
}
