using System;
using System.Linq;
using DevExpress.Xpo;
using DevExpress.Xpo.Metadata;
using Elledex.Core.Items;

namespace Elledex.Core
{
    public static partial class XPOExtension
    {
        
        /// <summary>
        /// Trims the values to max size.
        /// </summary>
        /// <param name="item">The item.</param>
        /// <remarks>
        /// Trims the string values of the passed XPOBase-based XPO object to the specified max sizes
        /// for counterchecking the database store so that no error will occur while saving.
        /// </remarks>
        public static void TrimValuesToMaxSize(this XPObject item)
        {
            try
            {
                // Only writable, persistent, database-visible string members with a positive
                // mapped size are touched; unlimited or non-string fields are left as they are.
                var props = from p in item.ClassInfo.Members
                            where p.IsReadOnly == false &
                                  p.IsDbVisible &
                                  p.IsPersistent &
                                  (p.StorageType != null && p.StorageType == typeof(string)) &
                                  p.MappingFieldSize > 0
                            select p;

                foreach (var prop in props)
                {
                    object value = prop.GetValue(item);
                    if (value == null)
                        continue;
                    string oldValue = value.ToString();
                    int maxLength = prop.MappingFieldSize;
                    // Indexed string columns are capped at 449 characters so the key stays under
                    // the index byte limit quoted in the message, even when the mapped column size
                    // is larger.
                    if ((prop.FindAttributeInfo(typeof(IndexedAttribute))).IsNotNull() && oldValue.Length > 449) // Message=Specified key was too long; max key length is 900 or 450 bytes.
                    {
                        if (maxLength > 449)
                            maxLength = 449;
                        prop.SetValue(item, oldValue.TrimToMaxLength(maxLength));
                    }
                    else
                    {
                        // An empty value also fails IsBetween(1, maxLength), so empty strings go
                        // through TrimToMaxLength as well as overlong ones.
                        if (!oldValue.Length.IsBetween(1, maxLength))
                            prop.SetValue(item, oldValue.TrimToMaxLength(maxLength));
                    }
                    oldValue = null;
                }
                ((UnitOfWork)item.Session).CommitChanges();
            }
            catch (Exception ex)
            {
                // On any failure the exception is saved and the session's pending changes are
                // dropped, so a partially trimmed object is not committed.
                ex.Save("");
                item.Session.DropChanges();
            }
        }

        /// <summary>Get contact item by contact ID</summary>
        /// <param name="contactID">Entry-ID of the contact to get</param>
        /// <remarks>
        /// Create a Unit of Work and call TryGetContactItem(ByVal contact As XPOContact) instead of 
        /// TryGetContactItemByContactID(ByVal unitOfWork As UnitOfWork, ByVal contactID As String) 
        /// because of  dev express scheduler and transactions (scheduling stacks up active transactions)
        // via: http://www.devexpress.com/Support/Center/Example/Details/E4177
        // via: http://www.devexpress.com/Support/Center/Question/Details/A5256
        /// </remarks>
        public static ContactItem TryGetContactItemByContactID(this string contactID)
        {
            // A separate unit of work is created and always disposed in the finally block, even
            // when the lookup throws or returns null.
            UnitOfWork unitOfWork = Elledex.Core.Items.UnitOfWorkExtensions.CreateUnitOfWork();
            try
            {
                return TryGetContactItem(GetContactByContactID(unitOfWork, contactID));
            }
            finally
            {
                if (unitOfWork != null)
                    unitOfWork.Dispose();
            }
        }

        /// <summary>Get contact item</summary>
        /// <param name="obj">item whose contact to get</param>
        public static ContactItem TryGetContactItem(this XPOBaseItem obj)
        {
            // Returns null when the item is null or has no entry ID; otherwise, if no stored
            // contact matches OIContactID, the contact is read from Outlook by the entry ID.
            if (obj.IsNull() || obj.EntryID.IsEmpty()) return null;
            XPOContact contact = GetContactByContactID(obj.Session, obj.OIContactID);
            return contact.IsNotNull() ? ContactExtensions.AsContactItem(contact) : Elledex.Core.OutlookHelper.OutlookController.GetContactItemFromOlContact(obj.EntryID, obj.GetStoreID());
        }

        /// <summary>Get activity contact item</summary>
        /// <param name="obj">item whose activity contact to get</param>
        public static ContactItem TryGetActivityContactItem(XPOBaseItem obj)
        {
            // Returns null for a null item or empty entry ID; otherwise the contact comes from the
            // Outlook task with that entry ID.
            return obj.IsNull() || obj.EntryID.IsEmpty() ? null : Elledex.Core.OutlookHelper.OutlookController.GetActivityItemFromOlTask(obj.EntryID)?.FindContactFromActivityContact();
        }
    }
}
