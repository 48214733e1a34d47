using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Elledex.Core
{
    /// <summary>
    /// The mail import's profiles (ElledexImport.xml): which mails a profile takes (by the subject of
    /// the form mail), the contact and activity folders it files them in, and how the mail's fields
    /// map onto contact and activity properties.
    /// </summary>
    [Serializable]
    public class ElledexImportSettings
    {
        /// <summary>How an imported activity's subject is made from the import field and the form mail's subject (M: " - ", DP: ": ").</summary>
        public enum eTaskSubjectSettings
        {
            ImportField,
            SubjectFormMail_Importfield,
            Importfield_SubjectFormMail,
            SubjectFormMail_M_Importfield,
            Importfield_M_SubjectFormMail,
            SubjectFormMail_DP_Importfield,
            Importfield_DP_SubjectFormMail
        }

        public List<Profile> Profiles { get; set; } = new List<Profile>();

        public static ElledexImportSettings Load(string file) =>
            File.Exists(file) ? SerializationExtension.LoadFromFile<ElledexImportSettings>(file) : new ElledexImportSettings();

        public void Save(string path) => this.SaveToFile(path);

        /// <summary>The profiles that run automatically for the user (named in their RunAutomaticUser list, case ignored).</summary>
        public IEnumerable<Profile> GetRunAutomaticProfiles(string user) =>
            Profiles.Where(p => (p.RunAutomaticUser ?? "").Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries)
                .Any(u => string.Equals(u.Trim(), user, StringComparison.OrdinalIgnoreCase)));

        /// <summary>The subject settings as the configuration editor lists them, in the order of their values.</summary>
        public static string[] GetTaskSubjectSettingsToArray() =>
            Enum.GetNames(typeof(eTaskSubjectSettings))
                .Select(n => n.Replace("_DP_", ": ").Replace("_M_", " - ").Replace("_", " "))
                .ToArray();

        [Serializable]
        public class Profile
        {
            public string ProfileName { get; set; } = "";
            /// <summary>Mails whose subject is this are imported by the profile.</summary>
            public string SubjectFormMail { get; set; } = "";
            public string SubjectSeminar { get; set; } = "";
            public string ContactFolderPath { get; set; } = "";
            public string TaskFolderPath { get; set; } = "";
            public string DeletedItemsFolderPath { get; set; } = "";
            public bool CreateConatct { get; set; }
            public bool CreateTask { get; set; }
            public bool CreateTaskSeminar { get; set; }
            public bool AskRefreshContact { get; set; }
            public bool AddFormMailToTask { get; set; }
            /// <summary>The user whose program runs the profile automatically on new mails.</summary>
            public string RunAutomaticUser { get; set; } = "";
            /// <summary>Separates a field's name from its value in the form mail's body.</summary>
            public string Seperator { get; set; } = ":";
            public eTaskSubjectSettings TaskSubjectSettings { get; set; }
            /// <summary>The names of the form mail's fields.</summary>
            public List<string> Fields { get; set; } = new List<string>();
            public List<Mapping> ContactMappings { get; set; } = new List<Mapping>();
            public List<Mapping> TaskMappings { get; set; } = new List<Mapping>();

            /// <summary>A form field, the contact or activity property it fills, and the value it takes when the mail has none.</summary>
            [Serializable]
            public class Mapping
            {
                public string FieldName { get; set; } = "";
                public string ItemProperty { get; set; } = "";
                public string StandardValue { get; set; } = "";
            }
        }
    }
}
