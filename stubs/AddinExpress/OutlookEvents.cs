// Stand-in for Add-in Express's Outlook event classes (AddinExpress.MSO.ADXOutlookAppEvents,
// ADXOutlookItemEvents, ADXOutlookItemsEvents). The application events are raised by whoever plays
// Outlook (the Raise* members); ConnectTo hooks the events that the Outlook item or folder object itself
// declares under Outlook's names (Open, Write, Send, ..., and ItemAdd/ItemChange/ItemRemove on a folder's
// Items), as the real classes sink them over COM.
using System;
using System.ComponentModel;
using System.Reflection;

namespace AddinExpress.MSO
{
    public class ADXOlItemSendEventArgs : ADXCancelEventArgs
    {
        public ADXOlItemSendEventArgs(object item) { Item = item; }
        public object Item { get; }
    }

    public delegate void ADXOlItemSend_EventHandler(object sender, ADXOlItemSendEventArgs e);
    public delegate void ADXOlInspector_EventHandler(object sender, object inspector, string folderName);
    public delegate void ADXOlExplorer_EventHandler(object sender, object explorer);
    public delegate void ADXOlInlineResponseEx_EventHandler(object sender, object itemObject, object sourceObject);
    public delegate void ADXOlNewMailEx_EventHandler(object sender, string entryIDCollection);

    public class ADXOutlookAppEvents : Component
    {
        public ADXOutlookAppEvents() { }
        public ADXOutlookAppEvents(IContainer container) { container.Add(this); }

        public event ADXOlItemSend_EventHandler ItemSend;
        public event ADXOlInspector_EventHandler InspectorActivate;
        public event ADXOlInspector_EventHandler InspectorDeactivate;
        public event ADXOlInspector_EventHandler InspectorClose;
        public event ADXOlExplorer_EventHandler NewExplorer;
        public event ADXOlExplorer_EventHandler ExplorerClose;
        public event ADXOlInlineResponseEx_EventHandler ExplorerInlineResponseEx;
        public event ADXOlNewMailEx_EventHandler NewMailEx;
        public event EventHandler Quit;

        // ---- Outlook's part ----
        /// <summary>Outlook sends the item; returns False when a handler cancelled the send.</summary>
        public bool RaiseItemSend(object item)
        {
            var e = new ADXOlItemSendEventArgs(item);
            ItemSend?.Invoke(this, e);
            return !e.Cancel;
        }
        public void RaiseInspectorActivate(object inspector, string folderName) => InspectorActivate?.Invoke(this, inspector, folderName);
        public void RaiseInspectorDeactivate(object inspector, string folderName) => InspectorDeactivate?.Invoke(this, inspector, folderName);
        public void RaiseInspectorClose(object inspector, string folderName) => InspectorClose?.Invoke(this, inspector, folderName);
        public void RaiseNewExplorer(object explorer) => NewExplorer?.Invoke(this, explorer);
        public void RaiseExplorerClose(object explorer) => ExplorerClose?.Invoke(this, explorer);
        public void RaiseExplorerInlineResponseEx(object item, object explorer) => ExplorerInlineResponseEx?.Invoke(this, item, explorer);
        public void RaiseNewMailEx(string entryIDCollection) => NewMailEx?.Invoke(this, entryIDCollection);
        public void RaiseQuit() => Quit?.Invoke(this, EventArgs.Empty);
    }

    /// <summary>Connects handlers to the events an Outlook object declares, by the events' names.</summary>
    public abstract class ADXOutlookEventsBase : IDisposable
    {
        readonly System.Collections.Generic.List<Action> unhook = new System.Collections.Generic.List<Action>();
        protected ADXOutlookEventsBase(ADXAddinModule module) { Module = module; }
        public ADXAddinModule Module { get; }
        public bool IsConnected => unhook.Count > 0;

