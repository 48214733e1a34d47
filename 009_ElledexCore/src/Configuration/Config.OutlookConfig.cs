using System;
using System.Collections.Generic;
using System.Linq;

namespace Elledex.Core.Configuration
{
    public partial class Config
    {
        /// <summary>
        /// The Outlook folders of the configuration: the main contact (Adresse), activity (Vorgang) and
        /// appointment (Termin) folders, the further folders of each kind, the time-recording calendar
        /// (TerminZN), the archive and the root folder.
        /// </summary>
        [Serializable]
        public partial class OutlookConfig
        {
            public OLFolderConfig Root { get; set; } = new OLFolderConfig();
            public OLFolderConfig Adresse { get; set; } = new OLFolderConfig();
            public List<OLFolderConfig> AdresseArray { get; set; } = new List<OLFolderConfig>();
            public OLFolderConfig Vorgang { get; set; } = new OLFolderConfig();
            public List<OLFolderConfig> VorgangArray { get; set; } = new List<OLFolderConfig>();
            public OLFolderConfig VorgangArchiv { get; set; } = new OLFolderConfig();
            public OLFolderConfig Termin { get; set; } = new OLFolderConfig();
            public List<OLFolderConfig> TerminArray { get; set; } = new List<OLFolderConfig>();
            public OLFolderConfig TerminZN { get; set; } = new OLFolderConfig();

            static IEnumerable<OLFolderConfig> MainAndFurther(OLFolderConfig main, IEnumerable<OLFolderConfig> further) =>
                new[] { main }.Concat(further ?? Enumerable.Empty<OLFolderConfig>()).Where(f => !string.IsNullOrEmpty(f?.FolderPath));

            public IEnumerable<OLFolderConfig> GetContactFolders() => MainAndFurther(Adresse, AdresseArray);
            public IEnumerable<OLFolderConfig> GetTaskFolders() => MainAndFurther(Vorgang, VorgangArray);
            public IEnumerable<OLFolderConfig> GetAppointmentFolders() => MainAndFurther(Termin, TerminArray);

            public IEnumerable<OLFolderConfig> GetAllFolders() =>
                GetContactFolders().Concat(GetTaskFolders()).Concat(GetAppointmentFolders())
                    .Concat(new[] { VorgangArchiv, TerminZN }.Where(f => !string.IsNullOrEmpty(f?.FolderPath)));

            /// <summary>
            /// The configured folder with this Outlook path (letter case aside); with
            /// ignoreLeadingBackslashes the path may come with or without the leading \\.
            /// </summary>
            public OLFolderConfig GetFolderByFolderPath(string folderPath, bool ignoreLeadingBackslashes)
            {
                string Norm(string p) => ignoreLeadingBackslashes ? (p ?? "").TrimStart('\\') : p ?? "";
                return GetAllFolders().FirstOrDefault(f => string.Equals(Norm(f.FolderPath), Norm(folderPath), StringComparison.OrdinalIgnoreCase));
            }

            /// <summary>One configured Outlook folder: the phone's folder entry plus Elledex's settings for it.</summary>
            [Serializable]
            // Its own XML type name: the phone's folder entry it builds on is named OLFolderConfig too.
            [System.Xml.Serialization.XmlType("OutlookFolderConfig")]
            public partial class OLFolderConfig : ElledexPhone.OLFolderConfig
            {
                public string DisplayName { get; set; }
                public string FolderDisplayName => string.IsNullOrEmpty(DisplayName) ? (FolderPath ?? "").Split('\\').LastOrDefault() : DisplayName;
                public string DocPath { get; set; }
                /// <summary>The same folder as it stands under the public folders, where it is shared there (frmOlFolders finds a folder by either path).</summary>
                public OLFolderConfig PublicFolder { get; set; }
                public bool IsArchiv { get; set; }
                public bool HideArchiv { get; set; }
                public bool AlwaysArchiv { get; set; }
                public bool ArchivNewTasksOnly { get; set; }
                public bool FilterDateTypeDone { get; set; } = true;
                /// <summary>The id of the folder's store, by which an item of the folder is opened.</summary>
                public string UID => StoreID;

                /// <summary>The index's record of this folder (found by its EntryID); null while the folder is not in the index.</summary>
                public Folder Folder
                {
                    get
                    {
                        if (string.IsNullOrEmpty(EntryID) || DevExpress.Xpo.XpoDefault.DataLayer == null) return null;
                        var session = new DevExpress.Xpo.Session(DevExpress.Xpo.XpoDefault.DataLayer);
                        return XPOExtension.FindObject<Folder>(session, nameof(Folder.EntryID), EntryID, false);
                    }
                }

                /// <summary>The key of the index's record of this folder, by which indexed items point to it; null while not indexed.</summary>
                public int? FolderIndex => Folder?.Oid;
            }
        }
    }
}
