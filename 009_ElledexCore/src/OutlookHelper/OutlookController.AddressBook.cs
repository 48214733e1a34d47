using System;
using System.Linq;
using DevExpress.Xpo;
using Elledex.Core.Items;
using Redemption;

namespace Elledex.Core.OutlookHelper
{
    public static partial class OutlookController
    {
        /// <summary>
        /// A recipient picked in the address book as a contact of a distribution list: the indexed contact with
        /// its address when there is exactly one, else a new contact (not saved) with its name and address;
        /// null when the recipient has no address.
        /// </summary>
        public static XPOContact SaveAsXpoContact(RDORecipient recipient)
        {
            var address = recipient?.Address;
            if (address.IsEmptyOrWhiteSpace())
                return null;
            var uow = new UnitOfWork(XpoDefault.DataLayer);
            var found = uow.GetContactsByEmailAddress(address);
            if (found != null && found.Count == 1)
                return found.First();
            return new XPOContact(uow) { FullName = recipient.Name, Email1Address = address };
        }
    }
}
