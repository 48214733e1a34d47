using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Serialization;
using Elledex.Core.Items;
using Redemption;

namespace Elledex.Core
{
    /// <summary>
    /// An activity's entries as its Outlook task keeps them: the XML of the entry list in the user
    /// property OIActivityEntries (the mail's attachments left out), as 013 reads and writes it too.
    /// </summary>
    public static class ActivityEntriesController
    {
        private const string PropertyName = "OIActivityEntries";

        private static XmlSerializer EntriesSerializer
        {
            get
            {
                var overrides = new XmlAttributeOverrides();
                overrides.Add(typeof(MailItem), "Attachments", new XmlAttributes { XmlIgnore = true });
                return new XmlSerializer(typeof(List<ActivityEntry>), overrides);
            }
        }

        /// <summary>The entries from their XML; folderPath names the task's folder the entries belong to.</summary>
        public static ActivityEntries LoadActivityEntries(string xml, Func<string> getFolderPath, string folderPath)
        {
            if (string.IsNullOrWhiteSpace(xml)) return new ActivityEntries();
            using (var reader = new StringReader(xml))
                return new ActivityEntries((List<ActivityEntry>)EntriesSerializer.Deserialize(reader));
        }

        /// <summary>The task's entries; a property that can't be read gives no entries, or throws when asked.</summary>
        public static ActivityEntries GetActivityEntriesFromOlTaskItem(RDOMail mail, bool throwOnError = false)
        {
            try
            {
                string xml = Convert.ToString(mail.UserProperties.Find(PropertyName)?.Value);
                return LoadActivityEntries(xml, () => "", "");
            }
            catch (Exception) when (!throwOnError)
            {
                return new ActivityEntries();
            }
        }

        public static void SetActivityEntriesToOlTaskItem(this ActivityEntries entries, RDOMail mail)
        {
            using (var writer = new StringWriter())
            {
                EntriesSerializer.Serialize(writer, (entries ?? new ActivityEntries()).ToList());
                var property = mail.UserProperties.Find(PropertyName) ?? mail.UserProperties.Add(PropertyName, rdoUserPropertyType.olText);
                property.Value = writer.ToString();
            }
        }
    }

    /// <summary>The MAPI error codes a property read can give instead of a value.</summary>
    public enum MAPICode
    {
        MAPI_E_NOT_FOUND = unchecked((int)0x8004010F),
        MAPI_E_NOT_ENOUGH_MEMORY = unchecked((int)0x8007000E)
    }
}
