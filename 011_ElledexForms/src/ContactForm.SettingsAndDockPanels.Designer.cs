using PGK.Extensions;
using System;
using Elledex.Core;

namespace Elledex.Forms
{
    public partial class ContactForm : global::DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
    {
        private void LoadNewItemController()
        {
            try
            {
                NewTaskItemController.Initialize(Elledex.Core.Common.OIConfig.GetWorkingTaskFolders(), new Action<Elledex.Core.Configuration.Config.OutlookConfig.OLFolderConfig>(CreateActivityFromFolder), "", "Vorgang zum Kontakt erstellen");
                NewContactItemController.Initialize(Elledex.Core.Common.OIConfig.GetWorkingContactFolders(), new Action<Elledex.Core.Configuration.Config.OutlookConfig.OLFolderConfig>(CreateNewAP), ContactItem.FolderPath, "Neuen Ansprechpartner erstellen");
                dispColl.Add(PopupMenuSaveAndNewActivity.GetEventAsObservable("CloseUp").Subscribe(new Action<System.Reactive.EventPattern<EventArgs>>(HandlePopupMenuClosed)));
                dispColl.Add(PopupMenuSaveAndNewActivity.GetEventAsObservable("Popup").Subscribe(new Action<System.Reactive.EventPattern<EventArgs>>(HandlePopupMenuOpened)));
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        private void SaveSettings()
        {
            try
            {
                if (!dontSaveFormsettings)
                {
                    FormSettingsExtensions.SaveFormSettings(this);
                    FormSettingsExtensions.SaveLayoutToXml(DockManager1);
                    var toolbar = RibbonControl1.Toolbar;
                    if (toolbar is object)
                        FormSettingsExtensions.SaveLayoutToXml(toolbar);
                }
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        private void DockManager1_BeforeLoadLayout(object sender, global::DevExpress.Utils.LayoutAllowEventArgs e)
        {
            if ((e.PreviousVersion ?? "") != (DockManager1.LayoutVersion ?? ""))
                e.Allow = false;
        }

        private void CheckDockPanels()
        {
            try
            {
                if (UserPropertiesExtension.GetUserPropertiesTable().IsNull() || Elledex.Core.Common.OIConfig.DisableUPTab && !IsCustomized)
                {
                    DockPanelUserProperties.Visibility = global::DevExpress.XtraBars.Docking.DockVisibility.Hidden;
                }
                else if (DockPanelUserProperties.Visibility == global::DevExpress.XtraBars.Docking.DockVisibility.Hidden)
                {
                    DockPanelUserProperties.Restore();
                    DockPanelUserProperties.Visibility = global::DevExpress.XtraBars.Docking.DockVisibility.AutoHide;
                }
            }
            catch (Exception ex)
            {
                ex.Show();
            }

            LoadDashboardControl();
            LoadMapControl();
        }
    }
}
