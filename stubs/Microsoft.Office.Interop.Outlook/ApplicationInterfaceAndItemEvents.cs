// Stand-in for Outlook's object model (Microsoft.Office.Interop.Outlook): the _Application interface that
// 012's add-in casts its host application to, with the members it reads.
namespace Microsoft.Office.Interop.Outlook
{
    public interface _Application
    {
        NameSpace Session { get; }
        string Version { get; }
        Explorer ActiveExplorer();
        Inspector ActiveInspector();
        Explorers Explorers { get; }
    }

    public partial class Application : _Application { }
}

namespace Microsoft.Office.Interop.Outlook
{
    public delegate void ItemEvents_10_WriteEventHandler(ref bool Cancel);
    public delegate void ItemEvents_10_CustomPropertyChangeEventHandler(string Name);

    /// <summary>An appointment's events, as 012's form region handles them: PropertyChange when a property is
    /// set, CustomPropertyChange when a user property's value is set, Write before it is saved (Cancel keeps it unsaved).</summary>
    public partial class AppointmentItem
    {
        public event ItemEvents_10_PropertyChangeEventHandler PropertyChange { add => PropertyChanged += value; remove => PropertyChanged -= value; }
        public event ItemEvents_10_CustomPropertyChangeEventHandler CustomPropertyChange;
        public event ItemEvents_10_WriteEventHandler Write;
        public new UserProperties UserProperties => new UserProperties(item) { changed = name => CustomPropertyChange?.Invoke(name) };
        public new void Save()
        {
            var cancel = false;
            Write?.Invoke(ref cancel);
            if (!cancel) base.Save();
        }
    }

    public partial class UserProperties { internal System.Action<string> changed; }
    public partial class UserProperty
    {
        internal System.Action<string> changed;
        internal MailStore.StoreItem owner;
        /// <summary>Removes the property from its item.</summary>
        public void Delete() => owner?.UserProperties.Remove(prop);
    }

    public partial class Recipients
    {
        /// <summary>Removes the recipient at the 1-based index from the item's To line.</summary>
        public void Remove(int index)
        {
            var addresses = Addresses;
            addresses.RemoveAt(index - 1);
            item["To"] = string.Join("; ", addresses);
        }
    }

    public partial class JournalItem
    {
        public string Companies { get => Get("Companies", ""); set => Set("Companies", value); }
    }

    public partial class Explorer
    {
        /// <summary>The explorer opened last is the active one (Application.ActiveExplorer()).</summary>
        public Explorer() { Active = this; }
        internal static Explorer Active;
        /// <summary>The mail being answered in the reading pane; none here (answers open in their own window).</summary>
        public object ActiveInlineResponse => null;
    }

    public interface _Explorers : System.Collections.IEnumerable
    {
        int Count { get; }
    }

    public partial class Explorers : _Explorers { }

    public partial interface _NameSpace
    {
        MAPIFolder GetFolderFromID(string entryIDFolder, object entryIDStore = null);
    }
}
