using System;
using System.Linq;
using DevExpress.Data.Filtering;
using Redemption;

namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>
        /// The criteria that the contacts found by a mail's address in the SMTP counters must fit. With
        /// ownFolderOnly: the contact folder configured for the mail's folder, i.e. the one whose path the mail's
        /// folder path starts with (false when there is none). Without: any configured contact folder (null
        /// criteria when none is configured). False when the folder is not known.
        /// </summary>
        public static bool TryFindSMTPAddressCountersCriteria(RDOFolder folder, bool ownFolderOnly, out CriteriaOperator criteria)
        {
            criteria = null;
            if (folder == null || OIConfig?.Outlook == null)
                return false;
            var contactFolders = OIConfig.Outlook.GetContactFolders().Select(f => f.FolderPath).ToList();
            if (ownFolderOnly)
            {
                var own = contactFolders.Where(p => folder.FolderPath.StartsWith(p, StringComparison.OrdinalIgnoreCase))
                    .OrderByDescending(p => p.Length).FirstOrDefault();
                if (own == null)
                    return false;
                criteria = new BinaryOperator("FolderPath", IndexedFolderPath(own));
                return true;
            }
            if (contactFolders.Any())
                criteria = new InOperator("FolderPath", contactFolders.Select(IndexedFolderPath).ToList());
            return true;
        }

        /// <summary>A folder path as the index keeps it with its items (without the leading \\).</summary>
        private static string IndexedFolderPath(string folderPath) => folderPath.Replace(@"\\", "");
    }
}
