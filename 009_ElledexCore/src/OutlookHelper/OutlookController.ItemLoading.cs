using System;
using Elledex.Core.Items;
using Redemption;

namespace Elledex.Core.OutlookHelper
{
    public static partial class OutlookController
    {
        /// <summary>The contact of an Outlook contact item, its fields read through the contact mapping; null (with a message when asked) when it can't be read.</summary>
        public static ContactItem GetContactItemFromOlContact(RDOContactItem olContact, bool showErrorMsg = false)
        {
            try
            {
                if (olContact == null) return null;
                var item = new ContactItem();
                ItemPropList.GetContactMapping().LoadValuesByOlItem(olContact).FillElledexItem(item);
                item.EntryID = olContact.EntryID;
                return item;
            }
            catch (Exception ex)
            {
                if (showErrorMsg) ex.Show();
                else ex.Save();
                return null;
            }
        }

        /// <summary>The contact of the Outlook contact with this entry id (in the given store, else any).</summary>
        public static ContactItem GetContactItemFromOlContact(string entryID, string storeID) =>
            GetRDOItem(entryID, false, 0, storeID) is RDOContactItem olContact ? GetContactItemFromOlContact(olContact) : null;

        /// <summary>
        /// The activity of an Outlook task item, its fields read through the task mapping into the
        /// given activity (else a new one); loadUserProperties false leaves the user properties out.
        /// </summary>
        public static ActivityItem GetActivityItemFromOlTask(RDOTaskItem olTask, ActivityItem item = null, bool loadUserProperties = true, bool showErrorMsg = false)
        {
            try
            {
                if (olTask == null) return item;
                item = item ?? new ActivityItem();
                ItemPropList.GetTaskMapping().LoadValuesByOlItem(olTask).FillElledexItem(item, !loadUserProperties);
                item.EntryID = olTask.EntryID;
                return item;
            }
            catch (Exception ex)
            {
                if (showErrorMsg) ex.Show();
                else ex.Save();
                return item;
            }
        }

        /// <summary>The text of a saved mail (.msg) as HTML: its HTML body, else its plain text.</summary>
        public static string GetHtmlFromMSG(string filePath, bool isDraftMail)
        {
            RDOMail mail = RDOExtension.CreateRDOSession(true).GetMessageFromMsgFile(filePath);
            return string.IsNullOrEmpty(mail.HTMLBody) ? "<pre>" + System.Net.WebUtility.HtmlEncode(mail.Body) + "</pre>" : mail.HTMLBody;
        }
    }
}
