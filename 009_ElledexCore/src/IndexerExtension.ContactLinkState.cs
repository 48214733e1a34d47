using Elledex.Core.Items;

namespace Elledex.Core
{
    internal static partial class IndexerExtension
    {
        /// <summary>The activity whose mail-merge contacts SetMailMergeContacts fills, and the step that links one contact id.</summary>
        private sealed class ContactLinkState
        {
            public XPOActivity Activity;

            /// <summary>Links the indexed contact with this id to the activity, once.</summary>
            public void LinkContact(string contactID)
            {
                XPOContact contact = Activity.Session.GetContactByContactID(contactID);
                if (contact != null && !Activity.MailMergeContacts.Contains(contact))
                    Activity.MailMergeContacts.Add(contact);
            }
        }
    }
}
