// The designer layout this class had no copy of: every control it declares, created, placed in the
// plainest way (ribbon items in their page groups, layout items around their editors, grid columns in
// their views) and hooked to the handlers the class holds.
namespace Elledex.Forms
{
    public partial class ViewsForm
    {
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemClearIndex { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemCloseAPP { get; set; }
        internal virtual DevExpress.XtraEditors.ButtonEdit RepositoryItemButtonEdit { get; set; }
        internal virtual System.Windows.Forms.ToolStripMenuItem ToolStripMenuItemOpeninWindreamDocview { get; set; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex { get; set; }
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox RepositoryItemImageComboBoxOutlookStatus { get => _RepositoryItemImageComboBoxOutlookStatus; set => _RepositoryItemImageComboBoxOutlookStatus = value; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn ColMarked { get => _ColMarked; set => _ColMarked = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemAddEnriesToSelectedActivities { get => _BarButtonItemAddEnriesToSelectedActivities; set => _BarButtonItemAddEnriesToSelectedActivities = value; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDeadlineCompositor { get => _colDeadlineCompositor; set => _colDeadlineCompositor = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemSendStatusMails { get => _BarButtonItemSendStatusMails; set => _BarButtonItemSendStatusMails = value; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colInitials { get => _colInitials; set => _colInitials = value; }
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemDateEdit RepositoryItemDateEditdateAndTime { get => _RepositoryItemDateEditdateAndTime; set => _RepositoryItemDateEditdateAndTime = value; }
        internal virtual DevExpress.XtraBars.PopupMenu PopupMenuAppointments { get => _PopupMenuAppointments; set => _PopupMenuAppointments = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemShowActivityAppointments { get => _BarButtonItemShowActivityAppointments; set => _BarButtonItemShowActivityAppointments = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemPrint { get => _BarButtonItemPrint; set => _BarButtonItemPrint = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemOpenRessourcePlaning { get => _BarButtonItemOpenRessourcePlaning; set => _BarButtonItemOpenRessourcePlaning = value; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colResourcesPlanned { get => _colResourcesPlanned; set => _colResourcesPlanned = value; }
        internal virtual DevExpress.Utils.SvgImageCollection SvgImageCollectionActivityEntries { get => _SvgImageCollectionActivityEntries; set => _SvgImageCollectionActivityEntries = value; }
        internal virtual DevExpress.Utils.SvgImageCollection SvgImageCollectionImportanceAndStatus { get => _SvgImageCollectionImportanceAndStatus; set => _SvgImageCollectionImportanceAndStatus = value; }
        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemSearch { get => _BarEditItemSearch; set => _BarEditItemSearch = value; }
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemSearchControl RepositoryItemSearchControl1 { get => _RepositoryItemSearchControl1; set => _RepositoryItemSearchControl1 = value; }
        internal virtual DevExpress.XtraBars.BarCheckItem BarCheckItemGridBandedRows { get => _BarCheckItemGridBandedRows; set => _BarCheckItemGridBandedRows = value; }
        internal virtual DevExpress.XtraEditors.SimpleButton SimpleButtonSearchResetFilter { get => _SimpleButtonSearchResetFilter; set => _SimpleButtonSearchResetFilter = value; }
        internal virtual string ElledexOIContactIDs { get => _ElledexOIContactIDs; set => _ElledexOIContactIDs = value; }
        internal virtual string[] TaskSelectionEntryIDs { get => _TaskSelectionEntryIDs; set => _TaskSelectionEntryIDs = value; }
        // The progress and mail merge windows' own events reach their handlers (as WithEvents fields do).
        internal virtual ProgressForm frmProgressBar
        {
            get => _frmProgressBar;
            set
            {
                if (_frmProgressBar != null) { _frmProgressBar.FormClosing -= frmProgressBar_FormClosing; _frmProgressBar.FormClosed -= frmProgressBar_FormClosed; }
                _frmProgressBar = value;
                if (value != null) { value.FormClosing += frmProgressBar_FormClosing; value.FormClosed += frmProgressBar_FormClosed; }
            }
        }
        internal virtual string LastCurrentViewName { get => _LastCurrentViewName; set => _LastCurrentViewName = value; }
        internal virtual bool DoNotResetFilterNextViewSet { get => _DoNotResetFilterNextViewSet; set => _DoNotResetFilterNextViewSet = value; }
        internal virtual ViewType FormViewType { get => _FormViewType; set => _FormViewType = value; }
        internal virtual Elledex.Core.Documents.MailMergeOptions MailMergeOptions { get => _MailMergeOptions; set => _MailMergeOptions = value; }
        internal virtual DateEditDueDateController DueDateController { get => _DueDateController; set => _DueDateController = value; }
        internal virtual bool FilterVorgangIDIsNull { get => _FilterVorgangIDIsNull; set => _FilterVorgangIDIsNull = value; }
        internal virtual bool IsShown { get => _IsShown; set => _IsShown = value; }
        internal virtual Elledex.Core.ContactPropertiesHelper contactPropertiesChanger
        {
            get => _contactPropertiesChanger;
            set
            {
                if (_contactPropertiesChanger != null)
                {
                    _contactPropertiesChanger.Completed -= contactPropertiesHelper_Completed;
                    _contactPropertiesChanger.MessageSaved -= contactPropertiesHelper_MessageSaved;
                }
                _contactPropertiesChanger = value;
                if (_contactPropertiesChanger != null)
                {
                    _contactPropertiesChanger.Completed += contactPropertiesHelper_Completed;
                    _contactPropertiesChanger.MessageSaved += contactPropertiesHelper_MessageSaved;
                }
            }
        }
        internal virtual Elledex.SearchEngine.WindowsSearch search
        {
            get => _search;
            set
            {
                if (_search != null)
                {
                    _search.ExecludedFolder -= search_ExecludedFolder;
                    _search.SearchCompleted -= search_SearchCompleted;
                }
                _search = value;
                if (_search != null)
                {
                    _search.ExecludedFolder += search_ExecludedFolder;
                    _search.SearchCompleted += search_SearchCompleted;
                }
            }
        }
        internal virtual Elledex.Core.Throttle<System.Action> throttlePreview { get => _throttlePreview; set => _throttlePreview = value; }
        internal virtual MailMergeForm frmMailMerge
        {
            get => _frmMailMerge;
            set
            {
                if (_frmMailMerge != null) _frmMailMerge.Closed -= frmMailMerge_Closed;
                _frmMailMerge = value;
                if (value != null) value.Closed += frmMailMerge_Closed;
            }
        }
        internal virtual bool AddressbookSelection { get => _AddressbookSelection; set => _AddressbookSelection = value; }

        /// <summary>The item, captioned (an empty caption is set by the code), among the ribbon's items and linked in the group or menu.</summary>
        private void Place(DevExpress.XtraBars.Ribbon.RibbonPageGroup group, DevExpress.XtraBars.BarItem item, string caption) => Place(group.ItemLinks, item, caption);
        private void Place(DevExpress.XtraBars.PopupMenu menu, DevExpress.XtraBars.BarItem item, string caption) => Place(menu.ItemLinks, item, caption);
        private void Place(DevExpress.XtraBars.BarSubItem menu, DevExpress.XtraBars.BarItem item, string caption) => Place(menu.ItemLinks, item, caption);

        private void Place(DevExpress.XtraBars.BarItemLinkCollection links, DevExpress.XtraBars.BarItem item, string caption)
        {
            if (caption.Length > 0) item.Caption = caption;
            if (!RibbonControl1.Items.Contains(item)) RibbonControl1.Items.Add(item);
            links.Add(item);
        }

        private static void DropDown(DevExpress.XtraBars.BarButtonItem item, DevExpress.XtraBars.PopupMenu menu)
        {
            item.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown;
            item.DropDownControl = menu;
        }

        /// <summary>A column of the view on the field; an empty caption shows the field's display name.</summary>
        private static void Column(DevExpress.XtraGrid.Views.Grid.GridView view, DevExpress.XtraGrid.Columns.GridColumn column, string fieldName, string caption, bool visible = false)
        {
            view.Columns.Add(column);
            column.FieldName = fieldName;
            column.Caption = caption;
            column.Visible = visible;
        }

        /// <summary>
        /// Every control is constructed before any wiring, because the later steps (Place, Column,
        /// DropDown and the event hooks) read these fields and would throw on one still null. The
        /// method then adds ribbon pages and groups, places items, docks panels and fills them,
        /// adds grid columns, and hooks the handlers. GridControlMain is added after the ribbon and
        /// status bar and brought to front. WinForms docks in reverse z-order, so its Fill takes
        /// only the space the other docked controls leave.
        /// </summary>
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            colDepartment = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemMarqueeProgressBar1 = new DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar();
            RibbonControl1 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            RibbonPageStandard = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonStatusBar1 = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            RibbonPageGroupFilterTask = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            BarEditItemFirmaAP = new DevExpress.XtraBars.BarEditItem();
            RibbonPageGroupShow = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroupRefresh = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroupKommunikation = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            BarButtonItemMailMerge = new DevExpress.XtraBars.BarButtonItem();
            BarEditItemKategorien = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemComboBoxKategorien = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            RibbonPageSeminar = new DevExpress.XtraBars.Ribbon.RibbonPage();
            BarEditItemIndex1 = new DevExpress.XtraBars.BarEditItem();
            BarEditItemIndex2 = new DevExpress.XtraBars.BarEditItem();
            BarEditItemIndex3 = new DevExpress.XtraBars.BarEditItem();
            BarEditItemIndex4 = new DevExpress.XtraBars.BarEditItem();
            BarEditItemIndex5 = new DevExpress.XtraBars.BarEditItem();
            BarEditItemIndex6 = new DevExpress.XtraBars.BarEditItem();
            BarEditItemBetreff = new DevExpress.XtraBars.BarEditItem();
            SearchPathFilterBindingSource = new System.Windows.Forms.BindingSource();
            BarEditItemVorgangZuständig = new DevExpress.XtraBars.BarEditItem();
            RibbonPageGroupDataFilterTask = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroupDataRefresh = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            colStartDate = new DevExpress.XtraGrid.Columns.GridColumn();
            colDueDate = new DevExpress.XtraGrid.Columns.GridColumn();
            colSubject = new DevExpress.XtraGrid.Columns.GridColumn();
            colImportance = new DevExpress.XtraGrid.Columns.GridColumn();
            colVorgangZustaendig = new DevExpress.XtraGrid.Columns.GridColumn();
            colStatus = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemImageComboBoxStatusOI = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            colSeminarNr = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemImageComboBoxImortance = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            BarEditItemStartDate = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemDateEditStartDate = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            BarEditItemEndDate = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemDateEditEndDate = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            RibbonPageGroupWV = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroupDataWV = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            BarCheckItemActiveTasks = new DevExpress.XtraBars.BarCheckItem();
            BarButtonItemWVAlleBisHeute = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemDieseWoche = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemNächsten4Wochen = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemDateFilterClear = new DevExpress.XtraBars.BarButtonItem();
            colVorgangID = new DevExpress.XtraGrid.Columns.GridColumn();
            BarButtonItemNewContact = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemNewMail = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItemCount = new DevExpress.XtraBars.BarStaticItem();
            BarAndDockingController1 = new DevExpress.XtraBars.BarAndDockingController();
            DockManager1 = new DevExpress.XtraBars.Docking.DockManager();
            DockPanelAnsichten = new DevExpress.XtraBars.Docking.DockPanel();
            DockPanel1_Container = new DevExpress.XtraBars.Docking.ControlContainer();
            DockPanelLesebereich = new DevExpress.XtraBars.Docking.DockPanel();
            ControlContainer1 = new DevExpress.XtraBars.Docking.ControlContainer();
            NavBarControl1 = new DevExpress.XtraNavBar.NavBarControl();
            NavBarGroupAnsichten = new DevExpress.XtraNavBar.NavBarGroup();
            NavBarGroupAnsichtenUser = new DevExpress.XtraNavBar.NavBarGroup();
            cmdAnsichtLoeschen = new DevExpress.XtraEditors.SimpleButton();
            cmdAnsichtUmbennen = new DevExpress.XtraEditors.SimpleButton();
            cmdAktuelleAnsichSpeichern = new DevExpress.XtraEditors.SimpleButton();
            cmdNeueAnsicht = new DevExpress.XtraEditors.SimpleButton();
            BarButtonItemRefresh = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemNewCall = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemClearFilter = new DevExpress.XtraBars.BarButtonItem();
            DockPanelTasksCompany = new DevExpress.XtraBars.Docking.DockPanel();
            ControlContainer3 = new DevExpress.XtraBars.Docking.ControlContainer();
            DockPanelTasksAP = new DevExpress.XtraBars.Docking.DockPanel();
            ControlContainer4 = new DevExpress.XtraBars.Docking.ControlContainer();
            GridControlMain = new Elledex.Forms.FSXtraGrid.FSGridControl();
            GridViewMain = new Elledex.Forms.FSXtraGrid.FSGridView();
            BarBtnContactsToMail = new DevExpress.XtraBars.BarButtonItem();
            BarBtnFensterWiederherstellen = new DevExpress.XtraBars.BarButtonItem();
            BarEditItemMarquee = new DevExpress.XtraBars.BarEditItem();
            BarButtonItemExport = new DevExpress.XtraBars.BarButtonItem();
            SaveFileDialog1 = new System.Windows.Forms.SaveFileDialog();
            colFirstName = new DevExpress.XtraGrid.Columns.GridColumn();
            colLastName = new DevExpress.XtraGrid.Columns.GridColumn();
            colCompanyName = new DevExpress.XtraGrid.Columns.GridColumn();
            colConversationTopic = new DevExpress.XtraGrid.Columns.GridColumn();
            colCategories = new DevExpress.XtraGrid.Columns.GridColumn();
            colFileAs = new DevExpress.XtraGrid.Columns.GridColumn();
            colFullName = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemMemoExEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit();
            RepositoryItemHyperLinkEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit();
            colIndex1 = new DevExpress.XtraGrid.Columns.GridColumn();
            colIndex2 = new DevExpress.XtraGrid.Columns.GridColumn();
            colIndex3 = new DevExpress.XtraGrid.Columns.GridColumn();
            colIndex4 = new DevExpress.XtraGrid.Columns.GridColumn();
            colIndex5 = new DevExpress.XtraGrid.Columns.GridColumn();
            colIndex6 = new DevExpress.XtraGrid.Columns.GridColumn();
            colFolderName = new DevExpress.XtraGrid.Columns.GridColumn();
            colCreationTime = new DevExpress.XtraGrid.Columns.GridColumn();
            colLastModificationTime = new DevExpress.XtraGrid.Columns.GridColumn();
            hideContainerBottom = new DevExpress.XtraBars.Docking.AutoHideContainer();
            DockPanelSearch = new DevExpress.XtraBars.Docking.DockPanel();
            ControlContainer2 = new DevExpress.XtraBars.Docking.ControlContainer();
            GridControlSearch = new DevExpress.XtraGrid.GridControl();
            GridViewSearch = new DevExpress.XtraGrid.Views.Grid.GridView();
            colDocTypeIcon = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemImageComboBoxSearch = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            colFileExtension = new DevExpress.XtraGrid.Columns.GridColumn();
            colName = new DevExpress.XtraGrid.Columns.GridColumn();
            colPath = new DevExpress.XtraGrid.Columns.GridColumn();
            colDateCreated = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemDateEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            colDateCreatedExpression = new DevExpress.XtraGrid.Columns.GridColumn();
            colDateModified = new DevExpress.XtraGrid.Columns.GridColumn();
            colDateModifiedExpression = new DevExpress.XtraGrid.Columns.GridColumn();
            colMsgClass = new DevExpress.XtraGrid.Columns.GridColumn();
            colDateReceivedExpression = new DevExpress.XtraGrid.Columns.GridColumn();
            colDateSentExpression = new DevExpress.XtraGrid.Columns.GridColumn();
            colDateReceived = new DevExpress.XtraGrid.Columns.GridColumn();
            colDateSent = new DevExpress.XtraGrid.Columns.GridColumn();
            gpSearch = new DevExpress.XtraEditors.GroupControl();
            btnSearch = new DevExpress.XtraEditors.DropDownButton();
            cboSearchPathFilter = new DevExpress.XtraEditors.CheckedComboBoxEdit();
            txtSearch = new DevExpress.XtraEditors.TextEdit();
            ImageListSearch = new System.Windows.Forms.ImageList();
            ContextMenuStripSearch = new System.Windows.Forms.ContextMenuStrip();
            ToolStripMenuItemTask = new System.Windows.Forms.ToolStripMenuItem();
            ToolStripMenuItemTaskOpen = new System.Windows.Forms.ToolStripMenuItem();
            ToolStripSeparator5 = new System.Windows.Forms.ToolStripSeparator();
            ToolStripMenuItemNewTask = new System.Windows.Forms.ToolStripMenuItem();
            ToolStripSeparatorTaskFindOpen = new System.Windows.Forms.ToolStripSeparator();
            ToolStripMenuItemTaskFindOpen = new System.Windows.Forms.ToolStripMenuItem();
            Index6BindingSource = new System.Windows.Forms.BindingSource();
            MasterDataBindingSource = new System.Windows.Forms.BindingSource();
            Index1BindingSource = new System.Windows.Forms.BindingSource();
            Index2BindingSource = new System.Windows.Forms.BindingSource();
            Index3BindingSource = new System.Windows.Forms.BindingSource();
            ZustaendigBindingSource = new System.Windows.Forms.BindingSource();
            Index5BindingSource = new System.Windows.Forms.BindingSource();
            Index4BindingSource = new System.Windows.Forms.BindingSource();
            RepositoryItemGridLookUpEditIndex1 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            RepositoryItemGridLookUpEdit1View = new DevExpress.XtraGrid.Views.Grid.GridView();
            RepositoryItemGridLookUpEditIndex2 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            RepositoryItemGridLookUpEdit2View = new DevExpress.XtraGrid.Views.Grid.GridView();
            RepositoryItemGridLookUpEditIndex3 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            RepositoryItemGridLookUpEdit3View = new DevExpress.XtraGrid.Views.Grid.GridView();
            RepositoryItemGridLookUpEditIndex4 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            RepositoryItemGridLookUpEdit4View = new DevExpress.XtraGrid.Views.Grid.GridView();
            RepositoryItemGridLookUpEditIndex5 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            RepositoryItemGridLookUpEdit5View = new DevExpress.XtraGrid.Views.Grid.GridView();
            RepositoryItemGridLookUpEditIndex6 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            RepositoryItemGridLookUpEdit6View = new DevExpress.XtraGrid.Views.Grid.GridView();
            RepositoryItemGridLookUpEditZuständig = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            RepositoryItemGridLookUpEditZuständigView = new DevExpress.XtraGrid.Views.Grid.GridView();
            ActivityEntriesBindingSource = new System.Windows.Forms.BindingSource();
            RichTextBoxLesebereich = new System.Windows.Forms.RichTextBox();
            BarButtonItemShowContacts = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemShowActivities = new DevExpress.XtraBars.BarButtonItem();
            RibbonPageGroupNew = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            ActivityEntriesGridControl = new DevExpress.XtraGrid.GridControl();
            ActivityEntriesGridView = new DevExpress.XtraGrid.Views.Grid.GridView();
            colSendAsAttachment = new DevExpress.XtraGrid.Columns.GridColumn();
            colEntryCreationTime = new DevExpress.XtraGrid.Columns.GridColumn();
            colDirection = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemImageComboBoxDirection = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            colType = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemImageComboBoxType = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            colUser = new DevExpress.XtraGrid.Columns.GridColumn();
            colText = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemRichTextEditText = new DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit();
            colEntrySubject = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemMemoEditTemp = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            colFilePathExport = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemRichTextEditFilePathExport = new DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit();
            colEntryMailTo = new DevExpress.XtraGrid.Columns.GridColumn();
            colFrom = new DevExpress.XtraGrid.Columns.GridColumn();
            colRecieveDate = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemDateEditReciveDate = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            colFilePath = new DevExpress.XtraGrid.Columns.GridColumn();
            colEntryMailBCC = new DevExpress.XtraGrid.Columns.GridColumn();
            colEntryMailCC = new DevExpress.XtraGrid.Columns.GridColumn();
            colBirthday = new DevExpress.XtraGrid.Columns.GridColumn();
            colMessageToAddress = new DevExpress.XtraGrid.Columns.GridColumn();
            colMessageToName = new DevExpress.XtraGrid.Columns.GridColumn();
            colMessageFromAddress = new DevExpress.XtraGrid.Columns.GridColumn();
            colMessageFromName = new DevExpress.XtraGrid.Columns.GridColumn();
            RibbonPageAddressbook = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroupAddressbookActions = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            GridColumn6 = new DevExpress.XtraGrid.Columns.GridColumn();
            GridColumn7 = new DevExpress.XtraGrid.Columns.GridColumn();
            GridColumn8 = new DevExpress.XtraGrid.Columns.GridColumn();
            GridColumn9 = new DevExpress.XtraGrid.Columns.GridColumn();
            GridColumn10 = new DevExpress.XtraGrid.Columns.GridColumn();
            GridColumn11 = new DevExpress.XtraGrid.Columns.GridColumn();
            DockPanelPreview = new DevExpress.XtraBars.Docking.DockPanel();
            ControlContainer5 = new DevExpress.XtraBars.Docking.ControlContainer();
            GridColumn12 = new DevExpress.XtraGrid.Columns.GridColumn();
            colElledexID = new DevExpress.XtraGrid.Columns.GridColumn();
            colEntryDate = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemDateEditGridMainDueDate = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            ApplicationMenu1 = new DevExpress.XtraBars.Ribbon.ApplicationMenu();
            colBusiness2TelephoneNumber = new DevExpress.XtraGrid.Columns.GridColumn();
            PreviewControl1 = new PreviewControl();
            ToolStripMenuItemNewEMail = new System.Windows.Forms.ToolStripMenuItem();
            colSeminarName = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarDatum = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarBeginn = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarEnde = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarOrt = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarTrainer = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarZugesagt = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarZugesagtAm = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarStornoBis = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarTeilnehmerliste = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarTeilgenommen = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarRechnungFaellig = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarRechnungsdatum = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarBezahlt = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarRechnungBezahltAm = new DevExpress.XtraGrid.Columns.GridColumn();
            colIsConferenceMaster = new DevExpress.XtraGrid.Columns.GridColumn();
            BarButtonItemTeilnehmerliste = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemTeilgenommen = new DevExpress.XtraBars.BarButtonItem();
            BarEditItemSeminarNr = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemTextEditSeminarNr = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            RibbonPageGroupSeminar = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            BarButtonItemZusage = new DevExpress.XtraBars.BarButtonItem();
            colSeminarDauer = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarGebuehr = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarKurzBeschr = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarStornoGebuehr = new DevExpress.XtraGrid.Columns.GridColumn();
            colSeminarNotiz = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemCheckEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            RepositoryItemTextEditCurrency = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            colFolderPath = new DevExpress.XtraGrid.Columns.GridColumn();
            colOIContactID = new DevExpress.XtraGrid.Columns.GridColumn();
            colOITaskID = new DevExpress.XtraGrid.Columns.GridColumn();
            ToolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            RepositoryItemButtonEditBetreff = new DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit();
            NavBarGroupControlContainer1 = new DevExpress.XtraNavBar.NavBarGroupControlContainer();
            NavBarGroupActions = new DevExpress.XtraNavBar.NavBarGroup();
            UnitOfWork1 = new DevExpress.Xpo.UnitOfWork();
            XpInstantFeedbackSourceTask = new DevExpress.Xpo.XPInstantFeedbackSource();
            colEntryID = new DevExpress.XtraGrid.Columns.GridColumn();
            colOid = new DevExpress.XtraGrid.Columns.GridColumn();
            RibbonPageView = new DevExpress.XtraBars.Ribbon.RibbonPage();
            BarEditItemMarqueeSearch = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemMarqueeProgressBarSearch = new DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar();
            BarButtonItemFormatCondition = new DevExpress.XtraBars.BarButtonItem();
            RibbonPageGroupViewSettings = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            LabelControlSearchPathFilter = new DevExpress.XtraEditors.LabelControl();
            colKeyword = new DevExpress.XtraGrid.Columns.GridColumn();
            colComment = new DevExpress.XtraGrid.Columns.GridColumn();
            CheckEditSearchOnlyOIDocs = new DevExpress.XtraEditors.CheckEdit();
            GridColumn1 = new DevExpress.XtraGrid.Columns.GridColumn();
            colSelection = new DevExpress.XtraGrid.Columns.GridColumn();
            XpCollectionContacts = new DevExpress.Xpo.XPCollection();
            BarStaticItemSelectionCount = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItemSelectionClear = new DevExpress.XtraBars.BarButtonItem();
            RibbonPageGroupSelection = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            PopupMenuNewMail = new DevExpress.XtraBars.PopupMenu();
            BarButtonItemNewMailBCC = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemNewMaiCC = new DevExpress.XtraBars.BarButtonItem();
            RibbonPageGroup1 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            colHasAttachment = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemImageComboBoxHasAttachment = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            colVerteilerCompanyNames = new DevExpress.XtraGrid.Columns.GridColumn();
            colVerteilerNames = new DevExpress.XtraGrid.Columns.GridColumn();
            colVerteilerEmailAddresses = new DevExpress.XtraGrid.Columns.GridColumn();
            colVerteilerFileAs = new DevExpress.XtraGrid.Columns.GridColumn();
            colVerteilerContactIDs = new DevExpress.XtraGrid.Columns.GridColumn();
            colVerteilerCategories = new DevExpress.XtraGrid.Columns.GridColumn();
            BarButtonItemPrintActivities = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemShowOutlook = new DevExpress.XtraBars.BarButtonItem();
            DockPanelTasksFolge = new DevExpress.XtraBars.Docking.DockPanel();
            ControlContainer6 = new DevExpress.XtraBars.Docking.ControlContainer();
            BarButtonItemContactSyncSaveFilter = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemContactSyncStart = new DevExpress.XtraBars.BarButtonItem();
            RibbonPageGroupContactSync = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            BarEditItemProgress = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemProgressBar1 = new DevExpress.XtraEditors.Repository.RepositoryItemProgressBar();
            PopupMenuContacts = new DevExpress.XtraBars.PopupMenu();
            BarButtonItemNewTask = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemSetOIContactIDsAndLetterProperties = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemSyncAllContacts = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemSyncClearFilter = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemArchiveExport = new DevExpress.XtraBars.BarButtonItem();
            RibbonPageGroupArchiveTool = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            ArchiveExportFoldersPopupMenu = new PopupMenuOutlookFolderConfig();
            BarButtonItemMoveActivities = new DevExpress.XtraBars.BarButtonItem();
            RibbonPageArchiveTool = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroupArchiveToolFilterTask = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            ArchiveMoveActivitiesPopupMenu = new PopupMenuOutlookFolderConfig();
            RibbonPageGroupArchiveToolRefresh = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            BarButtonItemLoadArchiveFolder = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemExportExcel = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemNewDocument = new DevExpress.XtraBars.BarButtonItem();
            RibbonPageOutlookSync = new DevExpress.XtraBars.Ribbon.RibbonPage();
            BarButtonItemShowWV = new DevExpress.XtraBars.BarButtonItem();
            PopupMenuShowWV = new DevExpress.XtraBars.PopupMenu();
            BarButtonItemOpenContact = new DevExpress.XtraBars.BarButtonItem();
            PopupMenuActivities = new DevExpress.XtraBars.PopupMenu();
            BarButtonItemExportFiles = new DevExpress.XtraBars.BarButtonItem();
            RxGridViewHelperComponent1 = new RxGridViewHelperComponent();
            BarEditItemChangeDueDate = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemDateEditChangeDueDate = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            BarButtonItemTouchMode = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemMouseMode = new DevExpress.XtraBars.BarButtonItem();
            RibbonPageGroupTouchMouseMode = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            IndexerConnector1 = new IndexerConnector();
            BarEditItemProgressIndexer = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemProgressBarIndexer = new DevExpress.XtraEditors.Repository.RepositoryItemProgressBar();
            PopupMenuRefresh = new DevExpress.XtraBars.PopupMenu();
            BarButtonItemRefreshClearIndex = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemRefeshContacts = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemRefeshTasks = new DevExpress.XtraBars.BarButtonItem();
            BarSubItemRefreshIndex = new DevExpress.XtraBars.BarSubItem();
            BarButtonItemRefreshAllContacts = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemRefreshAllTasks = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemRefreshCheckDeletedItems = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemRefreshSelectedItems = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemStartMailMerge = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemChangeFilteredContacts = new DevExpress.XtraBars.BarButtonItem();
            colCustomerID = new DevExpress.XtraGrid.Columns.GridColumn();
            colReminderTime = new DevExpress.XtraGrid.Columns.GridColumn();
            colOICreationTime = new DevExpress.XtraGrid.Columns.GridColumn();
            colOICreator = new DevExpress.XtraGrid.Columns.GridColumn();
            colOIChangedBy = new DevExpress.XtraGrid.Columns.GridColumn();
            colOIChangedTime = new DevExpress.XtraGrid.Columns.GridColumn();
            colLastContactTime = new DevExpress.XtraGrid.Columns.GridColumn();
            colHobby = new DevExpress.XtraGrid.Columns.GridColumn();
            BarButtonItemAddUnboundCollumn = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemSetOIContactIDsAndLetterPropertiesOverwrite = new DevExpress.XtraBars.BarButtonItem();
            hideContainerRight = new DevExpress.XtraBars.Docking.AutoHideContainer();
            BarButtonItemResetDataSource = new DevExpress.XtraBars.BarButtonItem();
            colFromName = new DevExpress.XtraGrid.Columns.GridColumn();
            colStatusOL = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemImageComboBoxStatusOL = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            RibbonPageGroupProcessStart = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            BarButtonItemProcessStart = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemCloseApp = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemShowMainForm = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemSupportanfrage = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemFernwartung = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemInfo = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemClose = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemSupport = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemShowMasterData = new DevExpress.XtraBars.BarButtonItem();
            PopupMenuOther = new DevExpress.XtraBars.PopupMenu();
            NewTaskItemController = new NewItemController();
            PopupMenuOutlookFolderConfigTasks = new PopupMenuOutlookFolderConfig();
            NewContactItemController = new NewItemController();
            PopupMenuOutlookFolderConfigContacts = new PopupMenuOutlookFolderConfig();
            PopupMenuTemplatesDocs = new PopupMenuTemplates();
            PopupMenuTemplatesMailMerge = new PopupMenuTemplates();
            colVerteilerIntern = new DevExpress.XtraGrid.Columns.GridColumn();
            colIsUnderage = new DevExpress.XtraGrid.Columns.GridColumn();
            colNickname = new DevExpress.XtraGrid.Columns.GridColumn();
            colDateCompleted = new DevExpress.XtraGrid.Columns.GridColumn();
            colLastDateAppointment = new DevExpress.XtraGrid.Columns.GridColumn();
            colLastDateDocument = new DevExpress.XtraGrid.Columns.GridColumn();
            colLastDatePhoneCall = new DevExpress.XtraGrid.Columns.GridColumn();
            BarStaticItemAdvancedSearch = new DevExpress.XtraBars.BarStaticItem();
            XpServerCollectionSourceTasks = new DevExpress.Xpo.XPServerCollectionSource();
            colSelectedMailingAddress = new DevExpress.XtraGrid.Columns.GridColumn();
            colMailMergeType = new DevExpress.XtraGrid.Columns.GridColumn();
            colReferredBy = new DevExpress.XtraGrid.Columns.GridColumn();
            ContainerFixComponent1 = new Elledex.VisualStudioHelper.ContainerFixComponent();
            BehaviorManager1 = new DevExpress.Utils.Behaviors.BehaviorManager();
            DocumentManager1 = new DevExpress.XtraBars.Docking2010.DocumentManager();
            NoDocumentsView1 = new DevExpress.XtraBars.Docking2010.Views.NoDocuments.NoDocumentsView();
            TabbedView1 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            GridColumnAPIViewExtensionIcon = new DevExpress.XtraGrid.Columns.GridColumn();
            GridColumnAPIViewExtension = new DevExpress.XtraGrid.Columns.GridColumn();
            GridColumnAPIViewFileName = new DevExpress.XtraGrid.Columns.GridColumn();
            GridColumnAPIViewFolderName = new DevExpress.XtraGrid.Columns.GridColumn();
            GridColumnAPIViewDateCreated = new DevExpress.XtraGrid.Columns.GridColumn();
            GridColumnAPIViewDateModified = new DevExpress.XtraGrid.Columns.GridColumn();
            GridColumnAPIViewFilePath = new DevExpress.XtraGrid.Columns.GridColumn();
            ToolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            TaskViewFolge = new TaskViewControl();
            TaskViewAp = new TaskViewControl();
            TaskViewCompany = new TaskViewControl();
            colDeadline = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemImageComboBoxOutlookStatus = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            ColMarked = new DevExpress.XtraGrid.Columns.GridColumn();
            BarButtonItemAddEnriesToSelectedActivities = new DevExpress.XtraBars.BarButtonItem();
            colDeadlineCompositor = new DevExpress.XtraGrid.Columns.GridColumn();
            BarButtonItemSendStatusMails = new DevExpress.XtraBars.BarButtonItem();
            colInitials = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemDateEditdateAndTime = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            PopupMenuAppointments = new DevExpress.XtraBars.PopupMenu();
            BarButtonItemShowActivityAppointments = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemPrint = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemOpenRessourcePlaning = new DevExpress.XtraBars.BarButtonItem();
            colResourcesPlanned = new DevExpress.XtraGrid.Columns.GridColumn();
            SvgImageCollectionActivityEntries = new DevExpress.Utils.SvgImageCollection();
            SvgImageCollectionImportanceAndStatus = new DevExpress.Utils.SvgImageCollection();
            BarEditItemSearch = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemSearchControl1 = new DevExpress.XtraEditors.Repository.RepositoryItemSearchControl();
            BarCheckItemGridBandedRows = new DevExpress.XtraBars.BarCheckItem();
            SimpleButtonSearchResetFilter = new DevExpress.XtraEditors.SimpleButton();
            BarButtonItemShowUserConfig = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemShowConfig = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemCheckUpdate = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemMultiDocument = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemAppointment = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemChangeActivities = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemCleanUPContactIDs = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemShowMailMergeContacts = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemAddressbookSelectionApply = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemRefreshAndMDBRefresh = new DevExpress.XtraBars.BarButtonItem();
            GridViewAPI = new DevExpress.XtraGrid.Views.Grid.GridView();
            CheckEditSearchFulltext = new DevExpress.XtraEditors.CheckEdit();
            CheckEditSearchAdditionalProterties = new DevExpress.XtraEditors.CheckEdit();
            ToolStripMenuItemOrdnerÖffnen = new System.Windows.Forms.ToolStripMenuItem();
            ToolStripMenuItemOpenWithAPI = new System.Windows.Forms.ToolStripMenuItem();
            BarButtonItemClearIndex = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemCloseAPP = new DevExpress.XtraBars.BarButtonItem();
            RepositoryItemButtonEdit = new DevExpress.XtraEditors.ButtonEdit();
            ToolStripMenuItemOpeninWindreamDocview = new System.Windows.Forms.ToolStripMenuItem();
            colIndex = new DevExpress.XtraGrid.Columns.GridColumn();

            Controls.Add(RibbonControl1);
            Ribbon = RibbonControl1;
            RibbonControl1.Pages.Add(RibbonPageStandard);
            RibbonControl1.Pages.Add(RibbonPageView);
            RibbonControl1.Pages.Add(RibbonPageSeminar);
            RibbonControl1.Pages.Add(RibbonPageAddressbook);
            RibbonControl1.Pages.Add(RibbonPageArchiveTool);
            RibbonControl1.Pages.Add(RibbonPageOutlookSync);
            RibbonPageStandard.Text = "Start";
            RibbonPageView.Text = "Ansicht";
            RibbonPageSeminar.Text = "Seminare";
            RibbonPageAddressbook.Text = "Adressbuch";
            RibbonPageArchiveTool.Text = "Archiv";
            RibbonPageOutlookSync.Text = "Outlook-Synchronisation";
            // Start: new items, mails and letters, the other lists, the task filters and follow-up dates, refresh.
            RibbonPageStandard.Groups.Add(RibbonPageGroupNew);
            RibbonPageStandard.Groups.Add(RibbonPageGroupKommunikation);
            RibbonPageStandard.Groups.Add(RibbonPageGroupShow);
            RibbonPageStandard.Groups.Add(RibbonPageGroupFilterTask);
            RibbonPageStandard.Groups.Add(RibbonPageGroupDataFilterTask);
            RibbonPageStandard.Groups.Add(RibbonPageGroupWV);
            RibbonPageStandard.Groups.Add(RibbonPageGroupDataWV);
            RibbonPageStandard.Groups.Add(RibbonPageGroupRefresh);
            RibbonPageStandard.Groups.Add(RibbonPageGroupDataRefresh);
            RibbonPageStandard.Groups.Add(RibbonPageGroupProcessStart);
            RibbonPageGroupNew.Text = "Neu";
            RibbonPageGroupKommunikation.Text = "Kommunikation";
            RibbonPageGroupShow.Text = "Anzeigen";
            RibbonPageGroupFilterTask.Text = "Filter";
            RibbonPageGroupDataFilterTask.Text = "Indizes";
            RibbonPageGroupWV.Text = "Wiedervorlage";
            RibbonPageGroupDataWV.Text = "Zeitraum";
            RibbonPageGroupRefresh.Text = "Aktualisierung";
            RibbonPageGroupDataRefresh.Text = "Bearbeiten";
            RibbonPageGroupProcessStart.Text = "Programm";
            // Ansicht: the grid's look, the check-mark selection, print and export, touch or mouse.
            RibbonPageView.Groups.Add(RibbonPageGroupViewSettings);
            RibbonPageView.Groups.Add(RibbonPageGroupSelection);
            RibbonPageView.Groups.Add(RibbonPageGroup1);
            RibbonPageView.Groups.Add(RibbonPageGroupTouchMouseMode);
            RibbonPageGroupViewSettings.Text = "Ansicht";
            RibbonPageGroupSelection.Text = "Auswahl";
            RibbonPageGroup1.Text = "Drucken und Exportieren";
            RibbonPageGroupTouchMouseMode.Text = "Bedienung";
            RibbonPageSeminar.Groups.Add(RibbonPageGroupSeminar);
            RibbonPageGroupSeminar.Text = "Seminar";
            RibbonPageAddressbook.Groups.Add(RibbonPageGroupAddressbookActions);
            RibbonPageGroupAddressbookActions.Text = "Adressbuch";
            RibbonPageArchiveTool.Groups.Add(RibbonPageGroupArchiveToolFilterTask);
            RibbonPageArchiveTool.Groups.Add(RibbonPageGroupArchiveTool);
            RibbonPageArchiveTool.Groups.Add(RibbonPageGroupArchiveToolRefresh);
            RibbonPageGroupArchiveToolFilterTask.Text = "Archivordner";
            RibbonPageGroupArchiveTool.Text = "Archivieren";
            RibbonPageGroupArchiveToolRefresh.Text = "Aktualisierung";
            RibbonPageOutlookSync.Groups.Add(RibbonPageGroupContactSync);
            RibbonPageGroupContactSync.Text = "Kontakte";
            RibbonPageAddressbook.Visible = false;
            // Each item in the group (or menu) its name belongs to, captioned as the code and the main window name it.
            Place(RibbonPageGroupNew, BarButtonItemNewContact, "Kontakt erstellen");
            Place(RibbonPageGroupNew, BarButtonItemNewTask, "Vorgang erstellen");
            Place(RibbonPageGroupNew, BarButtonItemNewDocument, "Neues Dokument");
            Place(RibbonPageGroupNew, BarButtonItemNewCall, "Anruf");
            Place(RibbonPageGroupKommunikation, BarButtonItemNewMail, "E-Mail");
            Place(PopupMenuNewMail, BarButtonItemNewMaiCC, "E-Mail (CC)");
            Place(PopupMenuNewMail, BarButtonItemNewMailBCC, "E-Mail (BCC)");
            Place(RibbonPageGroupKommunikation, BarBtnContactsToMail, "E-Mail an die Auswahl");
            Place(RibbonPageGroupKommunikation, BarButtonItemMailMerge, "Serienbrief");
            Place(RibbonPageGroupKommunikation, BarButtonItemStartMailMerge, "Seriendruck");
            Place(RibbonPageGroupKommunikation, BarEditItemKategorien, "Kategorien");
            Place(RibbonPageGroupShow, BarButtonItemShowContacts, "Kontakte");
            Place(RibbonPageGroupShow, BarButtonItemShowActivities, "Vorgänge");
            Place(RibbonPageGroupShow, BarButtonItemShowWV, "Wiedervorlage");
            Place(RibbonPageGroupShow, BarButtonItemAppointment, "Termine");
            Place(PopupMenuAppointments, BarButtonItemShowActivityAppointments, "Termine der Vorgänge");
            Place(RibbonPageGroupShow, BarButtonItemOpenRessourcePlaning, "Ressourcen planen");
            Place(RibbonPageGroupShow, BarButtonItemMultiDocument, "Multi Dokument");
            Place(RibbonPageGroupShow, BarButtonItemShowOutlook, "Outlook");
            Place(RibbonPageGroupShow, BarButtonItemShowMainForm, "Dashboard");
            Place(RibbonPageGroupFilterTask, BarEditItemFirmaAP, "Firma/AP");
            Place(RibbonPageGroupFilterTask, BarEditItemBetreff, "Betreff");
            Place(RibbonPageGroupFilterTask, BarEditItemVorgangZuständig, "Zuständig");
            Place(RibbonPageGroupFilterTask, BarCheckItemActiveTasks, "Nur offene Vorgänge");
            Place(RibbonPageGroupDataFilterTask, BarEditItemIndex1, "Index 1");
            Place(RibbonPageGroupDataFilterTask, BarEditItemIndex2, "Index 2");
            Place(RibbonPageGroupDataFilterTask, BarEditItemIndex3, "Index 3");
            Place(RibbonPageGroupDataFilterTask, BarEditItemIndex4, "Index 4");
            Place(RibbonPageGroupDataFilterTask, BarEditItemIndex5, "Index 5");
            Place(RibbonPageGroupDataFilterTask, BarEditItemIndex6, "Index 6");
            Place(RibbonPageGroupWV, BarButtonItemWVAlleBisHeute, "Alle bis heute");
            Place(RibbonPageGroupWV, BarButtonItemDieseWoche, "Diese Woche");
            Place(RibbonPageGroupWV, BarButtonItemNächsten4Wochen, "Nächste 4 Wochen");
            Place(RibbonPageGroupWV, BarButtonItemDateFilterClear, "Datumsfilter löschen");
            Place(RibbonPageGroupDataWV, BarEditItemStartDate, "Von");
            Place(RibbonPageGroupDataWV, BarEditItemEndDate, "Bis");
            Place(RibbonPageGroupRefresh, BarButtonItemRefresh, "Aktualisieren");
            Place(PopupMenuRefresh, BarButtonItemRefreshSelectedItems, "Ausgewählte Elemente aktualisieren");
            Place(PopupMenuRefresh, BarButtonItemRefeshContacts, "Kontakte aktualisieren");
            Place(PopupMenuRefresh, BarButtonItemRefeshTasks, "Vorgänge aktualisieren");
            Place(PopupMenuRefresh, BarButtonItemRefreshAndMDBRefresh, "Stammdaten neu laden");
            Place(PopupMenuRefresh, BarSubItemRefreshIndex, "Index");
            Place(BarSubItemRefreshIndex, BarButtonItemRefreshAllContacts, "Alle Kontakte neu einlesen");
            Place(BarSubItemRefreshIndex, BarButtonItemRefreshAllTasks, "Alle Vorgänge neu einlesen");
            Place(BarSubItemRefreshIndex, BarButtonItemRefreshCheckDeletedItems, "Gelöschte Elemente prüfen");
            Place(BarSubItemRefreshIndex, BarButtonItemClearIndex, "Index leeren");
            Place(RibbonPageGroupRefresh, BarButtonItemClearFilter, "Filter löschen");
            Place(RibbonPageGroupRefresh, BarEditItemMarquee, "");
            Place(RibbonPageGroupDataRefresh, BarButtonItemChangeFilteredContacts, "Kontakte bearbeiten");
            Place(RibbonPageGroupDataRefresh, BarButtonItemChangeActivities, "Vorgänge bearbeiten");
            Place(RibbonPageGroupDataRefresh, BarButtonItemAddEnriesToSelectedActivities, "Einträge hinzufügen");
            Place(RibbonPageGroupDataRefresh, BarButtonItemSendStatusMails, "Statusmails senden");
            Place(RibbonPageGroupDataRefresh, BarButtonItemOpenContact, "Kontakt öffnen");
            Place(RibbonPageGroupProcessStart, BarButtonItemProcessStart, "");
            Place(RibbonPageGroupViewSettings, BarButtonItemFormatCondition, "Bedingte Formatierung");
            Place(RibbonPageGroupViewSettings, BarCheckItemGridBandedRows, "Zeilen abwechselnd färben");
            Place(RibbonPageGroupViewSettings, BarButtonItemAddUnboundCollumn, "Spalte hinzufügen");
            Place(RibbonPageGroupViewSettings, BarBtnFensterWiederherstellen, "Fenster zurücksetzen");
            Place(RibbonPageGroupViewSettings, BarButtonItemResetDataSource, "Datenquelle zurücksetzen");
            Place(RibbonPageGroupSelection, BarStaticItemSelectionCount, "");
            Place(RibbonPageGroupSelection, BarButtonItemSelectionClear, "Auswahl aufheben");
            Place(RibbonPageGroup1, BarButtonItemPrint, "Drucken");
            Place(RibbonPageGroup1, BarButtonItemPrintActivities, "Vorgänge drucken");
            Place(RibbonPageGroup1, BarButtonItemExport, "Exportieren");
            Place(RibbonPageGroup1, BarButtonItemExportExcel, "Excel-Export");
            Place(RibbonPageGroup1, BarButtonItemExportFiles, "Dateien exportieren");
            Place(RibbonPageGroupContactSync, BarButtonItemSetOIContactIDsAndLetterProperties, "Kontakt-IDs und Briefanreden setzen");
            Place(RibbonPageGroupContactSync, BarButtonItemSetOIContactIDsAndLetterPropertiesOverwrite, "Kontakt-IDs und Briefanreden neu setzen");
            Place(RibbonPageGroupContactSync, BarButtonItemCleanUPContactIDs, "Kontakt-IDs bereinigen");
            Place(RibbonPageGroupContactSync, BarButtonItemContactSyncSaveFilter, "Filter für die Synchronisation speichern");
            Place(RibbonPageGroupContactSync, BarButtonItemContactSyncStart, "Synchronisation starten");
            Place(RibbonPageGroupContactSync, BarButtonItemSyncAllContacts, "Alle Kontakte synchronisieren");
            Place(RibbonPageGroupContactSync, BarButtonItemSyncClearFilter, "Synchronisationsfilter löschen");
            Place(RibbonPageGroupContactSync, BarEditItemProgress, "");
            Place(RibbonPageGroupTouchMouseMode, BarButtonItemTouchMode, "Touch-Modus");
            Place(RibbonPageGroupTouchMouseMode, BarButtonItemMouseMode, "Maus-Modus");
            Place(RibbonPageGroupTouchMouseMode, BarEditItemProgressIndexer, "");
            Place(RibbonPageGroupSeminar, BarEditItemSeminarNr, "Seminar-Nr.");
            Place(RibbonPageGroupSeminar, BarButtonItemTeilnehmerliste, "Teilnehmerliste");
            Place(RibbonPageGroupSeminar, BarButtonItemTeilgenommen, "Teilgenommen");
            Place(RibbonPageGroupSeminar, BarButtonItemZusage, "Zusage");
            Place(RibbonPageGroupAddressbookActions, BarButtonItemNewMail, "E-Mail");
            Place(RibbonPageGroupAddressbookActions, BarButtonItemOpenContact, "Kontakt öffnen");
            // The choice of a selection dialog (address book, activity to add to) is confirmed at the page headers.
            RibbonControl1.Items.Add(BarButtonItemAddressbookSelectionApply);
            BarButtonItemAddressbookSelectionApply.Caption = "Übernehmen";
            RibbonControl1.PageHeaderItemLinks.Add(BarButtonItemAddressbookSelectionApply);
            Place(RibbonPageGroupArchiveToolFilterTask, BarButtonItemLoadArchiveFolder, "Archivordner öffnen");
            Place(RibbonPageGroupArchiveTool, BarButtonItemArchiveExport, "Exportieren nach");
            Place(RibbonPageGroupArchiveTool, BarButtonItemMoveActivities, "Vorgänge verschieben nach");
            Place(RibbonPageGroupArchiveToolRefresh, BarButtonItemRefreshClearIndex, "Index neu aufbauen");
            // The row menus of the main grid.
            Place(PopupMenuContacts, BarButtonItemOpenContact, "Kontakt öffnen");
            Place(PopupMenuContacts, BarButtonItemNewTask, "Vorgang erstellen");
            Place(PopupMenuContacts, BarButtonItemNewMail, "E-Mail");
            Place(PopupMenuContacts, BarButtonItemRefreshSelectedItems, "Ausgewählte Elemente aktualisieren");
            Place(PopupMenuActivities, BarButtonItemOpenContact, "Kontakt öffnen");
            Place(PopupMenuActivities, BarEditItemChangeDueDate, "Fällig am");
            Place(PopupMenuActivities, BarButtonItemChangeActivities, "Vorgänge bearbeiten");
            Place(PopupMenuActivities, BarButtonItemAddEnriesToSelectedActivities, "Einträge hinzufügen");
            Place(PopupMenuActivities, BarButtonItemShowMailMergeContacts, "Serienbrief-Kontakte anzeigen");
            Place(PopupMenuActivities, BarButtonItemShowActivityAppointments, "Termine der Vorgänge");
            Place(PopupMenuActivities, BarButtonItemSendStatusMails, "Statusmails senden");
            Place(PopupMenuActivities, BarButtonItemRefreshSelectedItems, "Ausgewählte Elemente aktualisieren");
            // "Datei": the program's own windows and commands, as on the main window.
            RibbonControl1.ApplicationButtonDropDownControl = ApplicationMenu1;
            Place(ApplicationMenu1, BarButtonItemShowMasterData, "Stammdaten");
            Place(ApplicationMenu1, BarButtonItemShowUserConfig, "Benutzer Konfiguration");
            Place(ApplicationMenu1, BarButtonItemShowConfig, "Globale Konfiguration");
            Place(ApplicationMenu1, BarButtonItemCheckUpdate, "Auf Update prüfen");
            Place(ApplicationMenu1, BarButtonItemSupportanfrage, "Supportanfrage");
            Place(ApplicationMenu1, BarButtonItemFernwartung, "Fernwartung starten");
            Place(ApplicationMenu1, BarButtonItemInfo, "Info");
            Place(ApplicationMenu1, BarButtonItemClose, "Schließen");
            Place(ApplicationMenu1, BarButtonItemCloseAPP, "Elledex beenden");
            // Items the code sets, shows or hides; the search box stands in the quick-access toolbar (LadeRibbon).
            RibbonControl1.Items.Add(BarStaticItemCount);
            RibbonControl1.Items.Add(BarEditItemMarqueeSearch);
            BarEditItemMarqueeSearch.Edit = RepositoryItemMarqueeProgressBarSearch;
            RibbonControl1.Items.Add(BarStaticItemAdvancedSearch);
            BarStaticItemAdvancedSearch.Caption = STR_ErweiterteSuche;
            BarStaticItemAdvancedSearch.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            RibbonControl1.Items.Add(BarEditItemSearch);
            BarEditItemSearch.Name = "BarEditItemSearch";
            BarEditItemSearch.Caption = "Suchen";
            BarEditItemSearch.Edit = RepositoryItemSearchControl1;
            BarEditItemSearch.EditWidth = 200;
            RepositoryItemSearchControl1.Client = GridControlMain;
            RepositoryItemSearchControl1.NullValuePrompt = "Suchen ...";
            RibbonStatusBar1.ItemLinks.Add(BarStaticItemCount);
            RibbonStatusBar1.ItemLinks.Add(BarStaticItemAdvancedSearch);
            BarEditItemMarquee.Edit = RepositoryItemMarqueeProgressBar1;
            BarEditItemMarquee.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            BarEditItemProgress.Edit = RepositoryItemProgressBar1;
            BarEditItemProgress.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            BarEditItemProgressIndexer.Edit = RepositoryItemProgressBarIndexer;
            BarEditItemProgressIndexer.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            BarEditItemChangeDueDate.Edit = RepositoryItemDateEditChangeDueDate;
            BarEditItemStartDate.Edit = RepositoryItemDateEditStartDate;
            BarEditItemEndDate.Edit = RepositoryItemDateEditEndDate;
            BarEditItemKategorien.Edit = RepositoryItemComboBoxKategorien;
            BarEditItemSeminarNr.Edit = RepositoryItemTextEditSeminarNr;
            BarEditItemBetreff.Edit = RepositoryItemButtonEditBetreff;
            BarEditItemIndex1.Edit = RepositoryItemGridLookUpEditIndex1;
            BarEditItemIndex2.Edit = RepositoryItemGridLookUpEditIndex2;
            BarEditItemIndex3.Edit = RepositoryItemGridLookUpEditIndex3;
            BarEditItemIndex4.Edit = RepositoryItemGridLookUpEditIndex4;
            BarEditItemIndex5.Edit = RepositoryItemGridLookUpEditIndex5;
            BarEditItemIndex6.Edit = RepositoryItemGridLookUpEditIndex6;
            BarEditItemVorgangZuständig.Edit = RepositoryItemGridLookUpEditZuständig;
            BarButtonItemAddressbookSelectionApply.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            BarButtonItemProcessStart.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            BarButtonItemShowMailMergeContacts.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            BarButtonItemCleanUPContactIDs.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            ApplicationMenu1.Ribbon = RibbonControl1;
            PopupMenuNewMail.Ribbon = RibbonControl1;
            PopupMenuContacts.Ribbon = RibbonControl1;
            ArchiveExportFoldersPopupMenu.Ribbon = RibbonControl1;
            ArchiveMoveActivitiesPopupMenu.Ribbon = RibbonControl1;
            PopupMenuShowWV.Ribbon = RibbonControl1;
            PopupMenuActivities.Ribbon = RibbonControl1;
            PopupMenuRefresh.Ribbon = RibbonControl1;
            PopupMenuOther.Ribbon = RibbonControl1;
            PopupMenuOutlookFolderConfigTasks.Ribbon = RibbonControl1;
            PopupMenuOutlookFolderConfigContacts.Ribbon = RibbonControl1;
            PopupMenuAppointments.Ribbon = RibbonControl1;
            PopupMenuTemplatesDocs.Ribbon = RibbonControl1;
            PopupMenuTemplatesMailMerge.Ribbon = RibbonControl1;
            // The drop-down buttons open their menus: templates, mail copies, refresh, archive folders.
            DropDown(BarButtonItemNewDocument, PopupMenuTemplatesDocs);
            DropDown(BarButtonItemMailMerge, PopupMenuTemplatesMailMerge);
            DropDown(BarButtonItemNewMail, PopupMenuNewMail);
            DropDown(BarButtonItemRefresh, PopupMenuRefresh);
            DropDown(BarButtonItemArchiveExport, ArchiveExportFoldersPopupMenu);
            DropDown(BarButtonItemMoveActivities, ArchiveMoveActivitiesPopupMenu);
            BarButtonItemRefresh.ActAsDropDown = BarButtonItemNewDocument.ActAsDropDown = BarButtonItemMailMerge.ActAsDropDown = true;
            BarButtonItemArchiveExport.ActAsDropDown = BarButtonItemMoveActivities.ActAsDropDown = true;
            RibbonStatusBar1.Ribbon = RibbonControl1;
            Controls.Add(RibbonStatusBar1);
            StatusBar = RibbonStatusBar1;
            // The lists' panels: views at the left, the reading pane and preview at the right, the related activities and the document search below.
            DockManager1.Form = this;
            DockPanelAnsichten.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            DockPanelLesebereich.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right;
            DockPanelPreview.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right;
            DockPanelTasksCompany.Dock = DevExpress.XtraBars.Docking.DockingStyle.Bottom;
            DockPanelTasksAP.Dock = DevExpress.XtraBars.Docking.DockingStyle.Bottom;
            DockPanelTasksFolge.Dock = DevExpress.XtraBars.Docking.DockingStyle.Bottom;
            DockPanelSearch.Dock = DevExpress.XtraBars.Docking.DockingStyle.Bottom;
            DockPanelAnsichten.Text = "Ansichten";
            DockPanelLesebereich.Text = "Lesebereich";
            DockPanelPreview.Text = "Vorschau";
            DockPanelTasksCompany.Text = "Vorgänge der Firma";
            DockPanelTasksAP.Text = "Vorgänge des Ansprechpartners";
            DockPanelTasksFolge.Text = "Folgevorgänge";
            DockPanelSearch.Text = txtbtnSearch1;
            DockPanelLesebereich.Width = DockPanelPreview.Width = 320;
            DockPanelTasksCompany.Height = DockPanelTasksAP.Height = DockPanelTasksFolge.Height = DockPanelSearch.Height = 180;
            DockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { DockPanelAnsichten, DockPanelLesebereich, DockPanelPreview, DockPanelTasksCompany, DockPanelTasksAP, DockPanelTasksFolge, DockPanelSearch });
            DockPanelAnsichten.Controls.Add(DockPanel1_Container);
            DockPanelLesebereich.Controls.Add(ControlContainer1);
            DockPanelTasksCompany.Controls.Add(ControlContainer3);
            DockPanelTasksAP.Controls.Add(ControlContainer4);
            DockPanelSearch.Controls.Add(ControlContainer2);
            DockPanelPreview.Controls.Add(ControlContainer5);
            DockPanelTasksFolge.Controls.Add(ControlContainer6);
            foreach (var container in new System.Windows.Forms.Control[] { DockPanel1_Container, ControlContainer1, ControlContainer2, ControlContainer3, ControlContainer4, ControlContainer5, ControlContainer6 })
            {
                container.Dock = System.Windows.Forms.DockStyle.Fill;
                container.BringToFront();
            }
            DocumentManager1.View = NoDocumentsView1;
            DocumentManager1.ViewCollection.Add(NoDocumentsView1);
            DocumentManager1.ViewCollection.Add(TabbedView1);
            // The views are named: each keeps its layout in a file of its own name.
            GridViewMain.Name = "GridViewMain";
            GridViewSearch.Name = "GridViewSearch";
            GridViewAPI.Name = "GridViewAPI";
            ActivityEntriesGridView.Name = "ActivityEntriesGridView";
            GridControlMain.MainView = GridViewMain;
            GridControlMain.ViewCollection.Add(GridViewMain);
            GridControlSearch.MainView = GridViewSearch;
            GridControlSearch.ViewCollection.Add(GridViewSearch);
            ActivityEntriesGridControl.MainView = ActivityEntriesGridView;
            ActivityEntriesGridControl.ViewCollection.Add(ActivityEntriesGridView);
            // The columns of each grid: the main grid's (a view's layout shows those it names), the entries', the document search's.
            Column(GridViewMain, colFileAs, "FileAs", "Speichern unter", true);
            Column(GridViewMain, colCompanyName, "CompanyName", "Firma", true);
            Column(GridViewMain, colFullName, "FullName", "Name", true);
            Column(GridViewMain, colSubject, "Subject", "Betreff", true);
            Column(GridViewMain, colFirstName, "FirstName", "Vorname");
            Column(GridViewMain, colLastName, "LastName", "Nachname");
            Column(GridViewMain, colDepartment, "Department", "Abteilung");
            Column(GridViewMain, colStartDate, "StartDate", "");
            Column(GridViewMain, colDueDate, "DueDate", "");
            Column(GridViewMain, colImportance, "Importance", "Wichtigkeit");
            Column(GridViewMain, colVorgangZustaendig, "VorgangZustaendig", "Zuständig");
            Column(GridViewMain, colStatus, "OIStatus", "Status");
            Column(GridViewMain, colStatusOL, "Status", "Status (Outlook)");
            Column(GridViewMain, colSeminarNr, "SeminarNr", "Seminar-Nr.");
            Column(GridViewMain, colVorgangID, "VorgangID", "Folgevorgang-ID");
            Column(GridViewMain, colConversationTopic, "ConversationTopic", "Unterhaltung");
            Column(GridViewMain, colCategories, "Categories", "Kategorien");
            Column(GridViewMain, colIndex1, "Index1", "Index 1");
            Column(GridViewMain, colIndex2, "Index2", "Index 2");
            Column(GridViewMain, colIndex3, "Index3", "Index 3");
            Column(GridViewMain, colIndex4, "Index4", "Index 4");
            Column(GridViewMain, colIndex5, "Index5", "Index 5");
            Column(GridViewMain, colIndex6, "Index6", "Index 6");
            Column(GridViewMain, colFolderName, "FolderName", "Ordner");
            Column(GridViewMain, colFolderPath, "FolderPath", "Ordnerpfad");
            Column(GridViewMain, colCreationTime, "CreationTime", "Erstellt");
            Column(GridViewMain, colLastModificationTime, "LastModificationTime", "Geändert");
            Column(GridViewMain, colBirthday, "Birthday", "Geburtstag");
            Column(GridViewMain, colBusiness2TelephoneNumber, "Business2TelephoneNumber", "Telefon 2");
            Column(GridViewMain, colNickname, "Nickname", "Spitzname");
            Column(GridViewMain, colHobby, "Hobby", "Hobby");
            Column(GridViewMain, colReferredBy, "ReferredBy", "Empfohlen von");
            Column(GridViewMain, colSelectedMailingAddress, "SelectedMailingAddress", "Postanschrift");
            Column(GridViewMain, colMailMergeType, "MailMergeType", "Serienbrief-Art");
            Column(GridViewMain, colIsUnderage, "IsUnderage", "Minderjährig");
            Column(GridViewMain, colSeminarName, "SeminarName", "Seminar");
            Column(GridViewMain, colSeminarDatum, "SeminarDatum", "Seminardatum");
            Column(GridViewMain, colSeminarBeginn, "SeminarBeginn", "Beginn");
            Column(GridViewMain, colSeminarEnde, "SeminarEnde", "Ende");
            Column(GridViewMain, colSeminarOrt, "SeminarOrt", "Ort");
            Column(GridViewMain, colSeminarTrainer, "SeminarTrainer", "Trainer");
            Column(GridViewMain, colSeminarZugesagt, "SeminarZugesagt", "Zugesagt");
            Column(GridViewMain, colSeminarZugesagtAm, "SeminarZugesagtAm", "Zugesagt am");
            Column(GridViewMain, colSeminarStornoBis, "SeminarStornoBis", "Storno bis");
            Column(GridViewMain, colSeminarTeilnehmerliste, "SeminarTeilnehmerliste", "Teilnehmerliste");
            Column(GridViewMain, colSeminarTeilgenommen, "SeminarTeilgenommen", "Teilgenommen");
            Column(GridViewMain, colSeminarRechnungFaellig, "SeminarRechnungFaellig", "Rechnung fällig");
            Column(GridViewMain, colSeminarRechnungsdatum, "SeminarRechnungsdatum", "Rechnungsdatum");
            Column(GridViewMain, colSeminarBezahlt, "SeminarBezahlt", "Bezahlt");
            Column(GridViewMain, colSeminarRechnungBezahltAm, "SeminarRechnungBezahltAm", "Bezahlt am");
            Column(GridViewMain, colSeminarDauer, "SeminarDauer", "Dauer");
            Column(GridViewMain, colSeminarGebuehr, "SeminarGebuehr", "Gebühr");
            Column(GridViewMain, colSeminarKurzBeschr, "SeminarKurzBeschr", "Kurzbeschreibung");
            Column(GridViewMain, colSeminarStornoGebuehr, "SeminarStornoGebuehr", "Stornogebühr");
            Column(GridViewMain, colSeminarNotiz, "SeminarNotiz", "Notiz");
            Column(GridViewMain, colIsConferenceMaster, "IsConferenceMaster", "Hauptvorgang");
            Column(GridViewMain, colOIContactID, "OIContactID", "Kontakt-ID");
            Column(GridViewMain, colOITaskID, "OITaskID", "Vorgangs-ID");
            Column(GridViewMain, colEntryID, "EntryID", "EntryID");
            Column(GridViewMain, colOid, "Oid", "Oid");
            Column(GridViewMain, colSelection, "Selection", "Auswahl");
            Column(GridViewMain, colVerteilerCompanyNames, "VerteilerCompanyNames", "Verteiler Firmen");
            Column(GridViewMain, colVerteilerNames, "VerteilerNames", "Verteiler Namen");
            Column(GridViewMain, colVerteilerEmailAddresses, "VerteilerEmailAddresses", "Verteiler E-Mails");
            Column(GridViewMain, colVerteilerFileAs, "VerteilerFileAs", "Verteiler Speichern unter");
            Column(GridViewMain, colVerteilerContactIDs, "VerteilerContactIDs", "Verteiler Kontakt-IDs");
            Column(GridViewMain, colVerteilerCategories, "VerteilerCategories", "Verteiler Kategorien");
            Column(GridViewMain, colVerteilerIntern, "VerteilerInternString", "Verteiler Intern");
            Column(GridViewMain, colCustomerID, "CustomerID", "Kundennummer");
            Column(GridViewMain, colReminderTime, "ReminderTime", "Erinnerungszeit");
            Column(GridViewMain, colOICreationTime, "OICreationTime", "Angelegt am");
            Column(GridViewMain, colOICreator, "OICreator", "Angelegt von");
            Column(GridViewMain, colOIChangedBy, "OIChangedBy", "Geändert von");
            Column(GridViewMain, colOIChangedTime, "OIChangedTime", "Geändert am");
            Column(GridViewMain, colLastContactTime, "LastContactTime", "Letzter Kontakt");
            Column(GridViewMain, colDateCompleted, "DateCompleted", "Erledigt am");
            Column(GridViewMain, colLastDateAppointment, "LastDateAppointment", "Letzter Termin");
            Column(GridViewMain, colLastDateDocument, "LastDateDocument", "Letztes Dokument / E-Mail");
            Column(GridViewMain, colLastDatePhoneCall, "LastDatePhoneCall", "Letzter Anruf");
            Column(GridViewMain, colDeadline, "Deadline", "Deadline");
            Column(GridViewMain, colDeadlineCompositor, "DeadlineCompositor", "Deadline Aufnehmer");
            Column(GridViewMain, colInitials, "Initials", "Initialen");
            Column(GridViewMain, colResourcesPlanned, "ResourcesPlanned", "Geplante Ressourcen");
            Column(ActivityEntriesGridView, colEntryDate, "EntryDate", "Datum", true);
            Column(ActivityEntriesGridView, colType, "Type", "Typ", true);
            Column(ActivityEntriesGridView, colDirection, "Direction", "Richtung", true);
            Column(ActivityEntriesGridView, colEntrySubject, "Subject", "Betreff", true);
            Column(ActivityEntriesGridView, colUser, "User", "Benutzer", true);
            Column(ActivityEntriesGridView, colText, "Text", "Text");
            Column(ActivityEntriesGridView, colEntryCreationTime, "CreationTime", "Erstellt");
            Column(ActivityEntriesGridView, colSendAsAttachment, "SendAsAttachment", "Als Anhang");
            Column(ActivityEntriesGridView, colFilePath, "FilePath", "Datei");
            Column(ActivityEntriesGridView, colFilePathExport, "FilePathExport", "Exportpfad");
            Column(ActivityEntriesGridView, colHasAttachment, "HasAttachment", "Anhang");
            Column(ActivityEntriesGridView, ColMarked, "Marked", "Markiert");
            Column(ActivityEntriesGridView, colElledexID, "ElledexID", "Elledex-ID");
            Column(ActivityEntriesGridView, colEntryMailTo, "EntryMailTo", "An");
            Column(ActivityEntriesGridView, colEntryMailCC, "EntryMailCC", "Cc");
            Column(ActivityEntriesGridView, colEntryMailBCC, "EntryMailBCC", "Bcc");
            Column(ActivityEntriesGridView, colFrom, "From", "Von");
            Column(ActivityEntriesGridView, colRecieveDate, "RecieveDate", "Empfangen");
            Column(GridViewSearch, colDocTypeIcon, "DocTypeIcon", "", true);
            Column(GridViewSearch, colName, "Name", "Name", true);
            Column(GridViewSearch, colPath, "Path", "Pfad", true);
            Column(GridViewSearch, colDateModified, "DateModified", "Geändert", true);
            Column(GridViewSearch, colFileExtension, "FileExtension", "Typ");
            Column(GridViewSearch, colDateCreated, "DateCreated", "Erstellt");
            Column(GridViewSearch, colDateCreatedExpression, "DateCreatedExpression", "Erstellt");
            Column(GridViewSearch, colDateModifiedExpression, "DateModifiedExpression", "Geändert");
            Column(GridViewSearch, colMsgClass, "MsgClass", "Nachrichtenklasse");
            Column(GridViewSearch, colDateReceivedExpression, "DateReceivedExpression", "Empfangen");
            Column(GridViewSearch, colDateSentExpression, "DateSentExpression", "Gesendet");
            Column(GridViewSearch, colDateReceived, "DateReceived", "Empfangen");
            Column(GridViewSearch, colDateSent, "DateSent", "Gesendet");
            Column(GridViewSearch, colMessageFromName, "MessageFromName", "Von");
            Column(GridViewSearch, colMessageFromAddress, "MessageFromAddress", "Von (Adresse)");
            Column(GridViewSearch, colMessageToName, "MessageToName", "An");
            Column(GridViewSearch, colMessageToAddress, "MessageToAddress", "An (Adresse)");
            Column(GridViewSearch, colFromName, "FromName", "Absender");
            Column(GridViewSearch, colKeyword, "Keyword", "Stichwörter");
            Column(GridViewSearch, colComment, "Comment", "Kommentar");
            Column(GridViewAPI, GridColumnAPIViewExtensionIcon, "ExtensionIcon", "", true);
            Column(GridViewAPI, GridColumnAPIViewFileName, "FileName", "Name", true);
            Column(GridViewAPI, GridColumnAPIViewFolderName, "FolderName", "Ordner", true);
            Column(GridViewAPI, GridColumnAPIViewDateModified, "DateModified", "Geändert", true);
            Column(GridViewAPI, GridColumnAPIViewExtension, "Extension", "Typ");
            Column(GridViewAPI, GridColumnAPIViewDateCreated, "DateCreated", "Erstellt");
            Column(GridViewAPI, GridColumnAPIViewFilePath, "FilePath", "Pfad");
            Column(GridViewAPI, colIndex, "Index", "Index");
            Column(ActivityEntriesGridView, GridColumn1, "", "");
            Column(ActivityEntriesGridView, GridColumn6, "", "");
            Column(ActivityEntriesGridView, GridColumn7, "", "");
            Column(ActivityEntriesGridView, GridColumn8, "", "");
            Column(ActivityEntriesGridView, GridColumn9, "", "");
            Column(ActivityEntriesGridView, GridColumn10, "", "");
            Column(ActivityEntriesGridView, GridColumn11, "", "");
            Column(ActivityEntriesGridView, GridColumn12, "", "");
            NavBarControl1.Groups.Add(NavBarGroupAnsichten);
            NavBarControl1.Groups.Add(NavBarGroupAnsichtenUser);
            NavBarControl1.Groups.Add(NavBarGroupActions);
            // A click selects the view's link: the view commands act on NavBarControl1.SelectedLink.
            NavBarControl1.LinkSelectionMode = DevExpress.XtraNavBar.LinkSelectionModeType.OneInGroup;
            NavBarGroupAnsichten.Caption = "Ansichten";
            NavBarGroupAnsichten.Expanded = true;
            NavBarGroupAnsichtenUser.Caption = "Meine Ansichten";
            NavBarGroupAnsichtenUser.Expanded = true;
            // The view commands stand in the nav bar's own group below the views.
            NavBarGroupActions.Caption = "Aktionen";
            NavBarGroupActions.Expanded = true;
            NavBarGroupActions.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer;
            NavBarGroupActions.ControlContainer = NavBarGroupControlContainer1;
            NavBarGroupControlContainer1.Height = 4 * 28;
            NavBarGroupControlContainer1.MinimumSize = new System.Drawing.Size(170, 0);
            cmdNeueAnsicht.Text = "Neue Ansicht";
            cmdAktuelleAnsichSpeichern.Text = "Ansicht speichern";
            cmdAnsichtUmbennen.Text = "Ansicht umbenennen";
            cmdAnsichtLoeschen.Text = "Ansicht löschen";
            // SpeicherAnsicht tells the four buttons apart by their names.
            cmdNeueAnsicht.Name = "cmdNeueAnsicht";
            cmdAktuelleAnsichSpeichern.Name = "cmdAktuelleAnsichSpeichern";
            cmdAnsichtUmbennen.Name = "cmdAnsichtUmbennen";
            cmdAnsichtLoeschen.Name = "cmdAnsichtLoeschen";
            foreach (var button in new[] { cmdAnsichtLoeschen, cmdAnsichtUmbennen, cmdAktuelleAnsichSpeichern, cmdNeueAnsicht })
            {
                button.Dock = System.Windows.Forms.DockStyle.Top;
                button.Height = 26;
                NavBarGroupControlContainer1.Controls.Add(button);
            }
            ContextMenuStripSearch.Items.Add(ToolStripMenuItemTask);
            ContextMenuStripSearch.Items.Add(ToolStripMenuItemTaskOpen);
            ContextMenuStripSearch.Items.Add(ToolStripSeparator5);
            ContextMenuStripSearch.Items.Add(ToolStripMenuItemNewTask);
            ContextMenuStripSearch.Items.Add(ToolStripSeparatorTaskFindOpen);
            ContextMenuStripSearch.Items.Add(ToolStripMenuItemTaskFindOpen);
            ContextMenuStripSearch.Items.Add(ToolStripMenuItemNewEMail);
            ContextMenuStripSearch.Items.Add(ToolStripSeparator2);
            ContextMenuStripSearch.Items.Add(ToolStripSeparator1);
            ContextMenuStripSearch.Items.Add(ToolStripMenuItemOrdnerÖffnen);
            ContextMenuStripSearch.Items.Add(ToolStripMenuItemOpenWithAPI);
            ContextMenuStripSearch.Items.Add(ToolStripMenuItemOpeninWindreamDocview);
            ToolStripMenuItemTask.Text = "Vorgang";
            ToolStripMenuItemTaskOpen.Text = "Vorgang öffnen";
            ToolStripMenuItemNewTask.Text = "Neuer Vorgang mit dem Dokument";
            ToolStripMenuItemTaskFindOpen.Text = "Vorgang suchen und öffnen";
            ToolStripMenuItemNewEMail.Text = "Neue E-Mail mit dem Dokument";
            ToolStripMenuItemOrdnerÖffnen.Text = "Ordner öffnen";
            ToolStripMenuItemOpenWithAPI.Text = "Mit Docview öffnen";
            ToolStripMenuItemOpeninWindreamDocview.Text = "In windream öffnen";
            GridControlSearch.ContextMenuStrip = ContextMenuStripSearch;
            Controls.Add(GridControlMain);
            GridControlMain.Dock = System.Windows.Forms.DockStyle.Fill;
            GridControlMain.BringToFront();
            DockPanel1_Container.Controls.Add(NavBarControl1);
            NavBarControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            // Lesebereich: the focused activity's entries above the focused item's text.
            ControlContainer1.Controls.Add(RichTextBoxLesebereich);
            RichTextBoxLesebereich.Dock = System.Windows.Forms.DockStyle.Fill;
            RichTextBoxLesebereich.ReadOnly = true;
            ControlContainer1.Controls.Add(ActivityEntriesGridControl);
            ActivityEntriesGridControl.Dock = System.Windows.Forms.DockStyle.Top;
            ActivityEntriesGridControl.Height = 220;
            ActivityEntriesGridControl.DataSource = ActivityEntriesBindingSource;
            // Suche: the search line, its folder filter and options, the documents found.
            ControlContainer2.Controls.Add(GridControlSearch);
            GridControlSearch.Dock = System.Windows.Forms.DockStyle.Fill;
            ControlContainer2.Controls.Add(gpSearch);
            gpSearch.Dock = System.Windows.Forms.DockStyle.Top;
            gpSearch.Height = 56;
            gpSearch.Text = txtbtnSearch1;
            var searchLine = new System.Windows.Forms.FlowLayoutPanel { Dock = System.Windows.Forms.DockStyle.Fill, WrapContents = false };
            gpSearch.Controls.Add(searchLine);
            txtSearch.Width = 220;
            btnSearch.Text = txtbtnSearch1;
            LabelControlSearchPathFilter.Text = "Ordner:";
            cboSearchPathFilter.Width = 200;
            CheckEditSearchOnlyOIDocs.Properties.Caption = "Nur Elledex-Dokumente";
            CheckEditSearchFulltext.Properties.Caption = "Volltext";
            CheckEditSearchAdditionalProterties.Properties.Caption = "Indizes durchsuchen";
            SimpleButtonSearchResetFilter.Text = "Filter zurücksetzen";
            foreach (var control in new System.Windows.Forms.Control[] { txtSearch, btnSearch, LabelControlSearchPathFilter, cboSearchPathFilter, CheckEditSearchOnlyOIDocs, CheckEditSearchFulltext, CheckEditSearchAdditionalProterties, SimpleButtonSearchResetFilter })
            {
                control.AutoSize = control is DevExpress.XtraEditors.CheckEdit || control is DevExpress.XtraEditors.SimpleButton || control is DevExpress.XtraEditors.DropDownButton || control.AutoSize;
                searchLine.Controls.Add(control);
            }
            ControlContainer3.Controls.Add(TaskViewCompany);
            TaskViewCompany.Dock = System.Windows.Forms.DockStyle.Fill;
            ControlContainer4.Controls.Add(TaskViewAp);
            TaskViewAp.Dock = System.Windows.Forms.DockStyle.Fill;
            ControlContainer5.Controls.Add(PreviewControl1);
            PreviewControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            ControlContainer6.Controls.Add(TaskViewFolge);
            TaskViewFolge.Dock = System.Windows.Forms.DockStyle.Fill;
            RepositoryItemButtonEdit.Visible = false;
            Controls.Add(RepositoryItemButtonEdit);
            BarButtonItemPrint.ItemClick += BarButtonItemPrint_ItemClick;
            BarButtonItemRefresh.ItemClick += BarButtonItemRefresh_ItemClick;
            BarButtonItemOpenRessourcePlaning.ItemClick += BarButtonItemOpenRessourcePlaning_ItemClick;
            BarButtonItemSendStatusMails.ItemClick += BarButtonItemSendStatusMails_ItemClick;
            BarButtonItemShowActivityAppointments.ItemClick += BarButtonItemShowActivityAppointments_ItemClick;
            BarCheckItemGridBandedRows.CheckedChanged += BarCheckItemGridBandedRows_CheckedChanged;
            RepositoryItemSearchControl1.ButtonClick += RepositoryItemSearchControl1_ButtonClick;
            RepositoryItemSearchControl1.EditValueChanged += RepositoryItemSearchControl1_EditValueChanged;
            FormClosing += frmViews_FormClosing;
            BarButtonItemAddEnriesToSelectedActivities.ItemClick += BarButtonItemAddEnriesToSelectedActivities_ItemClick;
            Activated += frmViews_Activated;
            Load += frmViews_Load;
            Shown += frmViews_Shown;

            Name = "ViewsForm";
            ClientSize = new System.Drawing.Size(1400, 850);
        }
    }
}
