// Stand-in for Add-in Express's add-in module (AddinExpress.MSO.ADXAddinModule): the module an Outlook
// add-in derives from, its start-up and shut-down events and the ribbon's XML events. Outlook, the host,
// can't be had: the host's part (Connect, Click, Disconnect) is called by whoever plays Outlook.
using System;
using System.ComponentModel;
using System.Linq;

namespace AddinExpress.MSO
{
    public enum ADXOfficeHostApp { ohaOutlook = 1 }

    public delegate void ADXRibbonBeforeCreate_EventHandler(object sender, string ribbonId);
    public delegate void ADXRibbonBeforeLoad_EventHandler(object sender, ADXRibbonBeforeLoadEventArgs e);

    public class ADXRibbonBeforeLoadEventArgs : EventArgs
    {
        public ADXRibbonBeforeLoadEventArgs(string ribbonId, string xml) { RibbonId = ribbonId; Xml = xml; }
        public string RibbonId { get; }
        public string Xml { get; set; }
    }

    public class ADXCancelEventArgs : EventArgs
    {
        public bool Cancel { get; set; }
    }

    public class ADXAddinModule : Component
    {
        public ADXAddinModule() { CurrentInstance = this; }

        public static ADXAddinModule CurrentInstance { get; private set; }
        public object HostApplication { get; private set; }
        public string AddinName { get; set; }
        public bool RegisterForAllUsers { get; set; }
        public ADXOfficeHostApp SupportedApps { get; set; }
        /// <summary>The add-in's key under HKCU\Software\Microsoft\Office\Outlook\Addins.</summary>
        public string RegistryKey => @"Software\Microsoft\Office\Outlook\Addins\" + AddinName;

        public event EventHandler AddinInitialize;
        public event EventHandler AddinStartupComplete;
        public event EventHandler AddinBeginShutdown;
        public event EventHandler AddinFinalize;
        public event ADXRibbonBeforeCreate_EventHandler OnRibbonBeforeCreate;
        public event ADXRibbonBeforeLoad_EventHandler OnRibbonBeforeLoad;

        public virtual IContainer GetContainer() => null;
        public virtual void UninstallControls() { }
        public static void ADXRegister(Type t) { }
        public static void ADXUnregister(Type t) { }

        // ---- Outlook's part: what the host does with a loaded add-in ----

        /// <summary>Outlook loads the add-in: initialize, build the ribbons, start-up complete.</summary>
        public void Connect(object hostApplication)
        {
            HostApplication = hostApplication;
            AddinInitialize?.Invoke(this, EventArgs.Empty);
            OnRibbonBeforeCreate?.Invoke(this, "Microsoft.Outlook.Explorer");
            AddinStartupComplete?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Outlook hands a ribbon's XML to the add-in before loading it; returns the XML as changed.</summary>
        public string LoadRibbon(string ribbonId, string xml)
        {
            var e = new ADXRibbonBeforeLoadEventArgs(ribbonId, xml);
            OnRibbonBeforeLoad?.Invoke(this, e);
            return e.Xml;
        }

        /// <summary>The user clicks the ribbon control, menu or command bar button with this caption or id;
        /// context is the window it sits in (an Inspector or Explorer).</summary>
        public void Click(string captionOrId, object context = null)
        {
            var all = GetContainer()?.Components.Cast<IComponent>().ToList() ?? new System.Collections.Generic.List<IComponent>();
            // Only what Outlook shows can be clicked: the enabled controls under visible tabs and context menus.
            var shown = new System.Collections.Generic.List<ADXRibbonComponent>();
            void Walk(ADXRibbonComponent c) { if (!c.Visible) return; shown.Add(c); foreach (ADXRibbonComponent child in c.Controls) Walk(child); }
            foreach (var top in all.OfType<ADXRibbonComponent>().Where(c => c is ADXRibbonTab || c is ADXRibbonContextMenu)) Walk(top);
            object control = (object)shown.FirstOrDefault(r => r.Enabled && (r.Id == captionOrId || r.Caption == captionOrId))
                          ?? all.OfType<ADXCommandBarButton>().FirstOrDefault(b => b.Visible && b.Caption == captionOrId);
            switch (control)
            {
                case ADXRibbonButton button: button.PerformClick(context); break;
                case ADXRibbonMenu menu: menu.PerformCreate(); break;
                case ADXCommandBarButton button: button.PerformClick(); break;
                default: throw new ArgumentException("No such control: " + captionOrId);
            }
        }

        /// <summary>Outlook's application events of this add-in (its ADXOutlookAppEvents).</summary>
        public ADXOutlookAppEvents OutlookAppEvents => GetContainer()?.Components.OfType<ADXOutlookAppEvents>().FirstOrDefault();

        /// <summary>Outlook opens an inspector on an item of the folder: InspectorActivate, then the add-in's form regions that fit.</summary>
        public System.Collections.Generic.IList<AddinExpress.OL.ADXOlForm> OpenInspector(object inspector, string folderPath)
        {
            OutlookAppEvents?.RaiseInspectorActivate(inspector, folderPath);
            return GetContainer().Components.OfType<AddinExpress.OL.ADXOlFormsManager>()
                .SelectMany(m => m.ShowForms(inspector, folderPath)).ToList();
        }

        /// <summary>Outlook unloads the add-in.</summary>
        public void Disconnect()
        {
            AddinBeginShutdown?.Invoke(this, EventArgs.Empty);
            AddinFinalize?.Invoke(this, EventArgs.Empty);
        }
    }
}
