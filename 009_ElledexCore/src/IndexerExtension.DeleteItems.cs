using System;
using DevExpress.Data.Filtering;
using DevExpress.Xpo;
using Elledex.Core.Items;

namespace Elledex.Core
{
    internal static partial class IndexerExtension
    {
        /// <summary>Deletes the index's items of T in the folder with the key folderOid (0: in every folder) straight through the data layer; returns how many there were.</summary>
        public static int DeleteItems<T>(this Session session, int folderOid) where T : XPOBaseItem
        {
            var criteria = folderOid == 0 ? null : CriteriaOperator.Parse("[Folder.Oid] = ?", folderOid);
            var count = Convert.ToInt32(session.Evaluate<T>(CriteriaOperator.Parse("Count()"), criteria) ?? 0);
            session.Delete<T>(criteria);
            return count;
        }

        /// <summary>Deletes the index's items of a folder; with deleteFolder the folder's record too.</summary>
        public static void DeleteItems(Folder folder, bool deleteFolder)
        {
            folder.Session.DeleteItems<XPOBaseItem>(folder.Oid);
            if (deleteFolder)
                XPOExtension.Delete(folder.Session, new[] { folder });
        }
    }
}