        protected void Hook(object source, string eventName, Type handlerClass, string handlerName)
        {
            var ev = source?.GetType().GetEvent(eventName);
            if (ev == null) return;
            var handler = Delegate.CreateDelegate(ev.EventHandlerType, this,
                handlerClass.GetMethod(handlerName, BindingFlags.NonPublic | BindingFlags.Instance));
            ev.AddEventHandler(source, handler);
            unhook.Add(() => ev.RemoveEventHandler(source, handler));
        }

        public virtual void RemoveConnection()
        {
            foreach (var u in unhook) u();
            unhook.Clear();
        }

        public void Dispose() => RemoveConnection();
    }

    public abstract class ADXOutlookItemEvents : ADXOutlookEventsBase
    {
        protected ADXOutlookItemEvents(ADXAddinModule module) : base(module) { }
        public object ItemObj { get; private set; }

        /// <summary>Sinks the item's events (Open, Write, Send, Close, Read, PropertyChange, CustomPropertyChange, ...).</summary>
        public void ConnectTo(object item, bool eventClassReleasesComObject)
        {
            // The eventClassReleasesComObject argument is ignored in this stub, whereas in Add-in
            // Express true makes the event class release the item's COM object when it
            // disconnects; here the item is only dropped from ItemObj.
            RemoveConnection();
            if (item == null) return;
            ItemObj = item;
            // Only these eleven events are sunk, so the attachment, BeforeCheckNames,
            // CustomAction, Unload, BeforeAutoSave, BeforeRead and AfterWrite handlers are never
            // called in this stub, whereas Add-in Express raises them from the item's events of
            // those names.
            Hook(item, "Open", typeof(ADXOutlookItemEvents), nameof(OnOpen));
            Hook(item, "Close", typeof(ADXOutlookItemEvents), nameof(OnClose));
            Hook(item, "Write", typeof(ADXOutlookItemEvents), nameof(OnWrite));
            Hook(item, "Send", typeof(ADXOutlookItemEvents), nameof(OnSend));
            Hook(item, "Read", typeof(ADXOutlookItemEvents), nameof(OnRead));
            Hook(item, "PropertyChange", typeof(ADXOutlookItemEvents), nameof(OnPropertyChange));
            Hook(item, "CustomPropertyChange", typeof(ADXOutlookItemEvents), nameof(OnCustomPropertyChange));
            Hook(item, "Reply", typeof(ADXOutlookItemEvents), nameof(OnReply));
            Hook(item, "ReplyAll", typeof(ADXOutlookItemEvents), nameof(OnReplyAll));
            Hook(item, "Forward", typeof(ADXOutlookItemEvents), nameof(OnForward));
            Hook(item, "BeforeDelete", typeof(ADXOutlookItemEvents), nameof(OnBeforeDelete));
        }

        public override void RemoveConnection() { base.RemoveConnection(); ItemObj = null; }

        void OnOpen(ref bool cancel) { var e = new ADXCancelEventArgs(); ProcessOpen(e); cancel = e.Cancel; }
        void OnClose(ref bool cancel) { var e = new ADXCancelEventArgs(); ProcessClose(e); cancel = e.Cancel; }
        void OnWrite(ref bool cancel) { var e = new ADXCancelEventArgs(); ProcessWrite(e); cancel = e.Cancel; }
        void OnSend(ref bool cancel) { var e = new ADXCancelEventArgs(); ProcessSend(e); cancel = e.Cancel; }
        void OnRead() => ProcessRead();
        void OnPropertyChange(string name) => ProcessPropertyChange(name);
        void OnCustomPropertyChange(string name) => ProcessCustomPropertyChange(name);
        void OnReply(object response, ref bool cancel) { var e = new ADXCancelEventArgs(); ProcessReply(response, e); cancel = e.Cancel; }
        void OnReplyAll(object response, ref bool cancel) { var e = new ADXCancelEventArgs(); ProcessReplyAll(response, e); cancel = e.Cancel; }
        void OnForward(object forward, ref bool cancel) { var e = new ADXCancelEventArgs(); ProcessForward(forward, e); cancel = e.Cancel; }
        void OnBeforeDelete(object item, ref bool cancel) { var e = new ADXCancelEventArgs(); ProcessBeforeDelete(item, e); cancel = e.Cancel; }

