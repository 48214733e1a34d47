using System;
using System.IO;
using System.Linq;
using System.Xml.Serialization;
using Elledex.Core.Items;
using Redemption;

namespace Elledex.Core
{
    /// <summary>
    /// A folder of an activity's address book (Vorgangsadressbuch): a contact folder below the folder of the
    /// activity's Outlook item, whose entries stand for the activity's documents (MailSender files its drafts there).
    /// </summary>
    public class MAPIFolderWrapper
    {
        public MAPIFolderWrapper(RDOFolder folder) { Folder = folder; }
        public RDOFolder Folder { get; }
    }

    /// <summary>An entry of an activity's address book: a contact item named after the document.</summary>
    public class AddressItemWrapper
    {
        public AddressItemWrapper(RDOContactItem item) { Item = item; }
        public RDOContactItem Item { get; }

        /// <summary>Marks the entry as a draft (user property IsDraft).</summary>
        public void AddIsDraft(bool isDraft)
        {
            Item.UserProperties.Add("IsDraft", rdoUserPropertyType.olYesNo, false).Value = isDraft;
            Item.Save();
        }

        /// <summary>The entry's text as the mail text (RTF where the entry has it).</summary>
        public string GetRTFASMailText => Item.RTFBody.IfEmpty(Item.Body);

        /// <summary>Writes the entry's data as XML into its user property ADIXML and returns it as an AddressItem.</summary>
        public AddressItem AddADIXML()
        {
            var data = new AddressItem
            {
                Name = Item.FullName,
                Address = Item.Email1Address,
                OITaskID = Item.GetFieldValueString("OITaskID"),
                CreationTime = Item.CreationTime,
                IsDraft = Convert.ToBoolean(Item.UserProperties.Find("IsDraft")?.Value ?? false)
            };
            using (var writer = new StringWriter())
            {
                new XmlSerializer(typeof(AddressItem)).Serialize(writer, data);
                Item.SetFieldValue("ADIXML", writer.ToString());
            }
            Item.Save();
            data._AddressItemWrapper = this;
            return data;
        }
    }

    /// <summary>The data of an address book entry, as its ADIXML keeps it.</summary>
    public class AddressItem
    {
        public string Name { get; set; }
        public string Address { get; set; }
        public string OITaskID { get; set; }
        public DateTime CreationTime { get; set; }
        public bool IsDraft { get; set; }
        public string RTFAsMailText { get; set; }
        [XmlIgnore]
        public AddressItemWrapper _AddressItemWrapper { get; set; }
    }

    public static class AddressBookExtension
    {
        /// <summary>The address book folder at the relative path (parts split by \) below the folder of the
        /// activity's Outlook item; missing parts are made as contact folders. Null when the activity has no item.</summary>
        public static MAPIFolderWrapper GetFolder(this ActivityItem activity, string relativeFolder)
        {
            if (activity?.EntryID.IsEmpty() != false)
                return null;
            var folder = OutlookHelper.OutlookController.GetRDOItem(activity.EntryID)?.Parent as RDOFolder;
            foreach (var part in relativeFolder.Split(new[] { '\\', '/' }, StringSplitOptions.RemoveEmptyEntries))
            {
                if (folder == null)
                    return null;
                folder = folder.Folders[part] ?? folder.Folders.Add(part, rdoDefaultFolders.olFolderContacts);
            }
            return folder == null ? null : new MAPIFolderWrapper(folder);
        }

        /// <summary>A new address book entry in the folder for a document of the activity: its name, the contact's
        /// address and the activity's id.</summary>
        public static AddressItemWrapper CreateAdress(this ActivityItem activity, string address, string name, MAPIFolderWrapper folder, DateTime creationTime)
        {
            var item = (RDOContactItem)folder.Folder.Items.Add("IPM.Contact");
            item.FullName = name;
            item.FileAs = name;
            item.Email1Address = address ?? "";
            item.SetFieldValue("OITaskID", activity.OITaskID);
            item.UserProperties.Add("DocumentTime", rdoUserPropertyType.olDateTime, false).Value = creationTime;
            item.Save();
            return new AddressItemWrapper(item);
        }
    }
}
