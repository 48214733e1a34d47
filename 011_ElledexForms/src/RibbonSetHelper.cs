using static Elledex.Core.Configuration.Config.OutlookConfig;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    /// <summary>What a folder's ribbon button does: FormConnector.ShowNewActivityForm(folder) lands here.</summary>
    public static class RibbonSetHelper
    {
        /// <summary>A new activity in the folder; shown when asked.</summary>
        public static ActivityItem AddRibbonPage(OLFolderConfig folder, bool show)
        {
            ActivityItem activityItem = ActivityFormController.CreateActivityItem(folder);
            if (activityItem != null && show) ActivityFormController.ShowForm("", activityItem);
            return activityItem;
        }
    }
}
