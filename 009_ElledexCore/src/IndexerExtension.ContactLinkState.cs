using Elledex.Core.Items;

namespace Elledex.Core
{
    internal static partial class IndexerExtension
    {
        /// <summary>The activity whose mail-merge contacts SetMailMergeContacts fills, and the step that links one contact id.</summary>
        private sealed class ContactLinkState
        {
            public XPOActivity bhx;

            /// <summary>Links the indexed contact with this id to the activity, once.</summary>
            public void bhy(string contactID)
            {
                XPOContact contact = bhx.Session.GetContactByContactID(contactID);
                if (contact != null && !bhx.MailMergeContacts.Contains(contact))
                    bhx.MailMergeContacts.Add(contact);
            }
        }
    }
}
