/*
 * Drives a DevExpress split button and its drop-down of folders so that new items can be created
 * in a chosen Outlook folder. Initialize has to run after SplittButton and PopupMenu are set: it
 * stores the folders, the create callback and the preselected path, then wires up the button and
 * the menu. Each drop-down rebuilds its entries from the stored folders. A click on the button
 * itself picks a folder and passes it to the same callback.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using DevExpress.XtraBars;
using static Elledex.Core.Configuration.Config.OutlookConfig;

namespace Elledex.Forms
{
    /// <summary>
    /// A "new item" split button: its drop-down lists the working folders, a click on one creates the
    /// item there; the button itself creates it in the preselected folder (or the first).
    /// </summary>
    public class NewItemController : Component
    {
        /// <summary>
        /// Empty rather than null, so FirstOrDefault and the foreach below never see null.
        /// </summary>
        private IEnumerable<OLFolderConfig> folders = Enumerable.Empty<OLFolderConfig>();
        private Action<OLFolderConfig> createItem;
        private string preselectedFolderPath;

        public NewItemController()
        {
        }

        public NewItemController(IContainer container) : this()
        {
            // Adding the component to the container lets that container dispose it along with its
            // owner.
            container?.Add(this);
        }

        public PopupMenuOutlookFolderConfig PopupMenu { get; set; }

        public BarButtonItem SplittButton { get; set; }

        public void Initialize(IEnumerable<OLFolderConfig> workingFolders, Action<OLFolderConfig> action, string preselectedPath, string caption)
        {
            // Kept as given: the working folders are read again at each click and drop-down (a folder
            // counts once the index holds it).
            folders = workingFolders ?? Enumerable.Empty<OLFolderConfig>();
            createItem = action;
            preselectedFolderPath = preselectedPath;
            if (SplittButton != null)
            {
                SplittButton.Caption = string.IsNullOrEmpty(caption) ? SplittButton.Caption : caption;
                SplittButton.ButtonStyle = BarButtonStyle.DropDown;
                SplittButton.DropDownControl = PopupMenu;
                // Removing before adding keeps a single subscription when Initialize is called
                // more than once.
                SplittButton.ItemClick -= SplittButton_ItemClick;
                SplittButton.ItemClick += SplittButton_ItemClick;
            }
            // Without a menu the button still creates items, but there are no drop-down entries to
            // fill.
            if (PopupMenu == null) return;
            PopupMenu.BeforePopup -= PopupMenu_BeforePopup;
            PopupMenu.BeforePopup += PopupMenu_BeforePopup;
            FillPopupMenu();
        }

        private void PopupMenu_BeforePopup(object sender, CancelEventArgs e) => FillPopupMenu();

        private void FillPopupMenu()
        {
            // Old items are removed from the ribbon's Items as well as from the links, so repeated
            // fills do not pile up items in the ribbon.
            foreach (var link in PopupMenu.ItemLinks.ToList()) PopupMenu.Ribbon?.Items.Remove(link.Item);
            PopupMenu.ItemLinks.Clear();
            foreach (OLFolderConfig folder in folders)
            {
                var item = new BarButtonItem { Caption = folder.FolderPath, Tag = folder };
                // The folder comes from the clicked item's Tag, and createItem is read at click
                // time, so a later Initialize changes what existing entries call.
                item.ItemClick += (sender, e) => createItem?.Invoke((OLFolderConfig)e.Item.Tag);
                PopupMenu.Ribbon?.Items.Add(item);
                PopupMenu.ItemLinks.Add(item);
            }
        }

        private void SplittButton_ItemClick(object sender, ItemClickEventArgs e)
        {
            // For example, a preselected "\Work\Cases" with folders "\work\cases" and "\Inbox"
            // picks "\work\cases" because case is ignored. An empty or unmatched path falls back
            // to the first folder, and with no folders null is passed to createItem.
            OLFolderConfig folder = folders.FirstOrDefault(f => !string.IsNullOrEmpty(preselectedFolderPath) && string.Equals(f.FolderPath, preselectedFolderPath, StringComparison.OrdinalIgnoreCase)) ?? folders.FirstOrDefault();
            createItem?.Invoke(folder);
        }
    }
}
