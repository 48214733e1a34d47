using DevExpress.Data.Filtering;
using Elledex.Core.Items;
using static Elledex.Core.Common;

namespace Elledex.Core
{
    public static partial class ContactExtensions
    {
        /// <summary>
        /// The filter of the tasks that belong to the contact itself (by its contact ID, also as a recipient
        /// and, where the user shows them, as a mail merge contact); empty for a contact without an ID.
        /// </summary>
        public static string GetTaskFilterByContactID(this ContactItem item)
        {
            if (item == null || string.IsNullOrEmpty(item.OIContactID)) return "";
            return OIConfigUser.ShowTasksMailMerge
                ? CriteriaOperator.Parse("([OIContactID] = ? OR Contains([VerteilerContactIDs],?) OR [MailMergeContacts][[OIContactID] = ?])", item.OIContactID, item.OIContactID, item.OIContactID).ToString()
                : CriteriaOperator.Parse("([OIContactID] = ? OR Contains([VerteilerContactIDs],?))", item.OIContactID, item.OIContactID).ToString();
        }
    }
}
