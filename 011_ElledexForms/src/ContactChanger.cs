using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Xpo;
using Elledex.Core;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    /// <summary>
    /// Carries the properties changed on a contact over to the other contacts of its company and to
    /// its tasks: ContactForm creates it before saving (while the original values are known) and
    /// starts it after; ContactChangerForm lets the user pick what is taken over.
    /// </summary>
    public class ContactChanger
    {
        readonly Dictionary<string, Dictionary<string, object>> changes;
        readonly string companyName;
        List<ContactItem> contacts;

        ContactChanger(ContactItem contact, Dictionary<string, Dictionary<string, object>> changes)
        {
            Contact = contact;
            this.changes = changes;
            // The company the contact belonged to before the change: its other contacts are the ones to update.
            companyName = changes.TryGetValue("ContactItem", out var original) && original.ContainsKey("CompanyName")
                ? System.Convert.ToString(original["CompanyName"]) : contact.CompanyName;
        }

        /// <summary>The changed contact, whose values are taken over.</summary>
        public ContactItem Contact { get; }

        /// <summary>Null when nothing has changed on the contact.</summary>
        public static ContactChanger Create(ContactItem contact)
        {
            var changed = contact.GetChangedProperties();
            return changed.Count == 0 ? null : new ContactChanger(contact, changed);
        }

        /// <summary>The changed properties by object name ("ContactItem", a section, "UserProperty-…"), each marked to be taken over.</summary>
        public Dictionary<string, Dictionary<string, object>> GetPropertiesToChange() =>
            changes.ToDictionary(c => c.Key, c => c.Value.Keys.ToDictionary(k => k, k => (object)true));

        /// <summary>The other contacts of the same company (none without a company name).</summary>
        public List<ContactItem> GetContacts()
        {
            if (contacts != null) return contacts;
            contacts = new List<ContactItem>();
            if (string.IsNullOrEmpty(companyName)) return contacts;
            string company = companyName, contactID = Contact.OIContactID;
            using (var uw = Elledex.Core.Items.UnitOfWorkExtensions.CreateUnitOfWork())
            {
                foreach (var xpo in new XPQuery<XPOContact>(uw).Where(c => c.CompanyName == company && c.OIContactID != contactID).ToList())
                {
                    var item = xpo.TryGetContactItem();
                    if (item != null) contacts.Add(item);
                }
            }
            return contacts;
        }

        /// <summary>Shows ContactChangerForm when other contacts of the company or tasks of the contact are there to update.</summary>
        public void Start(IWin32Window owner)
        {
            bool hasTasks;
            string contactID = Contact.OIContactID;
            using (var uw = Elledex.Core.Items.UnitOfWorkExtensions.CreateUnitOfWork())
                hasTasks = new XPQuery<XPOActivity>(uw).Any(t => t.OIContactID == contactID);
            if (GetContacts().Count == 0 && !hasTasks) return;
            using (var form = new ContactChangerForm(this))
                form.ShowDialog(owner);
        }
    }
}
