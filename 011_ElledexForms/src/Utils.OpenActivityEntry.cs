using System.Diagnostics;
using System.IO;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    public static partial class Utils
    {
        /// <summary>
        /// Opens the focused entry of an activity's entry list: its file (a local copy of a SharePoint file
        /// where there is one), else its mail or item in the mail store by entry ID.
        /// </summary>
        public static void OpenActivityEntry(GridView view, ActivityItem activity)
        {
            if (view?.GetFocusedRow() is not ActivityEntry entry) return;
            var path = entry.FilePath;
            if (!string.IsNullOrEmpty(path) && File.Exists(path))
                Process.Start(new ProcessStartInfo(path) { UseShellExecute = true });
            else if (!string.IsNullOrEmpty(entry.EntryID))
                Common.OpenItem(entry.EntryID, (activity ?? entry.Activity)?.StoreID);
        }
    }
}
