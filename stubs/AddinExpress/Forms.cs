// Stand-in for Add-in Express's Outlook form regions (AddinExpress.OL.ADXOlForm, ADXOlFormsManager,
// ADXOlFormsCollectionItem): when an inspector opens on a folder that an enabled item names, the manager
// creates that item's form class, hands it the inspector and shows it as a window of its own.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using AddinExpress.MSO;

namespace AddinExpress.OL
{
    [Flags] public enum ADXOlInspectorItemTypes { olMail = 1, olAppointment = 2, olContact = 4, olTask = 8 }
    public enum ADXOlInspectorLayout { RightSubpane = 0, LeftSubpane = 1, BottomSubpane = 2, TopSubpane = 3, InspectorRegion = 4 }
    public enum ADXRegionState { Normal = 0, Minimized = 1, Hidden = 2 }

    public class ADXOlForm : Form
    {
        /// <summary>The Outlook inspector the form is shown in.</summary>
        public object InspectorObj { get; internal set; }
        public ADXRegionState RegionState { get; set; }
        /// <summary>The window the form sits in (here the form's own window).</summary>
        public IntPtr CurrentOutlookWindowHandle => Handle;
    }

    public class ADXOlFormsCollectionItem : Component
    {
        public ADXOlFormsCollectionItem() { }
        public ADXOlFormsCollectionItem(IContainer container) { container.Add(this); }
        public string FormClassName { get; set; }
        public string FolderName { get; set; }
        public StringCollection FolderNames { get; } = new StringCollection();
        public ADXOlInspectorItemTypes InspectorItemTypes { get; set; }
        public ADXOlInspectorLayout InspectorLayout { get; set; }
        public string InspectorMessageClass { get; set; }
        public bool AlwaysShowHeader { get; set; }
        public bool RestoreFromMinimizedState { get; set; }
        public int SplitterSize { get; set; }
        public bool Enabled { get; set; } = true;

        internal bool Fits(object item, string folderPath)
        {
            var folders = FolderNames.Cast<string>().Concat(new[] { FolderName }).Where(f => !string.IsNullOrEmpty(f)).ToList();
            if (folders.Any() && !folders.Any(f => string.Equals(f.TrimStart('\\'), (folderPath ?? "").TrimStart('\\'), StringComparison.OrdinalIgnoreCase)))
                return false;
            var messageClass = item?.GetType().GetProperty("MessageClass")?.GetValue(item, null) as string;
            return string.IsNullOrEmpty(InspectorMessageClass) || string.IsNullOrEmpty(messageClass)
                || messageClass.StartsWith(InspectorMessageClass, StringComparison.OrdinalIgnoreCase);
        }
    }

    public class ADXOlFormsCollection : IEnumerable
    {
        readonly List<ADXOlFormsCollectionItem> items = new List<ADXOlFormsCollectionItem>();
        public int Count => items.Count;
        public void Add(ADXOlFormsCollectionItem item) => items.Add(item);
        public void Remove(ADXOlFormsCollectionItem item) => items.Remove(item);
        public void Clear() => items.Clear();
        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    public class ADXOlFormsManager : Component
    {
        ADXAddinModule owner;
        public ADXOlFormsManager() { }
        public ADXOlFormsManager(IContainer container) { container.Add(this); }
        public ADXOlFormsCollection Items { get; } = new ADXOlFormsCollection();
        public void SetOwner(ADXAddinModule module) { owner = module; }

        /// <summary>An inspector opens on an item of the folder: the forms of every enabled item that fits are shown.</summary>
        public IList<ADXOlForm> ShowForms(object inspector, string folderPath)
        {
            var item = inspector?.GetType().GetProperty("CurrentItem")?.GetValue(inspector, null);
            var shown = new List<ADXOlForm>();
            foreach (ADXOlFormsCollectionItem formItem in Items)
            {
                if (!formItem.Enabled || !formItem.Fits(item, folderPath)) continue;
                var form = (ADXOlForm)Activator.CreateInstance(owner.GetType().Assembly.GetType(formItem.FormClassName, true));
                form.InspectorObj = inspector;
                form.Show();
                shown.Add(form);
            }
            return shown;
        }
    }
}
