/*
 * Sets up and tears down the views form through its load, activation and closing handlers. Loading
 * fills the ribbon and combo boxes, then shows or hides ribbon pages, buttons and dock panels by
 * FormViewType, and loads templates, format conditions, events and item controllers. Its finally
 * block ends grid initialisation and clears isGridViewUpdating even when a step throws. Activation
 * turns off dock-panel auto-scroll and refreshes the row count. Closing may collect selected task
 * entry ids, disposes dispColl, saves settings inside a grid data-update bracket and unhooks the
 * global style handler.
 */
using DevExpress.Data.Filtering;
using DevExpress.LookAndFeel;
using DevExpress.Snap;
using DevExpress.Snap.Core.API;
using DevExpress.Utils;
using DevExpress.Xpo;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using DevExpress.XtraGrid.Views.Layout;
using DevExpress.XtraTab;
using DevExpress.XtraTreeList;
using Elledex.Core;
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using System;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.Reactive.Disposables;
using System.Threading.Tasks;
using System.Windows.Forms.VisualStyles;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public partial class ViewsForm : RibbonForm
    {
        #region Ereignishandler
        private void frmViews_Load(object sender, EventArgs e)
        {
            try
            {
                OnStyleChanged(EventArgs.Empty);
                selection = new GridCheckMarksSelection(GridViewMain);
                LadeRibbon();
                LadeCbos();
                Utils.LoadGridLookUpEditView(RibbonControl1.RepositoryItems);
                switch (FormViewType)
                {
                    case ViewType.Contacts:
                        {
                            // The contact ID cleanup button is shown only when the current user is
                            // in admin mode.
                            BarButtonItemCleanUPContactIDs.SetVisibility((Common.BenutzerAbs?.AdminModus).Value);
                            break;
                        }
                    case ViewType.Tasks:
                        {
                            break;
                        }
                    case ViewType.Appointments:
                        {
                            break;
                        }
                    case ViewType.ContactsFindContact:
                        {
                            // The find-contact picker opens centred and without the search panel.
                            StartPosition = FormStartPosition.CenterScreen;
                            if (DockPanelSearch.IsNotNull())
                            {
                                DockPanelSearch.Visibility = DockVisibility.Hidden;
                            }

                            break;
                        }
                    case ViewType.TasksWV:
                        {
                            break;
                        }
                    case ViewType.TasksEMail:
                        {
                            // The e-mail task selection hides the seminar and view pages, the
                            // communication and show groups and the open-contact button.
                            RibbonPageSeminar.Visible = false;
                            RibbonPageView.Visible = false;
                            RibbonPageGroupKommunikation.Visible = false;
                            RibbonPageGroupShow.Visible = false;
                            BarButtonItemOpenContact.SetVisibility(false);
                            break;
                        }
                }

                if (DockPanelSearch.IsNotNull())
                {
                    // The search panel is hidden only when document folders are not auto-indexed,
                    // remote search is off, the user follows the global search settings and no
                    // search is active; otherwise a panel that is still visible gets its path
                    // filter.
                    if (!Common.OIConfig.SearchAutoIndexDocFolders && !Common.OIConfig.SearchRemote && Common.OIConfigUser.SearchSettingsIndex == Elledex.Core.Configuration.UserConfig.SearchSettings.GlobalSettings && !APIOI.SearchIsActive)
                    {
                        DockPanelSearch.Visibility = DockVisibility.Hidden;
                    }
                    else if (DockPanelSearch.Visibility != DockVisibility.Hidden)
                    {
                        InitSearchPathFilter();
                    }
                }

                LadeImageCbos();
                LoadMailMergeTemplates();
                LoadTemplates();
                LoadFormatConditionsForActivityEntries();
                switch (FormViewType)
                {
                    // The address book layout is applied after the templates and format conditions
                    // above are loaded.
                    case ViewType.ContactsAddressBook:
                        {
                            LadeAdressbuchAnsicht();
                            break;
                        }
                }

                ActivityEntriesGridView.LoadRowAppearance();
                ActivityEntriesGridView.SetUseAdvancedCustomizationForm();
                LoadEvents();
                if (FilterVorgangIDIsNull)
                {
                    // This fixed filter limits the task source to rows whose VorgangID is null or
                    // empty.
                    XpInstantFeedbackSourceTask.FixedFilterString = "IsNullOrEmpty([VorgangID])";
                }

                LoadArchiveTool();
                CheckProcessStartVisibility();
                LoadNewItemControllers();
                // Drag and drop is enabled for any view type whose enum name contains "Task", such
                // as Tasks, TasksWV and TasksEMail.
                if (Enum.GetName(typeof(ViewType), FormViewType).Contains("Task"))
                {
                    GridControlMain.AllowDrop = true;
                }

                switch (FormViewType.ToString())
                {
                    // Every view type whose name contains "Contact" hides both panels, overriding
                    // the search-panel decision made earlier.
                    case var @case when @case.Contains("Contact"):
                        {
                            DockPanelTasksFolge.Visibility = DockVisibility.Hidden;
                            DockPanelSearch.Visibility = DockVisibility.Hidden;
                            break;
                        }
                }

                // The user record is looked up by name, and its admin flag enables the format
                // condition button.
                BarButtonItemFormatCondition.Enabled = Common.MDB.GetUserFromName(Common.Benutzer).AdminModus;
            }
            catch (Exception ex)
            {
                // Any failure is shown to the user, and the remaining load steps are skipped.
                ex.Show();
            }
            finally
            {
                // Runs whether loading succeeded or not, so the grid leaves its init state and the
                // updating flag is cleared.
                GridViewMain.EndInit();
                isGridViewUpdating = false;
            }
        }

        private void frmViews_Activated(object sender, EventArgs e)
        {
            try
            {
                DockPanelAnsichten.AutoScroll = false;
                ShowRowCount();
            }
            catch (Exception ex)
            {
                ex.ShowError(true);
            }
        }

        private void frmViews_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                if (DialogResult == DialogResult.OK)
                {
                    // Both conditions are always evaluated. Entry ids are collected only for a
                    // confirmed TasksEMail dialog with exactly this caption.
                    if (FormViewType == ViewType.TasksEMail & Text == "Auswahl Vorgänge - Eintrag(e) hinzufügen")
                        SetTaskSelectionEntrieIds();
                }

                // When the application itself is exiting, both grids stop repainting for the rest
                // of the shutdown.
                if (e.CloseReason == CloseReason.ApplicationExitCall)
                {
                    GridViewMain.BeginUpdate();
                    ActivityEntriesGridView.BeginUpdate();
                }

                // dispColl is released before the settings are saved.
                dispColl.Dispose();
                GridViewMain.BeginDataUpdate();
                try
                {
                    // Failures while restoring the search panel caption are swallowed so
                    // SaveSettings still runs.
                    if (DockPanelSearch.IsNotNull())
                    {
                        DockPanelSearch.Text = txtbtnSearch1;
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }

                // Settings are saved between BeginDataUpdate and EndDataUpdate.
                SaveSettings();
                GridViewMain.EndDataUpdate();
                // UserLookAndFeel.Default is static, so without this the closed form would stay
                // subscribed to style changes.
                UserLookAndFeel.Default.StyleChanged -= ViewsForm_StyleChanged;
            }
            catch (Exception ex)
            {
                // Errors while closing are cleared and ignored, and the close goes ahead because
                // e.Cancel is never set.
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }
        #endregion
    }
}
