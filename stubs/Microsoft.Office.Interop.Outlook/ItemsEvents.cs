// Stand-in for the events of Outlook's Items (ItemAdd, ItemChange, ItemRemove): raised in this process when an item
// of the folder is saved for the first time, saved again, or deleted through the object model. Items objects come
// and go with each Folder.Items; the handlers are kept per folder. And an item's Open event, raised by whoever plays
// Outlook when it opens the item in an inspector, and the item's Class.
using System.Collections.Generic;
using MailStore;

namespace Microsoft.Office.Interop.Outlook
{
    public delegate void ItemsEvents_ItemAddEventHandler(object Item);
    public delegate void ItemsEvents_ItemChangeEventHandler(object Item);
    public delegate void ItemsEvents_ItemRemoveEventHandler();
    public delegate void ItemEvents_10_OpenEventHandler(ref bool Cancel);

    public abstract partial class OutlookItem
    {
        public event ItemEvents_10_OpenEventHandler Open;

        /// <summary>The item's class, by its kind.</summary>
        public OlObjectClass Class =>
            item.Kind == ItemKind.Appointment ? OlObjectClass.olAppointment : item.Kind == ItemKind.Contact ? OlObjectClass.olContact
            : item.Kind == ItemKind.Task ? OlObjectClass.olTask : item.Kind == ItemKind.Journal ? OlObjectClass.olJournal : OlObjectClass.olMail;

        /// <summary>Outlook's part: the item opens in an inspector; False when a handler cancelled the open.</summary>
        public bool RaiseOpen()
        {
            var cancel = false;
            Open?.Invoke(ref cancel);
            return !cancel;
        }
    }

    public partial class Items
    {
        class Handlers { public ItemsEvents_ItemAddEventHandler Add; public ItemsEvents_ItemChangeEventHandler Change; public ItemsEvents_ItemRemoveEventHandler Remove; }
        static readonly Dictionary<string, Handlers> byFolder = new Dictionary<string, Handlers>();

        static Handlers Of(StoreFolder folder)
        {
            lock (byFolder)
            {
                if (!byFolder.TryGetValue(folder.EntryID, out var h)) byFolder[folder.EntryID] = h = new Handlers();
                return h;
            }
        }

        public event ItemsEvents_ItemAddEventHandler ItemAdd { add => Of(folder).Add += value; remove => Of(folder).Add -= value; }
        public event ItemsEvents_ItemChangeEventHandler ItemChange { add => Of(folder).Change += value; remove => Of(folder).Change -= value; }
        public event ItemsEvents_ItemRemoveEventHandler ItemRemove { add => Of(folder).Remove += value; remove => Of(folder).Remove -= value; }

        internal static void RaiseSaved(StoreItem item, bool added)
        {
            var h = Of(item.Folder);
            if (added) h.Add?.Invoke(OutlookItem.Wrap(item)); else h.Change?.Invoke(OutlookItem.Wrap(item));
        }

        internal static void RaiseRemoved(StoreItem item) => Of(item.Folder).Remove?.Invoke();
    }
}
