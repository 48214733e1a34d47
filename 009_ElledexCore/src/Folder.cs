using DevExpress.Xpo;
using Elledex.Core.Configuration;
using Elledex.Core.Items;

namespace Elledex.Core
{
    /// <summary>A configured Outlook folder as the index database keeps it; indexed items point to it.</summary>
    public class Folder : XPOBaseFolder
    {
        public Folder() { }
        public Folder(Session session) : base(session) { }

        private string _folderPath;
        [Size(500)]
        public string FolderPath
        {
            get => _folderPath;
            set => SetPropertyValue(nameof(FolderPath), ref _folderPath, value);
        }

        /// <summary>Takes the configured folder's entry id, path and type.</summary>
        public Folder SyncXPO(Config.OutlookConfig.OLFolderConfig config)
        {
            EntryID = config.EntryID;
            FolderPath = config.FolderPath;
            FolderType = config.FolderType;
            return this;
        }
    }

    public static partial class XPOExtension
    {
        /// <summary>The index's folder for a configured folder (found by its entry id), made when missing; null without a folder.</summary>
        public static Folder GetOrCreateFolder(this Session session, Config.OutlookConfig.OLFolderConfig config)
        {
            if (config == null || string.IsNullOrEmpty(config.EntryID)) return null;
            var folder = FindObject<Folder>(session, nameof(Folder.EntryID), config.EntryID, false) ?? new Folder(session);
            return folder.SyncXPO(config);
        }
    }
}
