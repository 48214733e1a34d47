using System;
using System.Collections.Generic;
using System.Reactive.Subjects;
using DevExpress.XtraBars;
using static Elledex.Core.Configuration.Config.OutlookConfig;

namespace Elledex.Forms
{
    public partial class PopupMenuOutlookFolderConfig
    {
        readonly Subject<OLFolderConfig> buttonClicks = new Subject<OLFolderConfig>();

        /// <summary>The folder of each button clicked in the menu.</summary>
        public IObservable<OLFolderConfig> ButtonClickEvents => buttonClicks;

        /// <summary>
        /// One button per folder (by its display name), leaving out the folder the item stands in already;
        /// hint: the buttons' tooltip where one is given.
        /// </summary>
        public void CreateButtons(IEnumerable<OLFolderConfig> folders, string currentFolderPath, string hint)
        {
            ItemLinks.Clear();
            foreach (var folder in folders)
            {
                if (string.Equals(folder.FolderPath, currentFolderPath, StringComparison.OrdinalIgnoreCase)) continue;
                var button = new BarButtonItem { Caption = folder.FolderDisplayName, Tag = folder, Hint = hint };
                button.ItemClick += (sender, e) => buttonClicks.OnNext((OLFolderConfig)e.Item.Tag);
                Ribbon?.Items.Add(button);
                ItemLinks.Add(button);
            }
        }
    }
}
