namespace Elledex.Core
{
    using System.Collections.Generic;
    using System.Linq;
    using DevExpress.XtraGrid.Views.Grid;

    public static partial class GridViewExtensions
    {
        /// <summary>
        /// If the user does not select enough rows, returns all users.
        /// Otherwise, the user's selected data only returns once.
        /// </summary>
        public static IEnumerable<string> GetSelectedOrFilteredUser<T>(this GridView view, DevExpress.Xpo.UnitOfWork uow, int minCount = 2) where T : Core.Items.XPOBaseItem
        {

            // Below minCount selected rows the result covers every record matching the grid's
            // active filter, so one selected row with the default minCount of 2 still takes this
            // branch.
            if (view.SelectedRowsCount < minCount)
            {
                using (var allUsers = new DevExpress.Xpo.XPCollection<T>(uow))
                {
                    allUsers.Filter = view.ActiveFilterCriteria;
                    // ToList runs before the using block disposes the collection, so the caller
                    // gets loaded values rather than a lazy query.
                    return allUsers.Select(q => q.VorgangZustaendig, true).ToList();
                }
            }

            // Empty or null user names from selected rows are dropped, and Distinct keeps each
            // name once.
            var selectUsers = view.GetSelectedRows().Select(q => (string)view.GetRowCellValue(q, "VorgangZustaendig"), true).Where(q => !string.IsNullOrEmpty(q));
            return selectUsers.Distinct().ToList();
        }

        /// <summary>
        /// If the user does not select enough rows, returns the entry IDs of all filtered records.
        /// Otherwise, returns the entry IDs of the selected rows.
        /// </summary>
        public static IEnumerable<string> GetSelectedOrFilteredEntryIDs<T>(this GridView view, DevExpress.Xpo.UnitOfWork uow, int minCount = 2) where T : Core.Items.XPOBaseItem
        {
            if (view.SelectedRowsCount < minCount)
            {
                using (var allUsers = new DevExpress.Xpo.XPCollection<T>(uow))
                {
                    allUsers.Filter = view.ActiveFilterCriteria;
                    return allUsers.Select(q => q.EntryID, true).ToList();
                }
            }

            // Unlike the user list, duplicate entry IDs are kept.
            var selectUsers = view.GetSelectedRows().Select(q => (string)view.GetRowCellValue(q, "EntryID"), true).Where(q => !string.IsNullOrEmpty(q));
            return selectUsers.ToList();
        }

        public static int GetRowHandleByColumnValue(GridView view, string ColumnFieldName, object value)
        {

            var minValue = int.MinValue;
            // Scans visible row handles 0 to RowCount-1 and returns the first match.
            for (var i = 0; i <= view.RowCount - 1; i++)
            {
                if (Equals(value, view.GetRowCellValue(i, ColumnFieldName)))
                {
                    return i;
                }//End If
            }//Next i

            // int.MinValue means no row holds the value.
            return minValue;
        }
    }
}