        public abstract void ProcessAttachmentAdd(object attachment);
        public abstract void ProcessAttachmentRead(object attachment);
        public abstract void ProcessBeforeAttachmentSave(object attachment, ADXCancelEventArgs e);
        public abstract void ProcessBeforeCheckNames(ADXCancelEventArgs e);
        public abstract void ProcessClose(ADXCancelEventArgs e);
        public abstract void ProcessCustomAction(object action, object response, ADXCancelEventArgs e);
        public abstract void ProcessCustomPropertyChange(string name);
        public abstract void ProcessForward(object forward, ADXCancelEventArgs e);
        public abstract void ProcessOpen(ADXCancelEventArgs e);
        public abstract void ProcessPropertyChange(string name);
        public abstract void ProcessRead();
        public abstract void ProcessReply(object response, ADXCancelEventArgs e);
        public abstract void ProcessReplyAll(object response, ADXCancelEventArgs e);
        public abstract void ProcessSend(ADXCancelEventArgs e);
        public abstract void ProcessWrite(ADXCancelEventArgs e);
        public abstract void ProcessBeforeDelete(object item, ADXCancelEventArgs e);
        public abstract void ProcessAttachmentRemove(object attachment);
        public abstract void ProcessBeforeAttachmentAdd(object attachment, ADXCancelEventArgs e);
        public abstract void ProcessBeforeAttachmentPreview(object attachment, ADXCancelEventArgs e);
        public abstract void ProcessBeforeAttachmentRead(object attachment, ADXCancelEventArgs e);
        public abstract void ProcessBeforeAttachmentWriteToTempFile(object attachment, ADXCancelEventArgs e);
        public abstract void ProcessUnload();
        public abstract void ProcessBeforeAutoSave(ADXCancelEventArgs e);
        public abstract void ProcessBeforeRead();
        public abstract void ProcessAfterWrite();
    }

    public abstract class ADXOutlookItemsEvents : ADXOutlookEventsBase
    {
        protected ADXOutlookItemsEvents(ADXAddinModule module) : base(module) { }
        public object FolderObj { get; private set; }

        /// <summary>Sinks the events of the folder's Items (ItemAdd, ItemChange, ItemRemove).</summary>
        public void ConnectTo(object folder, bool eventClassReleasesComObject)
        {
            RemoveConnection();
            if (folder == null) return;
            FolderObj = folder;
            var items = folder.GetType().GetProperty("Items")?.GetValue(folder, null);
            // Only the Items events are hooked, so ProcessBeforeFolderMove and
            // ProcessBeforeItemMove are never called in this stub, whereas Add-in Express raises
            // them from the folder's own BeforeFolderMove and BeforeItemMove events.
            Hook(items, "ItemAdd", typeof(ADXOutlookItemsEvents), nameof(OnItemAdd));
            Hook(items, "ItemChange", typeof(ADXOutlookItemsEvents), nameof(OnItemChange));
            Hook(items, "ItemRemove", typeof(ADXOutlookItemsEvents), nameof(OnItemRemove));
        }

        void OnItemAdd(object item) => ProcessItemAdd(item);
        void OnItemChange(object item) => ProcessItemChange(item);
        void OnItemRemove() => ProcessItemRemove();

        public abstract void ProcessItemAdd(object item);
        public abstract void ProcessItemChange(object item);
        public abstract void ProcessItemRemove();
        public abstract void ProcessBeforeFolderMove(object moveTo, ADXCancelEventArgs e);
        public abstract void ProcessBeforeItemMove(object item, object moveTo, ADXCancelEventArgs e);
    }
}
