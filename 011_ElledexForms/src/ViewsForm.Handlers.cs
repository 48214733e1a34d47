using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    // The views' handlers and helpers that the designer pieces hook and the code calls, and that no piece
    // held; each does the plain work its name and its callers give.
    public partial class ViewsForm
    {
        private delegate void DelGenerateFormViewEvent(ElledexViewEventArgs.BarButtonSender btnSender);
        private delegate void RowAction<T>(T rowHandle);
        private delegate void ValueCallback<T>(T value);

        #region Start

        /// <summary>The index fields' captions on the ribbon's index filters and the grid.</summary>
        private void LadeCbos() => LadeIndexCaptions();

        private void LadeIndexCaptions()
        {
            GridViewExtensions.LoadIndexCaptions(GridViewMain);
            var editItems = new[] { BarEditItemIndex1, BarEditItemIndex2, BarEditItemIndex3, BarEditItemIndex4, BarEditItemIndex5, BarEditItemIndex6 };
            var columns = new[] { colIndex1, colIndex2, colIndex3, colIndex4, colIndex5, colIndex6 };
            for (int i = 0; i < editItems.Length; i++)
                if (editItems[i] != null && columns[i] != null && !string.IsNullOrEmpty(columns[i].Caption)) editItems[i].Caption = columns[i].Caption;
        }

        /// <summary>The folders the document search may be narrowed to: those the user kept (Views_SearchPathFilter).</summary>
        private void InitSearchPathFilter()
        {
            var folders = (My.MySettingsProperty.Settings.Views_SearchPathFilter ?? "").Split(';').Select(f => f.Trim()).Where(f => f.Length > 0).Distinct().ToList();
            SearchPathFilterBindingSource.DataSource = folders;
            cboSearchPathFilter.Properties.Items.Clear();
            foreach (var folder in folders) cboSearchPathFilter.Properties.Items.Add(folder, true);
        }

        /// <summary>One menu entry per document template; a click creates the document for the focused row.</summary>
        private void LoadTemplates() => FillTemplateMenu(PopupMenuTemplatesDocs, false);

        /// <summary>One menu entry per template for a serial letter to the selected or filtered contacts.</summary>
        private void LoadMailMergeTemplates() => FillTemplateMenu(PopupMenuTemplatesMailMerge, true);

        private void FillTemplateMenu(PopupMenuTemplates menu, bool mailMerge)
        {
            if (menu == null) return;
            menu.ItemLinks.Clear();
            foreach (var file in PopupMenuTemplates.GetTemplateFiles(PopupMenuTemplates.TemplateTypes.Doc))
            {
                var item = new BarButtonItem { Caption = Path.GetFileNameWithoutExtension(file), Tag = file };
                item.ItemClick += (s, e) => CreateDocumentFromTemplate((string)e.Item.Tag, mailMerge);
                menu.ItemLinks.Add(item);
            }
        }

        private void CreateDocumentFromTemplate(string templatePath, bool mailMerge)
        {
            try
            {
                if (mailMerge)
                {
                    var ids = GridViewMain.GetSelectedOrFilteredOIContactIDs<XPOContact>(UnitOfWork1, 1).ToList();
                    frmMailMerge = new MailMergeForm();
                    frmMailMerge.LoadContacts(ids);
                    frmMailMerge.Show();
                    // The template becomes the form's document, as the form's own template buttons load one.
                    frmMailMerge.SnapControl1.LoadDocument(templatePath);
                    frmMailMerge.Text = "{0} ({1} Kontakte)".FormatWith(Path.GetFileNameWithoutExtension(templatePath), ids.Count);
                    return;
                }
                var item = GridViewMain.GetXPObjectFromGridViewFocusedRow<XPOBaseItem>(UnitOfWork1);
                var contact = item?.TryGetContactItem();
                if (contact != null) Documents.CreateAndOpenDocument(templatePath, contact);
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        /// <summary>The seminars' page (events and their participants) shows in the contact views where the seminar module is licensed.</summary>
        private void LoadEvents()
        {
            RibbonPageSeminar.Visible = Common.ModulSeminar && !FormViewType.ToString().Contains("Task") && FormViewType != ViewType.ShowOnlyMails;
        }

        /// <summary>The archive button shows where an archive folder is configured.</summary>
        private void LoadArchiveTool()
        {
            BarButtonItemLoadArchiveFolder.SetVisibility(Directory.Exists(ArchiveFolderPath));
        }

        private static string ArchiveFolderPath => Path.Combine(Common.LocalWorkingPath, "Archiv");

        /// <summary>The "new" split buttons list the working folders; a pick creates the item there (as on the main window).</summary>
        private void LoadNewItemControllers()
        {
            if (NewTaskItemController == null || NewContactItemController == null) return;
            NewTaskItemController.SplittButton ??= BarButtonItemNewTask;
            NewTaskItemController.PopupMenu ??= PopupMenuOutlookFolderConfigTasks;
            NewContactItemController.SplittButton ??= BarButtonItemNewContact;
            NewContactItemController.PopupMenu ??= PopupMenuOutlookFolderConfigContacts;
            NewTaskItemController.Initialize(Common.OIConfig.GetWorkingTaskFolders(), folder => FormConnector.GetInstance().ShowNewActivityForm(folder), "", "Vorgang erstellen");
            NewContactItemController.Initialize(Common.OIConfig.GetWorkingContactFolders(), folder => ContactFormController.ShowForm("", ContactFormController.CreateContactItem(folder)), "", "Kontakt erstellen");
        }

        #endregion

        /// <summary>The columns the search control offers: one for each column the main grid can show.</summary>
        private List<DevExpress.XtraGrid.Columns.GridColumn> Columns { get; } = new List<DevExpress.XtraGrid.Columns.GridColumn>();

        /// <summary>The grid whose categories the search columns read: the main grid.</summary>
        private GridView GridViewCategories => GridViewMain;

        private static DevExpress.XtraGrid.Columns.GridColumn CreateColumn(DevExpress.XtraGrid.Columns.GridColumn source, DevExpress.Xpo.Session session, GridView categoriesView, ViewType viewType) =>
            new DevExpress.XtraGrid.Columns.GridColumn { FieldName = source.FieldName, Name = source.Name, Caption = source.Caption };

        #region Ribbon

        private void BarButtonItemAddUnboundCollumn_ItemClick(object sender, ItemClickEventArgs e)
        {
            var caption = Inputbox.Prompt("Bitte geben Sie einen Ausdruck für die neue Spalte ein (z. B. [FirstName] + ' ' + [LastName]).", "Spalte hinzufügen", "", this, false);
            if (caption.IsEmptyOrWhiteSpace()) return;
            var column = GridViewMain.Columns.AddField("Unbound" + GridViewMain.Columns.Count);
            column.Caption = caption;
            column.UnboundType = DevExpress.Data.UnboundColumnType.String;
            column.UnboundExpression = caption;
            column.Visible = true;
        }

        private void BarButtonItemAddressbookSelectionApply_ItemClick(object sender, ItemClickEventArgs e)
        {
            // The address book hands back the focused contact through DialogResult OK.
            DialogResult = DialogResult.OK;
            Close();
        }

        private void BarButtonItemContactSyncSaveFilter_ItemClick(object sender, ItemClickEventArgs e) => SaveContactSyncView();

        private void BarButtonItemContactSyncStart_ItemClick(object sender, ItemClickEventArgs e)
        {
            SaveContactSyncView();
            BarButtonItemSyncAllContacts.PerformClick();
        }

        /// <summary>Keeps the current filter in the contact sync's view ("Kontakte-Sync-Lokal").</summary>
        private void SaveContactSyncView()
        {
            SpeicherAnsicht("Kontakte-Sync-Lokal", null);
        }

        private void BarButtonItemLoadArchiveFolder_ItemClick(object sender, ItemClickEventArgs e)
        {
            if (Directory.Exists(ArchiveFolderPath)) Common.OpenAndCloseExplorerWindow(ArchiveFolderPath);
        }

        private void BarButtonItemMouseMode_ItemClick(object sender, ItemClickEventArgs e) => SetTouchMode(false);

        private void BarButtonItemTouchMode_ItemClick(object sender, ItemClickEventArgs e) => SetTouchMode(true);

        private void SetTouchMode(bool touch)
        {
            WindowsFormsSettings.TouchUIMode = touch ? TouchUIMode.True : TouchUIMode.False;
            OnStyleChanged(EventArgs.Empty);
        }

        private void BarButtonItemOpenContact_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                var item = GridViewMain.GetXPObjectFromGridViewFocusedRow<XPOBaseItem>(UnitOfWork1);
                var contact = item?.TryGetContactItem();
                if (contact != null) FormConnector.GetInstance().ShowContactForm(contact.EntryID, null, null);
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        /// <summary>Resource planning, as the main window's button opens it.</summary>
        private void BarButtonItemOpenRessourcePlaning_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                RessourcenPlanungForm.GetRessourcenPlanungFormInstanceAndShow();
            }
            catch (Exception ex)
            {
                ex.Show("");
            }
        }

        /// <summary>As "Vorgänge aktualisieren": the contact folders are read into the index again, then the list.</summary>
        private void BarButtonItemRefeshContacts_ItemClick(object sender, ItemClickEventArgs e)
        {
            Indexer.GetInstance().CreateNewIndexOf<XPOContact>(false);
            BarButtonItemRefresh.PerformClick();
        }

        /// <summary>"Aktualisieren", as the index's refreshes click it: the list reads the index again.</summary>
        private void BarButtonItemRefresh_ItemClick(object sender, ItemClickEventArgs e) => RefreshGrid();

        private void BarButtonItemRefreshAndMDBRefresh_ItemClick(object sender, ItemClickEventArgs e)
        {
            var mdb = Common.MDB;
            Common.MDB = Elledex.Core.MasterDataExtensions.Reload(ref mdb);
            RefreshGrid();
        }

        private void BarButtonItemRefreshCheckDeletedItems_ItemClick(object sender, ItemClickEventArgs e)
        {
            Indexer.StartIndexAll();
            RefreshGrid();
        }

        private void BarButtonItemRefreshSelectedItems_ItemClick(object sender, ItemClickEventArgs e)
        {
            var ids = GridViewMain.GetSelectedOrFilteredEntryIDs<XPOBaseItem>(UnitOfWork1, 1).ToList();
            foreach (var id in ids) Indexer.AddItemToRefresh(id, FormViewType.ToString().Contains("Contact"));
            RefreshGrid();
        }

        private void RefreshGrid()
        {
            XpCollectionContacts.Reload();
            XpInstantFeedbackSourceTask.Refresh();
            GridControlMain.RefreshDataSource();
            ShowRowCount();
        }

        private void BarEditItemChangeDueDate_EditValueChanged(object sender, EventArgs e)
        {
            if (BarEditItemChangeDueDate.EditValue is not DateTime dueDate) return;
            try
            {
                foreach (var id in entryIDsToChange.ToArray())
                {
                    var activity = Core.OutlookHelper.OutlookController.GetActivityItemFromOlTask(id);
                    if (activity == null) continue;
                    activity.DueDate = dueDate;
                    Core.OutlookHelper.OutlookController.SaveActivityItem(activity);
                }
                RefreshGrid();
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        private void RibbonControl1_BeforeLoadLayout(object sender, LayoutAllowEventArgs e)
        {
            // A ribbon layout saved by an older version is not loaded over the current ribbon.
            e.Allow = e.PreviousVersion == RibbonControl1.OptionsLayout.LayoutVersion;
        }

        private void DockManager1_BeforeLoadLayout(object sender, LayoutAllowEventArgs e)
        {
            e.Allow = e.PreviousVersion == DockManager1.LayoutVersion;
        }

        #endregion

        #region Grid

        private void GridControlMain_MouseDown(object sender, MouseEventArgs e)
        {
            // A right click focuses the row under the mouse before the context menu opens.
            if (e.Button != MouseButtons.Right) return;
            var hit = GridViewMain.CalcHitInfo(e.Location);
            if (hit.InRow) GridViewMain.FocusedRowHandle = hit.RowHandle;
        }

        private void GridControlMain_MouseLeave(object sender, EventArgs e)
        {
            GridControlMain.Cursor = Cursors.Default;
        }

        private void GridViewMain_ColumnFilterChanged(object sender, EventArgs e) => ShowRowCount();

        private void GridView_ColumnFilterChanged(object sender, EventArgs e)
        {
            // Clearing the filter is offered while there is one (check marks stay: exports clear the filter to reach them).
            BarButtonItemClearFilter.Enabled = !string.IsNullOrEmpty(GridViewMain.ActiveFilterString) || !string.IsNullOrEmpty(GridViewMain.FindFilterText);
        }

        private void GridViewMain_CustomDrawRowIndicator(object sender, RowIndicatorCustomDrawEventArgs e)
        {
            // The row number stands in the indicator.
            if (e.RowHandle < 0 || e.Graphics == null) return;
            TextRenderer.DrawText(e.Graphics, (e.RowHandle + 1).ToString(), Font, e.Bounds, System.Drawing.Color.Gray);
            e.Handled = true;
        }

        /// <summary>In the WV views only tasks with a follow-up date are shown (an unset date lies before 2000, as the WV filter's bound).</summary>
        private void GridViewMain_CustomRowFilter(object sender, RowFilterEventArgs e)
        {
            if (FormViewType != ViewType.TasksWV) return;
            if ((sender as ColumnView)?.GetRow(e.ListSourceRow) is XPOActivity activity && activity.DueDate.Year < 2000)
            {
                e.Visible = false;
                e.Handled = true;
            }
        }

        private void GridViewMain_PopupMenuShowing(object sender, PopupMenuShowingEventArgs e)
        {
            if (e.MenuType != GridMenuType.Row) return;
            var menu = FormViewType.ToString().Contains("Task") ? PopupMenuActivities : PopupMenuContacts;
            menu?.ShowPopup(Control.MousePosition);
        }

        private void gridView1_ShowCustomizationForm(object sender, EventArgs e)
        {
            var form = (sender as GridView)?.CustomizationForm;
            if (form != null) form.Location = PointToScreen(new System.Drawing.Point(0, 0));
        }

        private void ActivityEntriesGridControl_KeyUp(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Enter) ActivityEntriesGridView_DoubleClick(sender, e);
            else if (e.KeyCode == Keys.F5) ActivityEntriesGridControl.RefreshDataSource();
        }

        private void ActivityEntriesGridView_Click(object sender, EventArgs e) => LoadPreviewFromActivityEntries();

        private void ActivityEntriesGridView_CustomDrawCell(object sender, RowCellCustomDrawEventArgs e)
        {
            // Entries the user may not open are shown grey.
            if (ActivityEntriesGridView.GetRow(e.RowHandle) is ActivityEntry entry && entry.Type == ActivityEntry.ActivityEntryType.History)
                e.Appearance.ForeColor = System.Drawing.Color.Gray;
        }

        #endregion

        #region Search and preview

        private void GridViewAPI_DoubleClick(object sender, EventArgs e) => GridViewSearch_DoubleClick(sender, AsMouseArgs(e, GridControlSearch));

        /// <summary>A grid's double click as mouse arguments: those it came with, else the mouse where it is now.</summary>
        private static MouseEventArgs AsMouseArgs(EventArgs e, Control grid)
        {
            if (e is MouseEventArgs mouse) return mouse;
            var p = grid.PointToClient(Control.MousePosition);
            return new MouseEventArgs(MouseButtons.Left, 2, p.X, p.Y, 0);
        }

        private void GridViewAPI_RowCountChanged(object sender, EventArgs e) => GridViewSearchSetStatusText();

        private void GridViewSearch_RowCountChanged(object sender, EventArgs e) => GridViewSearchSetStatusText();

        private void GridViewSearch_SelectionChanged(object sender, DevExpress.Data.SelectionChangedEventArgs e) => LoadPreviewFromSearch();

        private void DockPanelSearch_Expanded(object sender, DockPanelEventArgs e)
        {
            if (cboSearchPathFilter.Properties.Items.Count == 0) InitSearchPathFilter();
        }

        /// <summary>The preview slid in shows the focused row's item (a contact's text, an activity's newest entry).</summary>
        private void DockPanelPreview_Expanding(object sender, DockPanelCancelEventArgs e) => LoadFocusedItemPanels();

        /// <summary>The preview of the focused row: its mail, task or contact in the preview panel.</summary>
        private void ShowPreviewAsync()
        {
            this.RunInUIThread(() =>
            {
                if (DockPanelPreview == null || DockPanelPreview.Visibility == DockVisibility.Hidden) return;
                var item = GridViewMain.GetXPObjectFromGridViewFocusedRow<XPOBaseItem>(UnitOfWork1);
                if (item == null || item.EntryID.IsEmpty()) return;
                LoadPreviewFromActivityEntries(true);
            });
        }

        #endregion

        /// <summary>Hands a row of the list to whoever listens: a task to open, or a contact to mail.</summary>
        private void RaiseFormViewEvent(ElledexViewEventArgs.BarButtonSender btnSender, GridView gridView, int rowHandle)
        {
            var item = gridView.GetRow(rowHandle) as XPOBaseItem;
            var args = new ElledexViewEventArgs { Sender = btnSender, ViewType = FormViewType, Oid = item?.Oid, EntryID = item?.EntryID };
            if (btnSender == ElledexViewEventArgs.BarButtonSender.OpenTask)
            {
                ElledexOpenTaskEvent?.Invoke(this, args);
                return;
            }
            args.EMailAddresses.To = item?.Email1Address;
            ElledexNewMailEvent?.Invoke(this, args);
        }

        #region Shown, opening an item and the focused item's panels

        /// <summary>
        /// Once the window shows, the view the user had last in this list (else "Standard") is set, which
        /// brings its columns and filter; a selection dialog offers "Übernehmen".
        /// </summary>
        private void frmViews_Shown(object sender, EventArgs e)
        {
            var settings = My.MySettingsProperty.Settings;
            var saved = FormViewType == ViewType.Contacts ? settings.Views_CurrentViewNameContacts
                : FormViewType == ViewType.Tasks ? settings.Views_CurrentViewNameTasks
                : FormViewType == ViewType.TasksWV ? settings.Views_CurrentViewNameWVTasks : null;
            SetView(saved.IsEmpty() ? "Standard" : saved);
            if (flagDialog) BarButtonItemAddressbookSelectionApply.SetVisibility(true);
            IsShown = true;
            ShowRowCount();
        }

        /// <summary>
        /// A double click on a row opens its item as the lists' handlers do: an activity's form in the
        /// activity lists (TaskViewControl), else the contact's form (BarButtonItemOpenContact); in a
        /// selection dialog it takes the row.
        /// </summary>
        private void GridViewMain_DoubleClick(object sender, EventArgs e)
        {
            if (GridViewMain.FocusedRowHandle < 0) return;
            if (flagDialog)
            {
                BarButtonItemAddressbookSelectionApply.PerformClick();
                return;
            }
            try
            {
                if (FormViewType.ToString().Contains("Task"))
                {
                    var entryID = Convert.ToString(GridViewMain.GetFocusedRowCellValue("EntryID"));
                    if (entryID.IsNotEmpty()) ActivityFormController.ShowForm(entryID);
                }
                else
                {
                    BarButtonItemOpenContact_ItemClick(sender, null);
                }
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        private void GridViewMain_FocusedRowChanged(object sender, FocusedRowChangedEventArgs e) => throttlePreview.Process(LoadFocusedItemPanels);

        /// <summary>
        /// The focused row's item in the panels: an activity's entries in the reading pane (the newest in
        /// the preview) and its follow-up activities; a contact's text in the reading pane and the preview;
        /// the activities of the item's company and of its contact.
        /// </summary>
        private void LoadFocusedItemPanels()
        {
            if (IsDisposed) return;
            try
            {
                var item = GridViewMain.GetXPObjectFromGridViewFocusedRow<XPOBaseItem>(UnitOfWork1);
                if (item == null || item.EntryID.IsEmpty()) return;
                if (item is XPOActivity activity)
                {
                    var activityItem = Core.OutlookHelper.OutlookController.GetActivityItemFromOlTask(activity.EntryID, null, false);
                    ActivityEntriesBindingSource.DataSource = activityItem?.ActivityEntries?.OrderByDescending(entry => entry.EntryDate).ToList() ?? new List<ActivityEntry>();
                    ActivityEntriesGridControl.RefreshDataSource();
                    RichTextBoxLesebereich.Text = activityItem?.Subject ?? "";
                    LoadPreviewFromActivityEntries(true);
                    TaskViewFolge.SetFixedFilter(TaskFilter("VorgangID", activity.VorgangID));
                }
                else
                {
                    var contact = item.TryGetContactItem();
                    var text = contact == null ? "" : string.Join(Environment.NewLine, new[] { contact.FullName, contact.CompanyName, contact.Email1Address, "", contact.Body }.Where(line => line != null));
                    RichTextBoxLesebereich.Text = text;
                    PreviewControl1.LoadFromPlainText(text);
                }
                TaskViewCompany.SetFixedFilter(TaskFilter("CompanyName", item.CompanyName));
                TaskViewAp.SetFixedFilter(TaskFilter("OIContactID", item.OIContactID));
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        /// <summary>The activities whose field holds the value; none for an empty value.</summary>
        private static string TaskFilter(string field, string value) =>
            value.IsEmpty() ? "1 = 0" : DevExpress.Data.Filtering.CriteriaOperator.Parse($"[{field}] = ?", value).ToString();

        #endregion

        #region Print, export and IDs

        /// <summary>Prints the grid's rows as they are shown.</summary>
        private void PrintSelection() => this.RunInUIThread(() => GridViewMain.ShowPrintPreview());

        /// <summary>Exports the grid's rows as they are shown to an Excel file the user chooses.</summary>
        private void ExportSelectionToExcel()
        {
            this.RunInUIThread(() =>
            {
                using var dialog = new SaveFileDialog { Filter = "Excel (*.xlsx)|*.xlsx", FileName = Text + ".xlsx" };
                if (dialog.ShowDialog(this) == DialogResult.OK) GridControlMain.ExportToXlsx(dialog.FileName);
            });
        }

        /// <summary>Exports the grid's rows as they are shown to a CSV file the user chooses (for an import elsewhere).</summary>
        private void PrintImportExport()
        {
            this.RunInUIThread(() =>
            {
                using var dialog = new SaveFileDialog { Filter = "CSV (*.csv)|*.csv", FileName = Text + ".csv" };
                if (dialog.ShowDialog(this) != DialogResult.OK) return;
                var columns = GridViewMain.Columns.Where(c => c.Visible).ToList();
                var lines = new List<string> { string.Join(";", columns.Select(c => c.Caption.IfEmpty(c.FieldName))) };
                for (int i = 0; i < GridViewMain.DataRowCount; i++)
                    lines.Add(string.Join(";", columns.Select(c => Convert.ToString(GridViewMain.GetRowCellValue(i, c)))));
                File.WriteAllLines(dialog.FileName, lines, System.Text.Encoding.UTF8);
            });
        }

        /// <summary>Gives the selected or filtered contacts their contact ID and letter properties; overwrite sets them anew.</summary>
        private void SetOIContactIDs(object sender, EventArgs e, bool overwrite)
        {
            try
            {
                var entryIDs = GridViewMain.GetSelectedOrFilteredEntryIDs<XPOContact>(UnitOfWork1, 1).ToList();
                if (this.ShowMsgBox("Möchten Sie jetzt {0} Kontakt(e) bearbeiten?".FormatWith(entryIDs.Count), MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes) return;
                foreach (var entryID in entryIDs)
                {
                    var contact = RDOExtension.TryGetContactItemFromOutlook(entryID);
                    if (contact == null) continue;
                    if (overwrite) contact.OIContactID = "";
                    contact.TrySetOIContactIDAndLetterProperties();
                }
                RefreshGrid();
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        /// <summary>Reopens the same view in a new window without saving this one's settings.</summary>
        private void ReloadFormWithOutSaveFormSettings(bool keepFilter)
        {
            var filter = keepFilter ? GridViewMain.ActiveFilterString : null;
            IsShown = false;
            Hide();
            ViewsFormController.ShowViewsForm(FormViewType, filter, Text);
            Close();
        }

        private void ViewsForm_StyleChanged(object sender, EventArgs e) => OnStyleChanged(EventArgs.Empty);

        #endregion

        /// <summary>The checks run when a contact view loads.</summary>
        internal static class ApiSchema
        {
            /// <summary>A message for each kind of indexed contact that lacks its Elledex contact ID (the schema names the data set checked).</summary>
            public static IEnumerable<string> PrüfeWereDocULete(string schema)
            {
                using var unitOfWork = UnitOfWorkExtensions.CreateUnitOfWork();
                var count = unitOfWork.Query<XPOContact>().Count(c => c.OIContactID == null || c.OIContactID == "");
                if (count > 0)
                    yield return "{0} Kontakt(e){1} ohne Kontakt-ID: bitte über \"Kontakt-IDs setzen\" ergänzen.".FormatWith(count, string.IsNullOrEmpty(schema) ? "" : " in " + schema);
            }
        }

        #region Bulk actions on activities

        internal static class Factory
        {
            /// <summary>The appointments filed in the activities (their appointment entries).</summary>
            internal sealed class OIDBAppointment
            {
                static readonly OIDBAppointment instance = new OIDBAppointment();

                public static OIDBAppointment GetInstance() => instance;

                public int GetCount(string oiTaskID)
                {
                    if (string.IsNullOrEmpty(oiTaskID)) return 0;
                    using var unitOfWork = UnitOfWorkExtensions.CreateUnitOfWork();
                    var entryID = unitOfWork.Query<XPOActivity>().Where(a => a.OITaskID == oiTaskID).Select(a => a.EntryID).FirstOrDefault();
                    var activity = string.IsNullOrEmpty(entryID) ? null : Core.OutlookHelper.OutlookController.GetActivityItemFromOlTask(entryID);
                    return activity?.ActivityEntries?.Count(e => e.Type == ActivityEntry.ActivityEntryType.Appointment) ?? 0;
                }
            }
        }

        /// <summary>Collects the Elledex task IDs of the marked activities.</summary>
        internal class ActivityIdCollector
        {
            public ViewsForm Form;
            public List<string> Ids;

            public void Collect(string entryID)
            {
                var id = Form.UnitOfWork1.Query<XPOActivity>().Where(a => a.EntryID == entryID).Select(a => a.OITaskID).FirstOrDefault();
                if (!string.IsNullOrEmpty(id)) Ids.Add(id);
            }
        }

        /// <summary>Collects the entry IDs of check-marked rows.</summary>
        internal class SelectedIdsCollector
        {
            public StatusMailContext Context;
            public List<string> Ids;

            public void Collect(object row)
            {
                var id = row is XPOBaseItem item ? item.EntryID : Convert.ToString(row);
                if (!string.IsNullOrEmpty(id)) Ids.Add(id);
            }
        }

        /// <summary>Sends each activity's status mail to the recipients asked for.</summary>
        internal class StatusMailContext
        {
            public ViewsForm Form;
            public string Recipients;

            public void SendStatusMail(string entryID)
            {
                var activity = Core.OutlookHelper.OutlookController.GetActivityItemFromOlTask(entryID);
                if (activity != null)
                {
                    var mail = activity.CreateStatusMail(new MailWorkerItem { MailType = MailItem.MailType.StatusInfo, SendTo = Recipients });
                    MailItemController.SaveStatusMail(mail);
                }
                DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.PerformStepProgressBar, 1);
            }
        }

        internal static class DelegateCache
        {
            internal static class ContactSelectors
            {
                /// <summary>Closes the wait form the status mails showed.</summary>
                internal static void FinishStatusMails() => DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(false);
            }
        }

        #endregion
    }
}
