using System;

namespace Elledex.Forms
{
    public partial class AppointmentViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(AppointmentViewsForm));
            colDuration = new DevExpress.XtraGrid.Columns.GridColumn();
            colTerminDifferenz = new DevExpress.XtraGrid.Columns.GridColumn();
            colKostenGesamt = new DevExpress.XtraGrid.Columns.GridColumn();
            colTerminAbrechnungsStatus = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemComboBoxAbrechnungsstatus = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            RepositoryItemRadioGroup1 = new DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup();
            RibbonControl = new DevExpress.XtraBars.Ribbon.RibbonControl();
            ApplicationMenu1 = new DevExpress.XtraBars.Ribbon.ApplicationMenu(components);
            BarButtonItemExportExcel = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemOpenReport = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemOpenDesigner = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemAddUnboundCollumn = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemShowMasterData = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemShowUserConfig = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemShowConfig = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemSupportanfrage = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemFernwartung = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemCheckUpdate = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemInfo = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemCloseApp = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemClose = new DevExpress.XtraBars.BarButtonItem();
            BarEditItemStart = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemDateEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            BarEditItemEnd = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemDateEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            BarButtonItemResetDateFilter = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemFilterDateLast4Weeks = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemFilterDateThisMonth = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemDateFilter = new DevExpress.XtraBars.BarButtonItem();
            BarEditItemFilterIndex = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemCheckedComboBoxEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit();
            BarButtonItemRefresh = new DevExpress.XtraBars.BarButtonItem();
            PopupMenuRefresh = new DevExpress.XtraBars.PopupMenu(components);
            BarButtonItemReloadAppointments = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemReloadAllAppointments = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemAuswertung = new DevExpress.XtraBars.BarButtonItem();
            PopupmenuSelectReport = new DevExpress.XtraBars.PopupMenu(components);
            BarButtonItemMarkBezahlt = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemMarkAbgerechnetDropDown = new DevExpress.XtraBars.BarButtonItem();
            PopupMenuMarkDropdown = new DevExpress.XtraBars.PopupMenu(components);
            BarButtonItemMarkOffen = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemMarkFreigegeben = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemMarkStorno = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItem1 = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItemResetAllFilter = new DevExpress.XtraBars.BarButtonItem();
            BarEditItemMarquee = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemMarqueeProgressBar1 = new DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar();
            BarButtonItemFilterDateLastMonth = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemFilterDateLastQuartal = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemFilterDateCurrentQuartal = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemFilterDateLastYear = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemFilterDateCurrentYear = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemTA = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemZN = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemTAZN = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemAll = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItemsCount = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItemImportAppointments = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemProcessStartExport = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemOutlook = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemDashboard = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemContacts = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemTasks = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemWV = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemResetDesign = new DevExpress.XtraBars.BarButtonItem();
            BarEditItemProgressBar = new DevExpress.XtraBars.BarEditItem();
            RepositoryItemProgressBar2 = new DevExpress.XtraEditors.Repository.RepositoryItemProgressBar();
            BarButtonItemOpenActivity = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemOpenContact = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemProcessStartActivity = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemProcessStartContact = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemAddToTask = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemShowMyAppointments = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemHelpTimeMassenauswertung = new DevExpress.XtraBars.BarButtonItem();
            RibbonPageReport = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroupAuswertung = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroupZeitraum = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroupOther = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroupShow = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroupReload = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroup1 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RepositoryItemComboBoxAddReport = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            RepositoryItemCheckedComboBoxEditSelectReport = new DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit();
            RepositoryItemComboBoxOpenDesigner = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            RepositoryItemSpinEditReportSelection = new DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit();
            RepositoryItemComboBoxReportSelection = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            RepositoryItemProgressBar1 = new DevExpress.XtraEditors.Repository.RepositoryItemProgressBar();
            RibbonStatusBar = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            GridControlAppointment = new DevExpress.XtraGrid.GridControl();
            RealTimeSource1 = new DevExpress.Data.RealTimeSource();
            GridViewTermine = new DevExpress.XtraGrid.Views.Grid.GridView();
            colEntryID = new DevExpress.XtraGrid.Columns.GridColumn();
            colSubject = new DevExpress.XtraGrid.Columns.GridColumn();
            colCompanyName = new DevExpress.XtraGrid.Columns.GridColumn();
            colDepartment = new DevExpress.XtraGrid.Columns.GridColumn();
            colOfficeLocation = new DevExpress.XtraGrid.Columns.GridColumn();
            colLocation = new DevExpress.XtraGrid.Columns.GridColumn();
            colStart = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemDateEdit3 = new DevExpress.XtraEditors.Repository.RepositoryItemDateEdit();
            colEnd = new DevExpress.XtraGrid.Columns.GridColumn();
            colTerminIntern = new DevExpress.XtraGrid.Columns.GridColumn();
            colTerminFahrzeit = new DevExpress.XtraGrid.Columns.GridColumn();
            colTerminKm = new DevExpress.XtraGrid.Columns.GridColumn();
            colTerminKostenh = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemTextEditKosten = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            colTerminKostenKm = new DevExpress.XtraGrid.Columns.GridColumn();
            colTerminRabatt = new DevExpress.XtraGrid.Columns.GridColumn();
            colTerminTaetigkeit = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemComboBoxTätigkeit = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            colTerminKostensatz = new DevExpress.XtraGrid.Columns.GridColumn();
            colTerminKostensatzIntern = new DevExpress.XtraGrid.Columns.GridColumn();
            colTerminKostensatzMA = new DevExpress.XtraGrid.Columns.GridColumn();
            colVorgangZustaendig = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemComboBoxZuständig = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            colVorgangBetreff = new DevExpress.XtraGrid.Columns.GridColumn();
            colSpesen = new DevExpress.XtraGrid.Columns.GridColumn();
            colSpesenTextKurz = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemMemoEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            colTerminText = new DevExpress.XtraGrid.Columns.GridColumn();
            colFullName = new DevExpress.XtraGrid.Columns.GridColumn();
            colFirstName = new DevExpress.XtraGrid.Columns.GridColumn();
            colLastName = new DevExpress.XtraGrid.Columns.GridColumn();
            colIndex1 = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemComboBoxIndex1 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            colIndex2 = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemComboBoxIndex2 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            colIndex3 = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemComboBoxIndex3 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            colIndex4 = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemComboBoxIndex4 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            colIndex5 = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemComboBoxIndex5 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            colIndex6 = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemComboBoxIndex6 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            colTerminType = new DevExpress.XtraGrid.Columns.GridColumn();
            RepositoryItemComboBoxTyp = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            colOITaskID = new DevExpress.XtraGrid.Columns.GridColumn();
            colOIAppointmentID = new DevExpress.XtraGrid.Columns.GridColumn();
            colCategories = new DevExpress.XtraGrid.Columns.GridColumn();
            colBusyStatus = new DevExpress.XtraGrid.Columns.GridColumn();
            colAllDayEvent = new DevExpress.XtraGrid.Columns.GridColumn();
            colLabel = new DevExpress.XtraGrid.Columns.GridColumn();
            colFolderPathName = new DevExpress.XtraGrid.Columns.GridColumn();
            colMailingAddressCity = new DevExpress.XtraGrid.Columns.GridColumn();
            colOIContactID = new DevExpress.XtraGrid.Columns.GridColumn();
            colDuration1 = new DevExpress.XtraGrid.Columns.GridColumn();
            colTerminDifferenz1 = new DevExpress.XtraGrid.Columns.GridColumn();
            colTerminFahrzeit1 = new DevExpress.XtraGrid.Columns.GridColumn();
            colFullLoaded = new DevExpress.XtraGrid.Columns.GridColumn();
            colKosten = new DevExpress.XtraGrid.Columns.GridColumn();
            colKostenHidden = new DevExpress.XtraGrid.Columns.GridColumn();
            colDauerEffektiv = new DevExpress.XtraGrid.Columns.GridColumn();
            colKSEffektiv = new DevExpress.XtraGrid.Columns.GridColumn();
            colKSEffektivHidden = new DevExpress.XtraGrid.Columns.GridColumn();
            colFahrkosten = new DevExpress.XtraGrid.Columns.GridColumn();
            colFahrkostenHidden = new DevExpress.XtraGrid.Columns.GridColumn();
            colKostenGesamtHidden = new DevExpress.XtraGrid.Columns.GridColumn();
            BarButtonItem1 = new DevExpress.XtraBars.BarButtonItem();
            PopupMenuActivityEntriesGridView = new DevExpress.XtraBars.PopupMenu(components);
            DockManager1 = new DevExpress.XtraBars.Docking.DockManager(components);
            hideContainerRight = new DevExpress.XtraBars.Docking.AutoHideContainer();
            DockPanelPreview = new DevExpress.XtraBars.Docking.DockPanel();
            DockPanel1_Container = new DevExpress.XtraBars.Docking.ControlContainer();
            PreviewControl1 = new Elledex.Forms.PreviewControl();
            DockPanelUserproperties = new DevExpress.XtraBars.Docking.DockPanel();
            ControlContainer2 = new DevExpress.XtraBars.Docking.ControlContainer();
            LayoutControlUserProperties = new DevExpress.XtraLayout.LayoutControl();
            LayoutControlGroupUserProperties = new DevExpress.XtraLayout.LayoutControlGroup();
            hideContainerLeft = new DevExpress.XtraBars.Docking.AutoHideContainer();
            DockPanelViews = new DevExpress.XtraBars.Docking.DockPanel();
            ControlContainer1 = new DevExpress.XtraBars.Docking.ControlContainer();
            NavBarControl1 = new DevExpress.XtraNavBar.NavBarControl();
            NavBarGroupAnsichten = new DevExpress.XtraNavBar.NavBarGroup();
            NavBarGroupControlContainer1 = new DevExpress.XtraNavBar.NavBarGroupControlContainer();
            cmdAnsichtLoeschen = new DevExpress.XtraEditors.SimpleButton();
            cmdNeueAnsicht = new DevExpress.XtraEditors.SimpleButton();
            cmdAktuelleAnsichSpeichern = new DevExpress.XtraEditors.SimpleButton();
            cmdAnsichtUmbennen = new DevExpress.XtraEditors.SimpleButton();
            NavBarGroupActions = new DevExpress.XtraNavBar.NavBarGroup();
            NavBarGroupAnsichtenUser = new DevExpress.XtraNavBar.NavBarGroup();
            ContainerFixComponent1 = new Elledex.VisualStudioHelper.ContainerFixComponent(components);
            PopupMenuGridViewTermine = new DevExpress.XtraBars.PopupMenu(components);
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxAbrechnungsstatus).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemRadioGroup1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RibbonControl).BeginInit();
            ((System.ComponentModel.ISupportInitialize)ApplicationMenu1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDateEdit1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDateEdit1.CalendarTimeProperties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDateEdit2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDateEdit2.CalendarTimeProperties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemCheckedComboBoxEdit1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PopupMenuRefresh).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PopupmenuSelectReport).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PopupMenuMarkDropdown).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemMarqueeProgressBar1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemProgressBar2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxAddReport).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemCheckedComboBoxEditSelectReport).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxOpenDesigner).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemSpinEditReportSelection).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxReportSelection).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemProgressBar1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)GridControlAppointment).BeginInit();
            ((System.ComponentModel.ISupportInitialize)GridViewTermine).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDateEdit3).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDateEdit3.CalendarTimeProperties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemTextEditKosten).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxTätigkeit).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxZuständig).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemMemoEdit1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxIndex1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxIndex2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxIndex3).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxIndex4).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxIndex5).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxIndex6).BeginInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxTyp).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PopupMenuActivityEntriesGridView).BeginInit();
            ((System.ComponentModel.ISupportInitialize)DockManager1).BeginInit();
            hideContainerRight.SuspendLayout();
            DockPanelPreview.SuspendLayout();
            DockPanel1_Container.SuspendLayout();
            DockPanelUserproperties.SuspendLayout();
            ControlContainer2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)LayoutControlUserProperties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlGroupUserProperties).BeginInit();
            hideContainerLeft.SuspendLayout();
            DockPanelViews.SuspendLayout();
            ControlContainer1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)NavBarControl1).BeginInit();
            NavBarControl1.SuspendLayout();
            NavBarGroupControlContainer1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)PopupMenuGridViewTermine).BeginInit();
            SuspendLayout();
            // 
            // colDuration
            // 
            colDuration.Caption = "Dauer (in min)";
            colDuration.FieldName = "DurationMinutes";
            colDuration.MinWidth = 13;
            colDuration.Name = "colDuration";
            colDuration.Visible = true;
            colDuration.VisibleIndex = 7;
            // 
            // colTerminDifferenz
            // 
            colTerminDifferenz.Caption = "Differenz (in min)";
            colTerminDifferenz.FieldName = "TerminDifferenzMinutes";
            colTerminDifferenz.MinWidth = 13;
            colTerminDifferenz.Name = "colTerminDifferenz";
            colTerminDifferenz.Visible = true;
            colTerminDifferenz.VisibleIndex = 8;
            colTerminDifferenz.Width = 65;
            // 
            // colKostenGesamt
            // 
            colKostenGesamt.Caption = "Kosten gesamt";
            colKostenGesamt.DisplayFormat.FormatString = "c";
            colKostenGesamt.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            colKostenGesamt.FieldName = "colKostenGesamt";
            colKostenGesamt.Name = "colKostenGesamt";
            colKostenGesamt.ShowUnboundExpressionMenu = true;
            colKostenGesamt.ToolTip = "Gesamtkosten für diesen Termin (Kosten incl. Rabatt + Fahrkosten + Spesen)";
            colKostenGesamt.UnboundExpression = "Iif([colKostenGesamtHidden] > 0, [colKostenGesamtHidden], null)";
            colKostenGesamt.UnboundType = DevExpress.Data.UnboundColumnType.Decimal;
            colKostenGesamt.Visible = true;
            colKostenGesamt.VisibleIndex = 6;
            colKostenGesamt.Width = 105;
            // 
            // colTerminAbrechnungsStatus
            // 
            colTerminAbrechnungsStatus.Caption = "Status";
            colTerminAbrechnungsStatus.ColumnEdit = RepositoryItemComboBoxAbrechnungsstatus;
            colTerminAbrechnungsStatus.FieldName = "TerminAbrechnungsStatus";
            colTerminAbrechnungsStatus.MinWidth = 13;
            colTerminAbrechnungsStatus.Name = "colTerminAbrechnungsStatus";
            colTerminAbrechnungsStatus.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colTerminAbrechnungsStatus.Visible = true;
            colTerminAbrechnungsStatus.VisibleIndex = 15;
            colTerminAbrechnungsStatus.Width = 93;
            // 
            // RepositoryItemComboBoxAbrechnungsstatus
            // 
            RepositoryItemComboBoxAbrechnungsstatus.AutoHeight = false;
            RepositoryItemComboBoxAbrechnungsstatus.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemComboBoxAbrechnungsstatus.Name = "RepositoryItemComboBoxAbrechnungsstatus";
            // 
            // RepositoryItemRadioGroup1
            // 
            RepositoryItemRadioGroup1.Columns = 1;
            RepositoryItemRadioGroup1.Name = "RepositoryItemRadioGroup1";
            // 
            // RibbonControl
            // 
            RibbonControl.ApplicationButtonDropDownControl = ApplicationMenu1;
            RibbonControl.ApplicationButtonText = "Datei";
            RibbonControl.AutoSizeItems = true;
            RibbonControl.ExpandCollapseItem.Id = 0;
            RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] { RibbonControl.ExpandCollapseItem, RibbonControl.SearchEditItem, BarEditItemStart, BarEditItemEnd, BarButtonItemResetDateFilter, BarButtonItemFilterDateLast4Weeks, BarButtonItemFilterDateThisMonth, BarButtonItemDateFilter, BarEditItemFilterIndex, BarButtonItemRefresh, BarButtonItemAuswertung, BarButtonItemMarkBezahlt, BarButtonItemMarkAbgerechnetDropDown, BarStaticItem1, BarButtonItemResetAllFilter, BarEditItemMarquee, BarButtonItemFilterDateLastMonth, BarButtonItemFilterDateLastQuartal, BarButtonItemFilterDateCurrentQuartal, BarButtonItemFilterDateLastYear, BarButtonItemFilterDateCurrentYear, BarButtonItemTA, BarButtonItemZN, BarButtonItemTAZN, BarButtonItemAll, BarStaticItemsCount, BarButtonItemOpenReport, BarButtonItemOpenDesigner, BarButtonItemImportAppointments, BarButtonItemExportExcel, BarButtonItemProcessStartExport, BarButtonItemMarkOffen, BarButtonItemMarkFreigegeben, BarButtonItemMarkStorno, BarButtonItemShowMasterData, BarButtonItemShowUserConfig, BarButtonItemShowConfig, BarButtonItemSupportanfrage, BarButtonItemFernwartung, BarButtonItemCheckUpdate, BarButtonItemInfo, BarButtonItemCloseApp, BarButtonItemClose, BarButtonItemOutlook, BarButtonItemDashboard, BarButtonItemContacts, BarButtonItemTasks, BarButtonItemWV, BarButtonItemAddUnboundCollumn, BarButtonItemResetDesign, BarButtonItemReloadAppointments, BarEditItemProgressBar, BarButtonItemReloadAllAppointments, BarButtonItemOpenActivity, BarButtonItemOpenContact, BarButtonItemProcessStartActivity, BarButtonItemProcessStartContact, BarButtonItemAddToTask, BarButtonItemShowMyAppointments, BarButtonItemHelpTimeMassenauswertung });
            RibbonControl.Location = new System.Drawing.Point(0, 0);
            RibbonControl.MaxItemId = 106;
            RibbonControl.Name = "RibbonControl";
            RibbonControl.OptionsTouch.ShowTouchUISelectorInQAT = true;
            RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] { RibbonPageReport });
            RibbonControl.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] { RepositoryItemDateEdit1, RepositoryItemDateEdit2, RepositoryItemCheckedComboBoxEdit1, RepositoryItemRadioGroup1, RepositoryItemMarqueeProgressBar1, RepositoryItemComboBoxAddReport, RepositoryItemCheckedComboBoxEditSelectReport, RepositoryItemComboBoxOpenDesigner, RepositoryItemSpinEditReportSelection, RepositoryItemComboBoxReportSelection, RepositoryItemProgressBar1, RepositoryItemProgressBar2 });
            RibbonControl.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office365;
            RibbonControl.Size = new System.Drawing.Size(1270, 158);
            RibbonControl.StatusBar = RibbonStatusBar;
            // 
            // ApplicationMenu1
            // 
            ApplicationMenu1.ItemLinks.Add(BarButtonItemExportExcel);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemOpenReport, true);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemOpenDesigner);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemAddUnboundCollumn, true);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemShowMasterData, true);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemShowUserConfig, true);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemShowConfig);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemSupportanfrage, true);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemFernwartung);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemCheckUpdate);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemInfo);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemCloseApp, true);
            ApplicationMenu1.ItemLinks.Add(BarButtonItemClose, true);
            ApplicationMenu1.Name = "ApplicationMenu1";
            ApplicationMenu1.Ribbon = RibbonControl;
            // 
            // BarButtonItemExportExcel
            // 
            BarButtonItemExportExcel.Caption = "Export Excel (Listenansicht)";
            BarButtonItemExportExcel.Id = 62;
            BarButtonItemExportExcel.ImageOptions.ImageUri.Uri = "ExportToXlsx";
            BarButtonItemExportExcel.Name = "BarButtonItemExportExcel";
            // 
            // BarButtonItemOpenReport
            // 
            BarButtonItemOpenReport.Caption = "Report auswählen / öffnen";
            BarButtonItemOpenReport.Id = 51;
            BarButtonItemOpenReport.ImageOptions.ImageUri.Uri = "Business_Report";
            BarButtonItemOpenReport.Name = "BarButtonItemOpenReport";
            // 
            // BarButtonItemOpenDesigner
            // 
            BarButtonItemOpenDesigner.Caption = "Report anpassen";
            BarButtonItemOpenDesigner.Id = 52;
            BarButtonItemOpenDesigner.ImageOptions.ImageUri.Uri = "Action_Report_ShowDesigner";
            BarButtonItemOpenDesigner.Name = "BarButtonItemOpenDesigner";
            // 
            // BarButtonItemAddUnboundCollumn
            // 
            BarButtonItemAddUnboundCollumn.Caption = "Spalte hinzufügen";
            BarButtonItemAddUnboundCollumn.Id = 88;
            BarButtonItemAddUnboundCollumn.ImageOptions.ImageUri.Uri = "AddColumn";
            BarButtonItemAddUnboundCollumn.Name = "BarButtonItemAddUnboundCollumn";
            // 
            // BarButtonItemShowMasterData
            // 
            BarButtonItemShowMasterData.Caption = "Stammdaten";
            BarButtonItemShowMasterData.Id = 71;
            BarButtonItemShowMasterData.ImageOptions.ImageUri.Uri = "AllowUsersToEditRanges";
            BarButtonItemShowMasterData.Name = "BarButtonItemShowMasterData";
            // 
            // BarButtonItemShowUserConfig
            // 
            BarButtonItemShowUserConfig.Caption = "Benutzer Konfiguration";
            BarButtonItemShowUserConfig.Id = 72;
            BarButtonItemShowUserConfig.ImageOptions.ImageUri.Uri = "Actions_Settings";
            BarButtonItemShowUserConfig.Name = "BarButtonItemShowUserConfig";
            // 
            // BarButtonItemShowConfig
            // 
            BarButtonItemShowConfig.Caption = "Globale Konfiguration";
            BarButtonItemShowConfig.Id = 73;
            BarButtonItemShowConfig.ImageOptions.ImageUri.Uri = "ViewSettings";
            BarButtonItemShowConfig.Name = "BarButtonItemShowConfig";
            // 
            // BarButtonItemSupportanfrage
            // 
            BarButtonItemSupportanfrage.Caption = "Supportanfrage";
            BarButtonItemSupportanfrage.Id = 74;
            BarButtonItemSupportanfrage.ImageOptions.ImageUri.Uri = "Support";
            BarButtonItemSupportanfrage.Name = "BarButtonItemSupportanfrage";
            // 
            // BarButtonItemFernwartung
            // 
            BarButtonItemFernwartung.Caption = "Fernwartung starten";
            BarButtonItemFernwartung.Id = 75;
            BarButtonItemFernwartung.ImageOptions.Image = My.Resources.Resources.pcvisit;
            BarButtonItemFernwartung.Name = "BarButtonItemFernwartung";
            // 
            // BarButtonItemCheckUpdate
            // 
            BarButtonItemCheckUpdate.Caption = "Auf Update prüfen";
            BarButtonItemCheckUpdate.Id = 76;
            BarButtonItemCheckUpdate.ImageOptions.Image = (System.Drawing.Image)My.Resources.Resources.cloud_arrow_down32;
            BarButtonItemCheckUpdate.Name = "BarButtonItemCheckUpdate";
            // 
            // BarButtonItemInfo
            // 
            BarButtonItemInfo.Caption = "Info";
            BarButtonItemInfo.Id = 77;
            BarButtonItemInfo.ImageOptions.ImageUri.Uri = "Actions_Info";
            BarButtonItemInfo.Name = "BarButtonItemInfo";
            // 
            // BarButtonItemCloseApp
            // 
            BarButtonItemCloseApp.Caption = "Elledex beenden";
            BarButtonItemCloseApp.Id = 78;
            BarButtonItemCloseApp.ImageOptions.ImageUri.Uri = "Action_Exit";
            BarButtonItemCloseApp.Name = "BarButtonItemCloseApp";
            // 
            // BarButtonItemClose
            // 
            BarButtonItemClose.Caption = "Schließen";
            BarButtonItemClose.Id = 79;
            BarButtonItemClose.ImageOptions.ImageUri.Uri = "Close";
            BarButtonItemClose.Name = "BarButtonItemClose";
            // 
            // BarEditItemStart
            // 
            BarEditItemStart.Caption = "vom:";
            BarEditItemStart.Edit = RepositoryItemDateEdit1;
            BarEditItemStart.EditWidth = 90;
            BarEditItemStart.Id = 3;
            BarEditItemStart.Name = "BarEditItemStart";
            // 
            // RepositoryItemDateEdit1
            // 
            RepositoryItemDateEdit1.AutoHeight = false;
            RepositoryItemDateEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton() });
            RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1";
            RepositoryItemDateEdit1.RowCount = 2;
            // 
            // BarEditItemEnd
            // 
            BarEditItemEnd.Caption = "bis:  ";
            BarEditItemEnd.Edit = RepositoryItemDateEdit2;
            BarEditItemEnd.EditWidth = 90;
            BarEditItemEnd.Id = 4;
            BarEditItemEnd.Name = "BarEditItemEnd";
            // 
            // RepositoryItemDateEdit2
            // 
            RepositoryItemDateEdit2.AutoHeight = false;
            RepositoryItemDateEdit2.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemDateEdit2.CalendarTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton() });
            RepositoryItemDateEdit2.Name = "RepositoryItemDateEdit2";
            RepositoryItemDateEdit2.RowCount = 2;
            // 
            // BarButtonItemResetDateFilter
            // 
            BarButtonItemResetDateFilter.Caption = "Filter deaktivieren";
            BarButtonItemResetDateFilter.Id = 5;
            BarButtonItemResetDateFilter.Name = "BarButtonItemResetDateFilter";
            // 
            // BarButtonItemFilterDateLast4Weeks
            // 
            BarButtonItemFilterDateLast4Weeks.Caption = "Letzten 4 Wochen";
            BarButtonItemFilterDateLast4Weeks.Id = 6;
            BarButtonItemFilterDateLast4Weeks.Name = "BarButtonItemFilterDateLast4Weeks";
            // 
            // BarButtonItemFilterDateThisMonth
            // 
            BarButtonItemFilterDateThisMonth.Caption = "Aktueller Monat";
            BarButtonItemFilterDateThisMonth.Id = 7;
            BarButtonItemFilterDateThisMonth.Name = "BarButtonItemFilterDateThisMonth";
            // 
            // BarButtonItemDateFilter
            // 
            BarButtonItemDateFilter.Caption = "something else";
            BarButtonItemDateFilter.Id = 8;
            BarButtonItemDateFilter.Name = "BarButtonItemDateFilter";
            // 
            // BarEditItemFilterIndex
            // 
            BarEditItemFilterIndex.Caption = "Index";
            BarEditItemFilterIndex.Edit = RepositoryItemCheckedComboBoxEdit1;
            BarEditItemFilterIndex.EditWidth = 105;
            BarEditItemFilterIndex.Id = 10;
            BarEditItemFilterIndex.Name = "BarEditItemFilterIndex";
            // 
            // RepositoryItemCheckedComboBoxEdit1
            // 
            RepositoryItemCheckedComboBoxEdit1.AutoHeight = false;
            RepositoryItemCheckedComboBoxEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemCheckedComboBoxEdit1.Name = "RepositoryItemCheckedComboBoxEdit1";
            // 
            // BarButtonItemRefresh
            // 
            BarButtonItemRefresh.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown;
            BarButtonItemRefresh.Caption = "Aktualisieren";
            BarButtonItemRefresh.DropDownControl = PopupMenuRefresh;
            BarButtonItemRefresh.Id = 11;
            BarButtonItemRefresh.ImageOptions.LargeImageIndex = 1;
            BarButtonItemRefresh.ImageOptions.SvgImage = My.Resources.Resources.Refresh;
            BarButtonItemRefresh.Name = "BarButtonItemRefresh";
            // 
            // PopupMenuRefresh
            // 
            PopupMenuRefresh.ItemLinks.Add(BarButtonItemReloadAppointments);
            PopupMenuRefresh.ItemLinks.Add(BarButtonItemReloadAllAppointments, true);
            PopupMenuRefresh.Name = "PopupMenuRefresh";
            PopupMenuRefresh.Ribbon = RibbonControl;
            // 
            // BarButtonItemReloadAppointments
            // 
            BarButtonItemReloadAppointments.Caption = "Termine neu einlesen";
            BarButtonItemReloadAppointments.Id = 94;
            BarButtonItemReloadAppointments.Name = "BarButtonItemReloadAppointments";
            var superToolTip = new DevExpress.Utils.SuperToolTip();
            var toolTipItem = new DevExpress.Utils.ToolTipItem();
            toolTipItem.Text = "Termine neu einlesen mit Berücksichtigung des voreingestellten Zeitraumes (Standard)";
            superToolTip.Items.Add(toolTipItem);
            BarButtonItemReloadAppointments.SuperTip = superToolTip;
            // 
            // BarButtonItemReloadAllAppointments
            // 
            BarButtonItemReloadAllAppointments.Caption = "Alle Termine neu einlesen";
            BarButtonItemReloadAllAppointments.Id = 97;
            BarButtonItemReloadAllAppointments.Name = "BarButtonItemReloadAllAppointments";
            // 
            // BarButtonItemAuswertung
            // 
            BarButtonItemAuswertung.ActAsDropDown = true;
            BarButtonItemAuswertung.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown;
            BarButtonItemAuswertung.Caption = "Auswertung";
            BarButtonItemAuswertung.DropDownControl = PopupmenuSelectReport;
            BarButtonItemAuswertung.Id = 12;
            BarButtonItemAuswertung.ImageOptions.ImageUri.Uri = "Business_Report";
            BarButtonItemAuswertung.Name = "BarButtonItemAuswertung";
            // 
            // PopupmenuSelectReport
            // 
            PopupmenuSelectReport.Name = "PopupmenuSelectReport";
            PopupmenuSelectReport.Ribbon = RibbonControl;
            // 
            // BarButtonItemMarkBezahlt
            // 
            BarButtonItemMarkBezahlt.Caption = "Auf \"Bezahlt\" setzen";
            BarButtonItemMarkBezahlt.Id = 13;
            BarButtonItemMarkBezahlt.Name = "BarButtonItemMarkBezahlt";
            BarButtonItemMarkBezahlt.Tag = 4;
            // 
            // BarButtonItemMarkAbgerechnetDropDown
            // 
            BarButtonItemMarkAbgerechnetDropDown.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown;
            BarButtonItemMarkAbgerechnetDropDown.Caption = "Auf \"Abgerechnet\" setzen";
            BarButtonItemMarkAbgerechnetDropDown.DropDownControl = PopupMenuMarkDropdown;
            BarButtonItemMarkAbgerechnetDropDown.Id = 14;
            BarButtonItemMarkAbgerechnetDropDown.Name = "BarButtonItemMarkAbgerechnetDropDown";
            BarButtonItemMarkAbgerechnetDropDown.Tag = 3;
            // 
            // PopupMenuMarkDropdown
            // 
            PopupMenuMarkDropdown.ItemLinks.Add(BarButtonItemMarkBezahlt);
            PopupMenuMarkDropdown.ItemLinks.Add(BarButtonItemMarkOffen);
            PopupMenuMarkDropdown.ItemLinks.Add(BarButtonItemMarkFreigegeben);
            PopupMenuMarkDropdown.ItemLinks.Add(BarButtonItemMarkStorno);
            PopupMenuMarkDropdown.Name = "PopupMenuMarkDropdown";
            PopupMenuMarkDropdown.Ribbon = RibbonControl;
            // 
            // BarButtonItemMarkOffen
            // 
            BarButtonItemMarkOffen.Caption = "Auf \"Offen\" setzen";
            BarButtonItemMarkOffen.Id = 68;
            BarButtonItemMarkOffen.Name = "BarButtonItemMarkOffen";
            BarButtonItemMarkOffen.Tag = 0;
            // 
            // BarButtonItemMarkFreigegeben
            // 
            BarButtonItemMarkFreigegeben.Caption = "Auf \"Freigegeben\" setzen";
            BarButtonItemMarkFreigegeben.Id = 69;
            BarButtonItemMarkFreigegeben.Name = "BarButtonItemMarkFreigegeben";
            BarButtonItemMarkFreigegeben.Tag = 1;
            // 
            // BarButtonItemMarkStorno
            // 
            BarButtonItemMarkStorno.Caption = "Auf \"Storno\" setzen";
            BarButtonItemMarkStorno.Id = 70;
            BarButtonItemMarkStorno.Name = "BarButtonItemMarkStorno";
            BarButtonItemMarkStorno.Tag = 2;
            // 
            // BarStaticItem1
            // 
            BarStaticItem1.Caption = "BarStaticItem1";
            BarStaticItem1.Id = 15;
            BarStaticItem1.Name = "BarStaticItem1";
            // 
            // BarButtonItemResetAllFilter
            // 
            BarButtonItemResetAllFilter.Caption = "Alle Filter deaktivieren";
            BarButtonItemResetAllFilter.Id = 16;
            BarButtonItemResetAllFilter.ImageOptions.ImageIndex = 23;
            BarButtonItemResetAllFilter.ImageOptions.ImageUri.Uri = "ClearFilter";
            BarButtonItemResetAllFilter.Name = "BarButtonItemResetAllFilter";
            // 
            // BarEditItemMarquee
            // 
            BarEditItemMarquee.Caption = "Termine werden geladen ...";
            BarEditItemMarquee.Edit = RepositoryItemMarqueeProgressBar1;
            BarEditItemMarquee.EditWidth = 200;
            BarEditItemMarquee.Id = 24;
            BarEditItemMarquee.Name = "BarEditItemMarquee";
            BarEditItemMarquee.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            // 
            // RepositoryItemMarqueeProgressBar1
            // 
            RepositoryItemMarqueeProgressBar1.Name = "RepositoryItemMarqueeProgressBar1";
            RepositoryItemMarqueeProgressBar1.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Solid;
            // 
            // BarButtonItemFilterDateLastMonth
            // 
            BarButtonItemFilterDateLastMonth.Caption = "Letzter Monat";
            BarButtonItemFilterDateLastMonth.Id = 25;
            BarButtonItemFilterDateLastMonth.Name = "BarButtonItemFilterDateLastMonth";
            // 
            // BarButtonItemFilterDateLastQuartal
            // 
            BarButtonItemFilterDateLastQuartal.Caption = "Letztes Quartal";
            BarButtonItemFilterDateLastQuartal.Id = 26;
            BarButtonItemFilterDateLastQuartal.Name = "BarButtonItemFilterDateLastQuartal";
            // 
            // BarButtonItemFilterDateCurrentQuartal
            // 
            BarButtonItemFilterDateCurrentQuartal.Caption = "Aktuelles Quartal";
            BarButtonItemFilterDateCurrentQuartal.Id = 27;
            BarButtonItemFilterDateCurrentQuartal.Name = "BarButtonItemFilterDateCurrentQuartal";
            // 
            // BarButtonItemFilterDateLastYear
            // 
            BarButtonItemFilterDateLastYear.Caption = "Letztes Jahr";
            BarButtonItemFilterDateLastYear.Id = 28;
            BarButtonItemFilterDateLastYear.Name = "BarButtonItemFilterDateLastYear";
            // 
            // BarButtonItemFilterDateCurrentYear
            // 
            BarButtonItemFilterDateCurrentYear.Caption = "Aktuelles Jahr";
            BarButtonItemFilterDateCurrentYear.Id = 29;
            BarButtonItemFilterDateCurrentYear.Name = "BarButtonItemFilterDateCurrentYear";
            // 
            // BarButtonItemTA
            // 
            BarButtonItemTA.Caption = "TA";
            BarButtonItemTA.Id = 35;
            BarButtonItemTA.Name = "BarButtonItemTA";
            // 
            // BarButtonItemZN
            // 
            BarButtonItemZN.Caption = "ZN";
            BarButtonItemZN.Id = 37;
            BarButtonItemZN.Name = "BarButtonItemZN";
            // 
            // BarButtonItemTAZN
            // 
            BarButtonItemTAZN.Caption = "TA + ZN";
            BarButtonItemTAZN.Id = 38;
            BarButtonItemTAZN.Name = "BarButtonItemTAZN";
            // 
            // BarButtonItemAll
            // 
            BarButtonItemAll.Caption = "Alle Termintypen";
            BarButtonItemAll.Id = 39;
            BarButtonItemAll.Name = "BarButtonItemAll";
            // 
            // BarStaticItemsCount
            // 
            BarStaticItemsCount.Caption = "Termine gefunden";
            BarStaticItemsCount.Id = 41;
            BarStaticItemsCount.Name = "BarStaticItemsCount";
            // 
            // BarButtonItemImportAppointments
            // 
            BarButtonItemImportAppointments.Caption = "Import Termine";
            BarButtonItemImportAppointments.Id = 59;
            BarButtonItemImportAppointments.Name = "BarButtonItemImportAppointments";
            BarButtonItemImportAppointments.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            // 
            // BarButtonItemProcessStartExport
            // 
            BarButtonItemProcessStartExport.Caption = "Export";
            BarButtonItemProcessStartExport.Id = 63;
            BarButtonItemProcessStartExport.ImageOptions.ImageUri.Uri = "Export";
            BarButtonItemProcessStartExport.Name = "BarButtonItemProcessStartExport";
            BarButtonItemProcessStartExport.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            // 
            // BarButtonItemOutlook
            // 
            BarButtonItemOutlook.Caption = "Outlook";
            BarButtonItemOutlook.Id = 80;
            BarButtonItemOutlook.Name = "BarButtonItemOutlook";
            // 
            // BarButtonItemDashboard
            // 
            BarButtonItemDashboard.Caption = "Dashboard";
            BarButtonItemDashboard.Id = 81;
            BarButtonItemDashboard.ImageOptions.ImageUri.Uri = "TreeMap";
            BarButtonItemDashboard.Name = "BarButtonItemDashboard";
            // 
            // BarButtonItemContacts
            // 
            BarButtonItemContacts.Caption = "Kontakte";
            BarButtonItemContacts.Id = 82;
            BarButtonItemContacts.ImageOptions.ImageUri.Uri = "bo_contact";
            BarButtonItemContacts.Name = "BarButtonItemContacts";
            // 
            // BarButtonItemTasks
            // 
            BarButtonItemTasks.Caption = "Vorgänge";
            BarButtonItemTasks.Id = 83;
            BarButtonItemTasks.ImageOptions.ImageUri.Uri = "bo_task";
            BarButtonItemTasks.Name = "BarButtonItemTasks";
            // 
            // BarButtonItemWV
            // 
            BarButtonItemWV.Caption = "Wiedervorlage";
            BarButtonItemWV.Id = 84;
            BarButtonItemWV.ImageOptions.ImageUri.Uri = "bo_task";
            BarButtonItemWV.Name = "BarButtonItemWV";
            // 
            // BarButtonItemResetDesign
            // 
            BarButtonItemResetDesign.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right;
            BarButtonItemResetDesign.Caption = "Fenster wiederherstellen";
            BarButtonItemResetDesign.Id = 92;
            BarButtonItemResetDesign.ImageOptions.ImageUri.Uri = "Action_ResetViewSettings";
            BarButtonItemResetDesign.Name = "BarButtonItemResetDesign";
            // 
            // BarEditItemProgressBar
            // 
            BarEditItemProgressBar.Edit = RepositoryItemProgressBar2;
            BarEditItemProgressBar.EditWidth = 150;
            BarEditItemProgressBar.Id = 96;
            BarEditItemProgressBar.Name = "BarEditItemProgressBar";
            BarEditItemProgressBar.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            // 
            // RepositoryItemProgressBar2
            // 
            RepositoryItemProgressBar2.Name = "RepositoryItemProgressBar2";
            // 
            // BarButtonItemOpenActivity
            // 
            BarButtonItemOpenActivity.Caption = "Vorgang öffnen";
            BarButtonItemOpenActivity.Id = 98;
            BarButtonItemOpenActivity.ImageOptions.ImageUri.Uri = "bo_task";
            BarButtonItemOpenActivity.Name = "BarButtonItemOpenActivity";
            // 
            // BarButtonItemOpenContact
            // 
            BarButtonItemOpenContact.Caption = "Kontakt öffnen";
            BarButtonItemOpenContact.Id = 99;
            BarButtonItemOpenContact.ImageOptions.ImageUri.Uri = "bo_contact";
            BarButtonItemOpenContact.Name = "BarButtonItemOpenContact";
            // 
            // BarButtonItemProcessStartActivity
            // 
            BarButtonItemProcessStartActivity.Caption = "Ausführen (Vorgang)";
            BarButtonItemProcessStartActivity.Id = 100;
            BarButtonItemProcessStartActivity.ImageOptions.ImageUri.Uri = "Export";
            BarButtonItemProcessStartActivity.Name = "BarButtonItemProcessStartActivity";
            BarButtonItemProcessStartActivity.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText;
            superToolTip = new DevExpress.Utils.SuperToolTip();
            toolTipItem = new DevExpress.Utils.ToolTipItem();
            toolTipItem.Text = "Startet diese Operation, als wenn Sie den Vorgang öffnen würden und auf selbigen Knopf drücken";
            superToolTip.Items.Add(toolTipItem);
            BarButtonItemProcessStartActivity.SuperTip = superToolTip;
            BarButtonItemProcessStartActivity.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            // 
            // BarButtonItemProcessStartContact
            // 
            BarButtonItemProcessStartContact.Caption = "Ausführen (Kontakt)";
            BarButtonItemProcessStartContact.Id = 101;
            BarButtonItemProcessStartContact.ImageOptions.ImageUri.Uri = "Export";
            BarButtonItemProcessStartContact.Name = "BarButtonItemProcessStartContact";
            BarButtonItemProcessStartContact.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText;
            superToolTip = new DevExpress.Utils.SuperToolTip();
            toolTipItem = new DevExpress.Utils.ToolTipItem();
            toolTipItem.Text = "Startet diese Operation, als wenn Sie den Kontakt öffnen würden und auf selbigen Knopf drücken";
            superToolTip.Items.Add(toolTipItem);
            BarButtonItemProcessStartContact.SuperTip = superToolTip;
            BarButtonItemProcessStartContact.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            // 
            // BarButtonItemAddToTask
            // 
            BarButtonItemAddToTask.Caption = "Vorgang zuordnen";
            BarButtonItemAddToTask.Id = 102;
            BarButtonItemAddToTask.ImageOptions.SvgImage = My.Resources.Resources.AssignTaskToTask4;
            BarButtonItemAddToTask.Name = "BarButtonItemAddToTask";
            // 
            // BarButtonItemShowMyAppointments
            // 
            BarButtonItemShowMyAppointments.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check;
            BarButtonItemShowMyAppointments.Caption = "Eigene Termine anzeigen";
            BarButtonItemShowMyAppointments.Id = 104;
            BarButtonItemShowMyAppointments.Name = "BarButtonItemShowMyAppointments";
            superToolTip = new DevExpress.Utils.SuperToolTip();
            var toolTipTitleItem = new DevExpress.Utils.ToolTipTitleItem();
            toolTipTitleItem.Text = "Eigene Termine anzeigen";
            toolTipItem = new DevExpress.Utils.ToolTipItem();
            toolTipItem.LeftIndent = 6;
            toolTipItem.Text = "Zeigt eigene Termine an, bei denne der Wert \"Mitarbeiter\" gefüllt ist";
            superToolTip.Items.Add(toolTipTitleItem);
            superToolTip.Items.Add(toolTipItem);
            BarButtonItemShowMyAppointments.SuperTip = superToolTip;
            // 
            // BarButtonItemHelpTimeMassenauswertung
            // 
            BarButtonItemHelpTimeMassenauswertung.Caption = "Hilfe Massenauswertung";
            BarButtonItemHelpTimeMassenauswertung.Id = 105;
            BarButtonItemHelpTimeMassenauswertung.ImageOptions.SvgImage = (DevExpress.Utils.Svg.SvgImage)resources.GetObject("BarButtonItemHelpTimeMassenauswertung.ImageOptions.SvgImage");
            BarButtonItemHelpTimeMassenauswertung.Name = "BarButtonItemHelpTimeMassenauswertung";
            // 
            // RibbonPageReport
            // 
            RibbonPageReport.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] { RibbonPageGroupAuswertung, RibbonPageGroupZeitraum, RibbonPageGroupOther, RibbonPageGroupShow, RibbonPageGroupReload, RibbonPageGroup1 });
            RibbonPageReport.Name = "RibbonPageReport";
            RibbonPageReport.Text = "Start";
            // 
            // RibbonPageGroupAuswertung
            // 
            RibbonPageGroupAuswertung.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            RibbonPageGroupAuswertung.ItemLinks.Add(BarButtonItemAuswertung);
            RibbonPageGroupAuswertung.ItemLinks.Add(BarButtonItemTA, true, "", "", true);
            RibbonPageGroupAuswertung.ItemLinks.Add(BarButtonItemZN, false, "", "", true);
            RibbonPageGroupAuswertung.ItemLinks.Add(BarButtonItemTAZN, false, "", "", true);
            RibbonPageGroupAuswertung.ItemLinks.Add(BarButtonItemAll, false, "", "", true);
            RibbonPageGroupAuswertung.ItemLinks.Add(BarButtonItemShowMyAppointments);
            RibbonPageGroupAuswertung.ItemLinks.Add(BarButtonItemMarkAbgerechnetDropDown);
            RibbonPageGroupAuswertung.ItemLinks.Add(BarButtonItemImportAppointments);
            RibbonPageGroupAuswertung.ItemLinks.Add(BarButtonItemProcessStartExport, true);
            RibbonPageGroupAuswertung.ItemLinks.Add(BarButtonItemProcessStartActivity);
            RibbonPageGroupAuswertung.ItemLinks.Add(BarButtonItemProcessStartContact);
            RibbonPageGroupAuswertung.Name = "RibbonPageGroupAuswertung";
            RibbonPageGroupAuswertung.Text = "Auswertung";
            RibbonPageGroupAuswertung.Visible = false;
            // 
            // RibbonPageGroupZeitraum
            // 
            RibbonPageGroupZeitraum.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            RibbonPageGroupZeitraum.ItemLinks.Add(BarEditItemStart);
            RibbonPageGroupZeitraum.ItemLinks.Add(BarEditItemEnd);
            RibbonPageGroupZeitraum.ItemLinks.Add(BarButtonItemFilterDateThisMonth, true);
            RibbonPageGroupZeitraum.ItemLinks.Add(BarButtonItemFilterDateCurrentQuartal);
            RibbonPageGroupZeitraum.ItemLinks.Add(BarButtonItemFilterDateCurrentYear);
            RibbonPageGroupZeitraum.ItemLinks.Add(BarButtonItemFilterDateLastMonth);
            RibbonPageGroupZeitraum.ItemLinks.Add(BarButtonItemFilterDateLastQuartal);
            RibbonPageGroupZeitraum.ItemLinks.Add(BarButtonItemFilterDateLastYear);
            RibbonPageGroupZeitraum.ItemLinks.Add(BarButtonItemFilterDateLast4Weeks, true);
            RibbonPageGroupZeitraum.ItemLinks.Add(BarButtonItemResetDateFilter);
            RibbonPageGroupZeitraum.Name = "RibbonPageGroupZeitraum";
            RibbonPageGroupZeitraum.Text = "Zeitraum";
            // 
            // RibbonPageGroupOther
            // 
            RibbonPageGroupOther.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            RibbonPageGroupOther.ItemLinks.Add(BarButtonItemResetAllFilter);
            RibbonPageGroupOther.Name = "RibbonPageGroupOther";
            RibbonPageGroupOther.Text = "Weitere";
            // 
            // RibbonPageGroupShow
            // 
            RibbonPageGroupShow.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            RibbonPageGroupShow.ItemLinks.Add(BarButtonItemOutlook);
            RibbonPageGroupShow.ItemLinks.Add(BarButtonItemDashboard, true);
            RibbonPageGroupShow.ItemLinks.Add(BarButtonItemWV);
            RibbonPageGroupShow.ItemLinks.Add(BarButtonItemContacts, true);
            RibbonPageGroupShow.ItemLinks.Add(BarButtonItemTasks);
            RibbonPageGroupShow.Name = "RibbonPageGroupShow";
            RibbonPageGroupShow.Text = "Anzeigen";
            // 
            // RibbonPageGroupReload
            // 
            RibbonPageGroupReload.AllowTextClipping = false;
            RibbonPageGroupReload.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            RibbonPageGroupReload.ItemLinks.Add(BarButtonItemRefresh);
            RibbonPageGroupReload.Name = "RibbonPageGroupReload";
            RibbonPageGroupReload.Text = "Aktualisierung";
            // 
            // RibbonPageGroup1
            // 
            RibbonPageGroup1.ItemLinks.Add(BarButtonItemHelpTimeMassenauswertung);
            RibbonPageGroup1.Name = "RibbonPageGroup1";
            RibbonPageGroup1.Text = " ";
            // 
            // RepositoryItemComboBoxAddReport
            // 
            RepositoryItemComboBoxAddReport.AutoHeight = false;
            RepositoryItemComboBoxAddReport.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemComboBoxAddReport.Name = "RepositoryItemComboBoxAddReport";
            // 
            // RepositoryItemCheckedComboBoxEditSelectReport
            // 
            RepositoryItemCheckedComboBoxEditSelectReport.AutoHeight = false;
            RepositoryItemCheckedComboBoxEditSelectReport.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemCheckedComboBoxEditSelectReport.Name = "RepositoryItemCheckedComboBoxEditSelectReport";
            // 
            // RepositoryItemComboBoxOpenDesigner
            // 
            RepositoryItemComboBoxOpenDesigner.AutoHeight = false;
            RepositoryItemComboBoxOpenDesigner.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemComboBoxOpenDesigner.Name = "RepositoryItemComboBoxOpenDesigner";
            // 
            // RepositoryItemSpinEditReportSelection
            // 
            RepositoryItemSpinEditReportSelection.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton() });
            RepositoryItemSpinEditReportSelection.Name = "RepositoryItemSpinEditReportSelection";
            // 
            // RepositoryItemComboBoxReportSelection
            // 
            RepositoryItemComboBoxReportSelection.AutoHeight = false;
            RepositoryItemComboBoxReportSelection.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemComboBoxReportSelection.Name = "RepositoryItemComboBoxReportSelection";
            // 
            // RepositoryItemProgressBar1
            // 
            RepositoryItemProgressBar1.Name = "RepositoryItemProgressBar1";
            // 
            // RibbonStatusBar
            // 
            RibbonStatusBar.ItemLinks.Add(BarStaticItemsCount);
            RibbonStatusBar.ItemLinks.Add(BarEditItemMarquee);
            RibbonStatusBar.ItemLinks.Add(BarButtonItemResetDesign);
            RibbonStatusBar.ItemLinks.Add(BarEditItemProgressBar);
            RibbonStatusBar.Location = new System.Drawing.Point(0, 775);
            RibbonStatusBar.Name = "RibbonStatusBar";
            RibbonStatusBar.Ribbon = RibbonControl;
            RibbonStatusBar.Size = new System.Drawing.Size(1270, 24);
            // 
            // GridControlAppointment
            // 
            GridControlAppointment.DataSource = RealTimeSource1;
            GridControlAppointment.Dock = System.Windows.Forms.DockStyle.Fill;
            GridControlAppointment.Location = new System.Drawing.Point(21, 158);
            GridControlAppointment.MainView = GridViewTermine;
            GridControlAppointment.Name = "GridControlAppointment";
            GridControlAppointment.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] { RepositoryItemMemoEdit1, RepositoryItemComboBoxAbrechnungsstatus, RepositoryItemComboBoxTyp, RepositoryItemDateEdit3, RepositoryItemComboBoxTätigkeit, RepositoryItemComboBoxZuständig, RepositoryItemComboBoxIndex1, RepositoryItemComboBoxIndex2, RepositoryItemComboBoxIndex3, RepositoryItemComboBoxIndex4, RepositoryItemComboBoxIndex5, RepositoryItemComboBoxIndex6, RepositoryItemTextEditKosten });
            GridControlAppointment.Size = new System.Drawing.Size(1228, 617);
            GridControlAppointment.TabIndex = 0;
            GridControlAppointment.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] { GridViewTermine });
            // 
            // RealTimeSource1
            // 
            RealTimeSource1.DisplayableProperties = null;
            // 
            // GridViewTermine
            // 
            GridViewTermine.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] { colEntryID, colSubject, colCompanyName, colDepartment, colOfficeLocation, colLocation, colStart, colEnd, colDuration, colTerminDifferenz, colTerminAbrechnungsStatus, colTerminIntern, colTerminFahrzeit, colTerminKm, colTerminKostenh, colTerminKostenKm, colTerminRabatt, colTerminTaetigkeit, colTerminKostensatz, colTerminKostensatzIntern, colTerminKostensatzMA, colVorgangZustaendig, colVorgangBetreff, colSpesen, colSpesenTextKurz, colTerminText, colFullName, colFirstName, colLastName, colIndex1, colIndex2, colIndex3, colIndex4, colIndex5, colIndex6, colTerminType, colOITaskID, colOIAppointmentID, colCategories, colBusyStatus, colAllDayEvent, colLabel, colFolderPathName, colMailingAddressCity, colOIContactID, colDuration1, colTerminDifferenz1, colTerminFahrzeit1, colFullLoaded, colKosten, colKostenHidden, colDauerEffektiv, colKSEffektiv, colKSEffektivHidden, colFahrkosten, colFahrkostenHidden, colKostenGesamt, colKostenGesamtHidden });
            GridViewTermine.DetailHeight = 239;
            GridViewTermine.FixedLineWidth = 1;
            GridViewTermine.GridControl = GridControlAppointment;
            GridViewTermine.GroupSummary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] { new DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Count, "Elements", null, "({0})") });
            GridViewTermine.Name = "GridViewTermine";
            GridViewTermine.OptionsBehavior.Editable = false;
            GridViewTermine.OptionsBehavior.EditingMode = DevExpress.XtraGrid.Views.Grid.GridEditingMode.EditForm;
            GridViewTermine.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDownFocused;
            GridViewTermine.OptionsBehavior.UnboundColumnExpressionEditorMode = DevExpress.XtraEditors.ExpressionEditorMode.AutoComplete;
            GridViewTermine.OptionsCustomization.CustomizationFormSearchBoxVisible = true;
            GridViewTermine.OptionsEditForm.ShowOnDoubleClick = DevExpress.Utils.DefaultBoolean.False;
            GridViewTermine.OptionsEditForm.ShowOnEnterKey = DevExpress.Utils.DefaultBoolean.False;
            GridViewTermine.OptionsFilter.AllowAutoFilterConditionChange = DevExpress.Utils.DefaultBoolean.False;
            GridViewTermine.OptionsFilter.DefaultFilterEditorView = DevExpress.XtraEditors.FilterEditorViewMode.VisualAndText;
            GridViewTermine.OptionsFilter.ShowAllTableValuesInCheckedFilterPopup = false;
            GridViewTermine.OptionsFilter.UseNewCustomFilterDialog = true;
            GridViewTermine.OptionsLayout.StoreAllOptions = true;
            GridViewTermine.OptionsLayout.StoreFormatRules = true;
            GridViewTermine.OptionsMenu.ShowAddNewSummaryItem = DevExpress.Utils.DefaultBoolean.True;
            GridViewTermine.OptionsMenu.ShowConditionalFormattingItem = true;
            GridViewTermine.OptionsMenu.ShowGroupSummaryEditorItem = true;
            GridViewTermine.OptionsSelection.MultiSelect = true;
            GridViewTermine.OptionsView.ColumnAutoWidth = false;
            GridViewTermine.OptionsView.EnableAppearanceEvenRow = true;
            GridViewTermine.OptionsView.EnableAppearanceOddRow = true;
            GridViewTermine.OptionsView.ShowAutoFilterRow = true;
            GridViewTermine.OptionsView.ShowFooter = true;
            GridViewTermine.OptionsView.ShowGroupedColumns = true;
            var gridFormatRule1 = new DevExpress.XtraGrid.GridFormatRule();
            var formatConditionRuleColorScale1 = new DevExpress.XtraEditors.FormatConditionRule3ColorScale();
            var gridFormatRule2 = new DevExpress.XtraGrid.GridFormatRule();
            var formatConditionRuleColorScale2 = new DevExpress.XtraEditors.FormatConditionRule3ColorScale();
            var gridFormatRule3 = new DevExpress.XtraGrid.GridFormatRule();
            var formatConditionRuleDataBar1 = new DevExpress.XtraEditors.FormatConditionRuleDataBar();
            var gridFormatRule4 = new DevExpress.XtraGrid.GridFormatRule();
            var formatConditionRuleValue1 = new DevExpress.XtraEditors.FormatConditionRuleValue();
            gridFormatRule1.Column = colDuration;
            gridFormatRule1.Name = "Format0";
            formatConditionRuleColorScale1.MaximumColor = System.Drawing.Color.Red;
            formatConditionRuleColorScale1.Middle = new decimal(new int[] { 30, 0, 0, 0 });
            formatConditionRuleColorScale1.MiddleColor = System.Drawing.Color.LightYellow;
            formatConditionRuleColorScale1.MiddleType = DevExpress.XtraEditors.FormatConditionValueType.Number;
            formatConditionRuleColorScale1.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
            formatConditionRuleColorScale1.MinimumColor = System.Drawing.Color.Aquamarine;
            formatConditionRuleColorScale1.MinimumType = DevExpress.XtraEditors.FormatConditionValueType.Number;
            gridFormatRule1.Rule = formatConditionRuleColorScale1;
            gridFormatRule2.Column = colTerminDifferenz;
            gridFormatRule2.Name = "Format1";
            formatConditionRuleColorScale2.MaximumColor = System.Drawing.Color.Red;
            formatConditionRuleColorScale2.Middle = new decimal(new int[] { 30, 0, 0, 0 });
            formatConditionRuleColorScale2.MiddleColor = System.Drawing.Color.LightYellow;
            formatConditionRuleColorScale2.MiddleType = DevExpress.XtraEditors.FormatConditionValueType.Number;
            formatConditionRuleColorScale2.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
            formatConditionRuleColorScale2.MinimumColor = System.Drawing.Color.Aquamarine;
            formatConditionRuleColorScale2.MinimumType = DevExpress.XtraEditors.FormatConditionValueType.Number;
            gridFormatRule2.Rule = formatConditionRuleColorScale2;
            gridFormatRule3.Column = colKostenGesamt;
            gridFormatRule3.Name = "Format2";
            formatConditionRuleDataBar1.AllowNegativeAxis = false;
            formatConditionRuleDataBar1.Appearance.BackColor = System.Drawing.Color.LightBlue;
            formatConditionRuleDataBar1.Appearance.BackColor2 = System.Drawing.Color.White;
            formatConditionRuleDataBar1.Appearance.BorderColor = System.Drawing.Color.LightBlue;
            formatConditionRuleDataBar1.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            formatConditionRuleDataBar1.Appearance.Options.UseBackColor = true;
            formatConditionRuleDataBar1.Appearance.Options.UseBorderColor = true;
            formatConditionRuleDataBar1.AppearanceNegative.BackColor = System.Drawing.Color.White;
            formatConditionRuleDataBar1.AppearanceNegative.BackColor2 = System.Drawing.Color.FromArgb(255, 198, 198);
            formatConditionRuleDataBar1.AppearanceNegative.BorderColor = System.Drawing.Color.Red;
            formatConditionRuleDataBar1.AppearanceNegative.Options.UseBackColor = true;
            formatConditionRuleDataBar1.AppearanceNegative.Options.UseBorderColor = true;
            formatConditionRuleDataBar1.DrawAxis = false;
            formatConditionRuleDataBar1.DrawAxisAtMiddle = true;
            formatConditionRuleDataBar1.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
            formatConditionRuleDataBar1.MinimumType = DevExpress.XtraEditors.FormatConditionValueType.Number;
            formatConditionRuleDataBar1.PredefinedName = null;
            gridFormatRule3.Rule = formatConditionRuleDataBar1;
            gridFormatRule4.ApplyToRow = true;
            gridFormatRule4.Column = colTerminAbrechnungsStatus;
            gridFormatRule4.Name = "Format3";
            formatConditionRuleValue1.Appearance.ForeColor = System.Drawing.Color.FromArgb(89, 89, 89);
            formatConditionRuleValue1.Appearance.Options.UseForeColor = true;
            formatConditionRuleValue1.Condition = DevExpress.XtraEditors.FormatCondition.Equal;
            formatConditionRuleValue1.Value1 = "Abgerechnet";
            formatConditionRuleValue1.Value2 = "";
            gridFormatRule4.Rule = formatConditionRuleValue1;
            GridViewTermine.FormatRules.Add(gridFormatRule1);
            GridViewTermine.FormatRules.Add(gridFormatRule2);
            GridViewTermine.FormatRules.Add(gridFormatRule3);
            GridViewTermine.FormatRules.Add(gridFormatRule4);
            // 
            // colEntryID
            // 
            colEntryID.Caption = "EntryID";
            colEntryID.FieldName = "EntryID";
            colEntryID.MinWidth = 13;
            colEntryID.Name = "colEntryID";
            colEntryID.Width = 50;
            // 
            // colSubject
            // 
            colSubject.Caption = "Betreff";
            colSubject.FieldName = "Subject";
            colSubject.MinWidth = 13;
            colSubject.Name = "colSubject";
            colSubject.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colSubject.Width = 180;
            // 
            // colCompanyName
            // 
            colCompanyName.Caption = "Firma";
            colCompanyName.FieldName = "CompanyName";
            colCompanyName.MinWidth = 13;
            colCompanyName.Name = "colCompanyName";
            colCompanyName.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colCompanyName.Visible = true;
            colCompanyName.VisibleIndex = 2;
            colCompanyName.Width = 116;
            // 
            // colDepartment
            // 
            colDepartment.Caption = "Abteilung";
            colDepartment.FieldName = "Department";
            colDepartment.MinWidth = 13;
            colDepartment.Name = "colDepartment";
            colDepartment.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colDepartment.Width = 50;
            // 
            // colOfficeLocation
            // 
            colOfficeLocation.Caption = "Büro";
            colOfficeLocation.FieldName = "OfficeLocation";
            colOfficeLocation.MinWidth = 13;
            colOfficeLocation.Name = "colOfficeLocation";
            colOfficeLocation.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colOfficeLocation.Width = 50;
            // 
            // colLocation
            // 
            colLocation.Caption = "Ort";
            colLocation.FieldName = "Location";
            colLocation.MinWidth = 13;
            colLocation.Name = "colLocation";
            colLocation.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colLocation.Visible = true;
            colLocation.VisibleIndex = 1;
            colLocation.Width = 120;
            // 
            // colStart
            // 
            colStart.Caption = "Beginn";
            colStart.ColumnEdit = RepositoryItemDateEdit3;
            colStart.DisplayFormat.FormatString = "ddd, dd.MM.yyyy HH:mm";
            colStart.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime;
            colStart.FieldName = "Start";
            colStart.MinWidth = 13;
            colStart.Name = "colStart";
            colStart.Visible = true;
            colStart.VisibleIndex = 4;
            colStart.Width = 120;
            // 
            // RepositoryItemDateEdit3
            // 
            RepositoryItemDateEdit3.AutoHeight = false;
            RepositoryItemDateEdit3.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemDateEdit3.CalendarTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemDateEdit3.DisplayFormat.FormatString = "ddd, dd.MM.yyyy HH:mm";
            RepositoryItemDateEdit3.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime;
            RepositoryItemDateEdit3.EditFormat.FormatString = "ddd, dd.MM.yyyy HH:mm";
            RepositoryItemDateEdit3.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime;
            RepositoryItemDateEdit3.Mask.EditMask = "ddd, dd.MM.yyyy HH:mm";
            RepositoryItemDateEdit3.Name = "RepositoryItemDateEdit3";
            RepositoryItemDateEdit3.RowCount = 2;
            // 
            // colEnd
            // 
            colEnd.Caption = "Ende";
            colEnd.ColumnEdit = RepositoryItemDateEdit3;
            colEnd.DisplayFormat.FormatString = "ddd, dd.MM.yyyy HH:mm";
            colEnd.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime;
            colEnd.FieldName = "End";
            colEnd.MinWidth = 13;
            colEnd.Name = "colEnd";
            colEnd.Visible = true;
            colEnd.VisibleIndex = 5;
            colEnd.Width = 100;
            // 
            // colTerminIntern
            // 
            colTerminIntern.Caption = "Intern";
            colTerminIntern.FieldName = "TerminIntern";
            colTerminIntern.MinWidth = 13;
            colTerminIntern.Name = "colTerminIntern";
            colTerminIntern.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colTerminIntern.Visible = true;
            colTerminIntern.VisibleIndex = 16;
            colTerminIntern.Width = 39;
            // 
            // colTerminFahrzeit
            // 
            colTerminFahrzeit.Caption = "Fahrzeit (in min)";
            colTerminFahrzeit.FieldName = "TerminFahrzeitMinutes";
            colTerminFahrzeit.MinWidth = 13;
            colTerminFahrzeit.Name = "colTerminFahrzeit";
            colTerminFahrzeit.Width = 50;
            // 
            // colTerminKm
            // 
            colTerminKm.Caption = "Km";
            colTerminKm.FieldName = "TerminKm";
            colTerminKm.MinWidth = 13;
            colTerminKm.Name = "colTerminKm";
            colTerminKm.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colTerminKm.Width = 50;
            // 
            // colTerminKostenh
            // 
            colTerminKostenh.Caption = "FK/h";
            colTerminKostenh.ColumnEdit = RepositoryItemTextEditKosten;
            colTerminKostenh.DisplayFormat.FormatString = "c";
            colTerminKostenh.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            colTerminKostenh.FieldName = "TerminKostenh";
            colTerminKostenh.MinWidth = 13;
            colTerminKostenh.Name = "colTerminKostenh";
            colTerminKostenh.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colTerminKostenh.Width = 33;
            // 
            // RepositoryItemTextEditKosten
            // 
            RepositoryItemTextEditKosten.AutoHeight = false;
            RepositoryItemTextEditKosten.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            RepositoryItemTextEditKosten.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            RepositoryItemTextEditKosten.Name = "RepositoryItemTextEditKosten";
            // 
            // colTerminKostenKm
            // 
            colTerminKostenKm.Caption = "FK/km";
            colTerminKostenKm.ColumnEdit = RepositoryItemTextEditKosten;
            colTerminKostenKm.DisplayFormat.FormatString = "c";
            colTerminKostenKm.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            colTerminKostenKm.FieldName = "TerminKostenKm";
            colTerminKostenKm.MinWidth = 13;
            colTerminKostenKm.Name = "colTerminKostenKm";
            colTerminKostenKm.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colTerminKostenKm.Width = 38;
            // 
            // colTerminRabatt
            // 
            colTerminRabatt.Caption = "Rabatt";
            colTerminRabatt.DisplayFormat.FormatString = "p0";
            colTerminRabatt.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            colTerminRabatt.FieldName = "TerminRabatt";
            colTerminRabatt.MinWidth = 13;
            colTerminRabatt.Name = "colTerminRabatt";
            colTerminRabatt.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colTerminRabatt.Visible = true;
            colTerminRabatt.VisibleIndex = 12;
            colTerminRabatt.Width = 47;
            // 
            // colTerminTaetigkeit
            // 
            colTerminTaetigkeit.Caption = "Tätigkeit";
            colTerminTaetigkeit.ColumnEdit = RepositoryItemComboBoxTätigkeit;
            colTerminTaetigkeit.FieldName = "TerminTaetigkeit";
            colTerminTaetigkeit.MinWidth = 13;
            colTerminTaetigkeit.Name = "colTerminTaetigkeit";
            colTerminTaetigkeit.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colTerminTaetigkeit.Visible = true;
            colTerminTaetigkeit.VisibleIndex = 18;
            colTerminTaetigkeit.Width = 96;
            // 
            // RepositoryItemComboBoxTätigkeit
            // 
            RepositoryItemComboBoxTätigkeit.AutoHeight = false;
            RepositoryItemComboBoxTätigkeit.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemComboBoxTätigkeit.Name = "RepositoryItemComboBoxTätigkeit";
            // 
            // colTerminKostensatz
            // 
            colTerminKostensatz.Caption = "KS";
            colTerminKostensatz.ColumnEdit = RepositoryItemTextEditKosten;
            colTerminKostensatz.DisplayFormat.FormatString = "c";
            colTerminKostensatz.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            colTerminKostensatz.FieldName = "TerminKostensatz";
            colTerminKostensatz.MinWidth = 13;
            colTerminKostensatz.Name = "colTerminKostensatz";
            colTerminKostensatz.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colTerminKostensatz.Visible = true;
            colTerminKostensatz.VisibleIndex = 11;
            colTerminKostensatz.Width = 60;
            // 
            // colTerminKostensatzIntern
            // 
            colTerminKostensatzIntern.Caption = "KS-Intern";
            colTerminKostensatzIntern.ColumnEdit = RepositoryItemTextEditKosten;
            colTerminKostensatzIntern.DisplayFormat.FormatString = "c";
            colTerminKostensatzIntern.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            colTerminKostensatzIntern.FieldName = "TerminKostensatzIntern";
            colTerminKostensatzIntern.MinWidth = 13;
            colTerminKostensatzIntern.Name = "colTerminKostensatzIntern";
            colTerminKostensatzIntern.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colTerminKostensatzIntern.Width = 47;
            // 
            // colTerminKostensatzMA
            // 
            colTerminKostensatzMA.Caption = "KS-MA";
            colTerminKostensatzMA.ColumnEdit = RepositoryItemTextEditKosten;
            colTerminKostensatzMA.DisplayFormat.FormatString = "c";
            colTerminKostensatzMA.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            colTerminKostensatzMA.FieldName = "TerminKostensatzMA";
            colTerminKostensatzMA.MinWidth = 13;
            colTerminKostensatzMA.Name = "colTerminKostensatzMA";
            colTerminKostensatzMA.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colTerminKostensatzMA.Width = 43;
            // 
            // colVorgangZustaendig
            // 
            colVorgangZustaendig.Caption = "Mitarbeiter";
            colVorgangZustaendig.ColumnEdit = RepositoryItemComboBoxZuständig;
            colVorgangZustaendig.FieldName = "VorgangZustaendig";
            colVorgangZustaendig.MinWidth = 13;
            colVorgangZustaendig.Name = "colVorgangZustaendig";
            colVorgangZustaendig.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colVorgangZustaendig.Visible = true;
            colVorgangZustaendig.VisibleIndex = 17;
            colVorgangZustaendig.Width = 100;
            // 
            // RepositoryItemComboBoxZuständig
            // 
            RepositoryItemComboBoxZuständig.AutoHeight = false;
            RepositoryItemComboBoxZuständig.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemComboBoxZuständig.Name = "RepositoryItemComboBoxZuständig";
            // 
            // colVorgangBetreff
            // 
            colVorgangBetreff.Caption = "Abrechnungsbetreff";
            colVorgangBetreff.FieldName = "VorgangBetreff";
            colVorgangBetreff.MinWidth = 13;
            colVorgangBetreff.Name = "colVorgangBetreff";
            colVorgangBetreff.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colVorgangBetreff.Visible = true;
            colVorgangBetreff.VisibleIndex = 0;
            colVorgangBetreff.Width = 212;
            // 
            // colSpesen
            // 
            colSpesen.ColumnEdit = RepositoryItemTextEditKosten;
            colSpesen.DisplayFormat.FormatString = "c";
            colSpesen.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            colSpesen.FieldName = "Spesen";
            colSpesen.MinWidth = 13;
            colSpesen.Name = "colSpesen";
            colSpesen.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colSpesen.Visible = true;
            colSpesen.VisibleIndex = 19;
            colSpesen.Width = 60;
            // 
            // colSpesenTextKurz
            // 
            colSpesenTextKurz.Caption = "Spesenbeschreibung";
            colSpesenTextKurz.ColumnEdit = RepositoryItemMemoEdit1;
            colSpesenTextKurz.FieldName = "SpesenTextKurz";
            colSpesenTextKurz.MinWidth = 13;
            colSpesenTextKurz.Name = "colSpesenTextKurz";
            colSpesenTextKurz.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colSpesenTextKurz.Width = 50;
            // 
            // RepositoryItemMemoEdit1
            // 
            RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1";
            // 
            // colTerminText
            // 
            colTerminText.Caption = "Text";
            colTerminText.ColumnEdit = RepositoryItemMemoEdit1;
            colTerminText.FieldName = "TerminText";
            colTerminText.MinWidth = 13;
            colTerminText.Name = "colTerminText";
            colTerminText.OptionsEditForm.RowSpan = 7;
            colTerminText.OptionsEditForm.UseEditorColRowSpan = false;
            colTerminText.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colTerminText.Visible = true;
            colTerminText.VisibleIndex = 20;
            colTerminText.Width = 79;
            // 
            // colFullName
            // 
            colFullName.Caption = "Ansprechpartner";
            colFullName.FieldName = "FullName";
            colFullName.MinWidth = 13;
            colFullName.Name = "colFullName";
            colFullName.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colFullName.Visible = true;
            colFullName.VisibleIndex = 3;
            colFullName.Width = 109;
            // 
            // colFirstName
            // 
            colFirstName.Caption = "Vorname";
            colFirstName.FieldName = "FirstName";
            colFirstName.MinWidth = 13;
            colFirstName.Name = "colFirstName";
            colFirstName.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colFirstName.Width = 50;
            // 
            // colLastName
            // 
            colLastName.Caption = "Nachname";
            colLastName.FieldName = "LastName";
            colLastName.MinWidth = 13;
            colLastName.Name = "colLastName";
            colLastName.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colLastName.Width = 50;
            // 
            // colIndex1
            // 
            colIndex1.ColumnEdit = RepositoryItemComboBoxIndex1;
            colIndex1.FieldName = "Index1";
            colIndex1.MinWidth = 13;
            colIndex1.Name = "colIndex1";
            colIndex1.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colIndex1.Width = 50;
            // 
            // RepositoryItemComboBoxIndex1
            // 
            RepositoryItemComboBoxIndex1.AutoHeight = false;
            RepositoryItemComboBoxIndex1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemComboBoxIndex1.Name = "RepositoryItemComboBoxIndex1";
            // 
            // colIndex2
            // 
            colIndex2.ColumnEdit = RepositoryItemComboBoxIndex2;
            colIndex2.FieldName = "Index2";
            colIndex2.MinWidth = 13;
            colIndex2.Name = "colIndex2";
            colIndex2.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colIndex2.Width = 50;
            // 
            // RepositoryItemComboBoxIndex2
            // 
            RepositoryItemComboBoxIndex2.AutoHeight = false;
            RepositoryItemComboBoxIndex2.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemComboBoxIndex2.Name = "RepositoryItemComboBoxIndex2";
            // 
            // colIndex3
            // 
            colIndex3.ColumnEdit = RepositoryItemComboBoxIndex3;
            colIndex3.FieldName = "Index3";
            colIndex3.MinWidth = 13;
            colIndex3.Name = "colIndex3";
            colIndex3.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colIndex3.Width = 50;
            // 
            // RepositoryItemComboBoxIndex3
            // 
            RepositoryItemComboBoxIndex3.AutoHeight = false;
            RepositoryItemComboBoxIndex3.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemComboBoxIndex3.Name = "RepositoryItemComboBoxIndex3";
            // 
            // colIndex4
            // 
            colIndex4.ColumnEdit = RepositoryItemComboBoxIndex4;
            colIndex4.FieldName = "Index4";
            colIndex4.MinWidth = 13;
            colIndex4.Name = "colIndex4";
            colIndex4.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colIndex4.Width = 50;
            // 
            // RepositoryItemComboBoxIndex4
            // 
            RepositoryItemComboBoxIndex4.AutoHeight = false;
            RepositoryItemComboBoxIndex4.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemComboBoxIndex4.Name = "RepositoryItemComboBoxIndex4";
            // 
            // colIndex5
            // 
            colIndex5.ColumnEdit = RepositoryItemComboBoxIndex5;
            colIndex5.FieldName = "Index5";
            colIndex5.MinWidth = 13;
            colIndex5.Name = "colIndex5";
            colIndex5.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colIndex5.Width = 50;
            // 
            // RepositoryItemComboBoxIndex5
            // 
            RepositoryItemComboBoxIndex5.AutoHeight = false;
            RepositoryItemComboBoxIndex5.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemComboBoxIndex5.Name = "RepositoryItemComboBoxIndex5";
            // 
            // colIndex6
            // 
            colIndex6.ColumnEdit = RepositoryItemComboBoxIndex6;
            colIndex6.FieldName = "Index6";
            colIndex6.MinWidth = 13;
            colIndex6.Name = "colIndex6";
            colIndex6.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colIndex6.Width = 50;
            // 
            // RepositoryItemComboBoxIndex6
            // 
            RepositoryItemComboBoxIndex6.AutoHeight = false;
            RepositoryItemComboBoxIndex6.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemComboBoxIndex6.Name = "RepositoryItemComboBoxIndex6";
            // 
            // colTerminType
            // 
            colTerminType.ColumnEdit = RepositoryItemComboBoxTyp;
            colTerminType.FieldName = "TerminType";
            colTerminType.MinWidth = 13;
            colTerminType.Name = "colTerminType";
            colTerminType.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colTerminType.Visible = true;
            colTerminType.VisibleIndex = 21;
            colTerminType.Width = 82;
            // 
            // RepositoryItemComboBoxTyp
            // 
            RepositoryItemComboBoxTyp.AutoHeight = false;
            RepositoryItemComboBoxTyp.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            RepositoryItemComboBoxTyp.Items.AddRange(new object[] { "", "Zeitnachweis", "TerminAbrechnung" });
            RepositoryItemComboBoxTyp.Name = "RepositoryItemComboBoxTyp";
            // 
            // colOITaskID
            // 
            colOITaskID.Caption = "OITaskID";
            colOITaskID.FieldName = "OITaskID";
            colOITaskID.MinWidth = 13;
            colOITaskID.Name = "colOITaskID";
            colOITaskID.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colOITaskID.Width = 50;
            // 
            // colOIAppointmentID
            // 
            colOIAppointmentID.Caption = "OIAppointmentID";
            colOIAppointmentID.FieldName = "OIAppointmentID";
            colOIAppointmentID.MinWidth = 13;
            colOIAppointmentID.Name = "colOIAppointmentID";
            colOIAppointmentID.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colOIAppointmentID.Width = 50;
            // 
            // colCategories
            // 
            colCategories.Caption = "Kategorien";
            colCategories.FieldName = "Categories";
            colCategories.MinWidth = 13;
            colCategories.Name = "colCategories";
            colCategories.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colCategories.Width = 50;
            // 
            // colBusyStatus
            // 
            colBusyStatus.FieldName = "BusyStatus";
            colBusyStatus.MinWidth = 13;
            colBusyStatus.Name = "colBusyStatus";
            colBusyStatus.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colBusyStatus.Width = 53;
            // 
            // colAllDayEvent
            // 
            colAllDayEvent.FieldName = "AllDayEvent";
            colAllDayEvent.MinWidth = 13;
            colAllDayEvent.Name = "colAllDayEvent";
            colAllDayEvent.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colAllDayEvent.Width = 59;
            // 
            // colLabel
            // 
            colLabel.FieldName = "Label";
            colLabel.MinWidth = 13;
            colLabel.Name = "colLabel";
            colLabel.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colLabel.Width = 50;
            // 
            // colFolderPathName
            // 
            colFolderPathName.Caption = "Ordner";
            colFolderPathName.FieldName = "FolderPathName";
            colFolderPathName.MinWidth = 13;
            colFolderPathName.Name = "colFolderPathName";
            colFolderPathName.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colFolderPathName.Visible = true;
            colFolderPathName.VisibleIndex = 22;
            colFolderPathName.Width = 121;
            // 
            // colMailingAddressCity
            // 
            colMailingAddressCity.Caption = "Kontakt Ort";
            colMailingAddressCity.FieldName = "MailingAddressCity";
            colMailingAddressCity.MinWidth = 13;
            colMailingAddressCity.Name = "colMailingAddressCity";
            colMailingAddressCity.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList;
            colMailingAddressCity.Width = 50;
            // 
            // colOIContactID
            // 
            colOIContactID.Caption = "OIContactID";
            colOIContactID.FieldName = "OIContactID";
            colOIContactID.MinWidth = 13;
            colOIContactID.Name = "colOIContactID";
            colOIContactID.Visible = true;
            colOIContactID.VisibleIndex = 23;
            colOIContactID.Width = 84;
            // 
            // colDuration1
            // 
            colDuration1.Caption = "Dauer";
            colDuration1.FieldName = "Duration";
            colDuration1.MinWidth = 13;
            colDuration1.Name = "colDuration1";
            colDuration1.Width = 50;
            // 
            // colTerminDifferenz1
            // 
            colTerminDifferenz1.FieldName = "TerminDifferenz";
            colTerminDifferenz1.MinWidth = 13;
            colTerminDifferenz1.Name = "colTerminDifferenz1";
            colTerminDifferenz1.Width = 50;
            // 
            // colTerminFahrzeit1
            // 
            colTerminFahrzeit1.Caption = "Fahrzeit";
            colTerminFahrzeit1.FieldName = "TerminFahrzeit";
            colTerminFahrzeit1.MinWidth = 13;
            colTerminFahrzeit1.Name = "colTerminFahrzeit1";
            colTerminFahrzeit1.Width = 50;
            // 
            // colFullLoaded
            // 
            colFullLoaded.Caption = "Komplett geladen (für interne Zwecke)";
            colFullLoaded.FieldName = "FullLoaded";
            colFullLoaded.MinWidth = 13;
            colFullLoaded.Name = "colFullLoaded";
            colFullLoaded.Width = 50;
            // 
            // colKosten
            // 
            colKosten.Caption = "Kosten";
            colKosten.ColumnEdit = RepositoryItemTextEditKosten;
            colKosten.DisplayFormat.FormatString = "c";
            colKosten.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            colKosten.FieldName = "colKosten";
            colKosten.MinWidth = 13;
            colKosten.Name = "colKosten";
            colKosten.ShowUnboundExpressionMenu = true;
            colKosten.ToolTip = "Kosten für diesen Termin";
            colKosten.UnboundExpression = "Iif([colKostenHidden] > 0, [colKostenHidden], null)";
            colKosten.UnboundType = DevExpress.Data.UnboundColumnType.Decimal;
            colKosten.Visible = true;
            colKosten.VisibleIndex = 10;
            colKosten.Width = 105;
            // 
            // colKostenHidden
            // 
            colKostenHidden.Caption = "KostenHidden";
            colKostenHidden.DisplayFormat.FormatString = "c";
            colKostenHidden.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            colKostenHidden.FieldName = "colKostenHidden";
            colKostenHidden.Name = "colKostenHidden";
            colKostenHidden.OptionsColumn.ShowInCustomizationForm = false;
            colKostenHidden.UnboundExpression = "[colKSEffektivHidden] / 60 * [colDauerEffektiv]";
            colKostenHidden.UnboundType = DevExpress.Data.UnboundColumnType.Decimal;
            colKostenHidden.Width = 112;
            // 
            // colDauerEffektiv
            // 
            colDauerEffektiv.Caption = "Dauer (effektiv)";
            colDauerEffektiv.FieldName = "colDauerEffektiv";
            colDauerEffektiv.Name = "colDauerEffektiv";
            colDauerEffektiv.ShowUnboundExpressionMenu = true;
            colDauerEffektiv.UnboundExpression = "[DurationMinutes] - Iif([TerminDifferenzMinutes] Is Null, 0, [TerminDifferenzMinutes])";
            colDauerEffektiv.UnboundType = DevExpress.Data.UnboundColumnType.Integer;
            colDauerEffektiv.Visible = true;
            colDauerEffektiv.VisibleIndex = 9;
            colDauerEffektiv.Width = 86;
            // 
            // colKSEffektiv
            // 
            colKSEffektiv.Caption = "KS (effektiv)";
            colKSEffektiv.DisplayFormat.FormatString = "c";
            colKSEffektiv.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            colKSEffektiv.FieldName = "colKSEffektiv";
            colKSEffektiv.Name = "colKSEffektiv";
            colKSEffektiv.ShowUnboundExpressionMenu = true;
            colKSEffektiv.UnboundExpression = "Iif([colKSEffektivHidden] > 0, [colKSEffektivHidden], null)";
            colKSEffektiv.UnboundType = DevExpress.Data.UnboundColumnType.Decimal;
            colKSEffektiv.Visible = true;
            colKSEffektiv.VisibleIndex = 13;
            colKSEffektiv.Width = 72;
            // 
            // colKSEffektivHidden
            // 
            colKSEffektivHidden.Caption = "KSEffektivHidden";
            colKSEffektivHidden.DisplayFormat.FormatString = "c";
            colKSEffektivHidden.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            colKSEffektivHidden.FieldName = "colKSEffektivHidden";
            colKSEffektivHidden.Name = "colKSEffektivHidden";
            colKSEffektivHidden.OptionsColumn.ShowInCustomizationForm = false;
            colKSEffektivHidden.UnboundExpression = "Iif([TerminKostensatz] > 0, [TerminKostensatz], 0) + Iif([TerminKostensatz] > 0, [TerminKostensatz], 0) * Iif([TerminRabatt] Is Null, 0, [TerminRabatt]) * -1";
            colKSEffektivHidden.UnboundType = DevExpress.Data.UnboundColumnType.Decimal;
            colKSEffektivHidden.Width = 112;
            // 
            // colFahrkosten
            // 
            colFahrkosten.Caption = "Fahrkosten";
            colFahrkosten.DisplayFormat.FormatString = "c";
            colFahrkosten.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            colFahrkosten.FieldName = "colFahrkosten";
            colFahrkosten.Name = "colFahrkosten";
            colFahrkosten.ShowUnboundExpressionMenu = true;
            colFahrkosten.UnboundExpression = "Iif([colFahrkostenHidden] > 0, [colFahrkostenHidden], null)";
            colFahrkosten.UnboundType = DevExpress.Data.UnboundColumnType.Decimal;
            colFahrkosten.Visible = true;
            colFahrkosten.VisibleIndex = 14;
            colFahrkosten.Width = 74;
            // 
            // colFahrkostenHidden
            // 
            colFahrkostenHidden.Caption = "FahrkostenHidden";
            colFahrkostenHidden.DisplayFormat.FormatString = "c";
            colFahrkostenHidden.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            colFahrkostenHidden.FieldName = "colFahrkostenHidden";
            colFahrkostenHidden.Name = "colFahrkostenHidden";
            colFahrkostenHidden.OptionsColumn.ShowInCustomizationForm = false;
            colFahrkostenHidden.UnboundExpression = resources.GetString("colFahrkostenHidden.UnboundExpression");
            colFahrkostenHidden.UnboundType = DevExpress.Data.UnboundColumnType.Decimal;
            colFahrkostenHidden.Width = 112;
            // 
            // colKostenGesamtHidden
            // 
            colKostenGesamtHidden.Caption = "colKostenGesamtHidden";
            colKostenGesamtHidden.DisplayFormat.FormatString = "c";
            colKostenGesamtHidden.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            colKostenGesamtHidden.FieldName = "colKostenGesamtHidden";
            colKostenGesamtHidden.Name = "colKostenGesamtHidden";
            colKostenGesamtHidden.OptionsColumn.ShowInCustomizationForm = false;
            colKostenGesamtHidden.UnboundExpression = "[colKostenHidden] + Iif([Spesen] Is Null, 0, [Spesen]) + [colFahrkostenHidden]";
            colKostenGesamtHidden.UnboundType = DevExpress.Data.UnboundColumnType.Decimal;
            colKostenGesamtHidden.Width = 112;
            // 
            // BarButtonItem1
            // 
            BarButtonItem1.ActAsDropDown = true;
            BarButtonItem1.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown;
            BarButtonItem1.Caption = "Auswertung";
            BarButtonItem1.DropDownControl = PopupmenuSelectReport;
            BarButtonItem1.Id = 12;
            BarButtonItem1.ImageOptions.ImageIndex = 3;
            BarButtonItem1.ImageOptions.LargeImageIndex = 3;
            BarButtonItem1.Name = "BarButtonItem1";
            // 
            // PopupMenuActivityEntriesGridView
            // 
            PopupMenuActivityEntriesGridView.Name = "PopupMenuActivityEntriesGridView";
            PopupMenuActivityEntriesGridView.Ribbon = RibbonControl;
            // 
            // DockManager1
            // 
            DockManager1.AutoHideContainers.AddRange(new DevExpress.XtraBars.Docking.AutoHideContainer[] { hideContainerRight, hideContainerLeft });
            DockManager1.Form = this;
            DockManager1.LayoutVersion = "2";
            DockManager1.TopZIndexControls.AddRange(new string[] { "DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "System.Windows.Forms.MenuStrip", "System.Windows.Forms.StatusStrip", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl", "DevExpress.XtraBars.Navigation.OfficeNavigationBar", "DevExpress.XtraBars.Navigation.TileNavPane", "DevExpress.XtraBars.TabFormControl" });
            // 
            // hideContainerRight
            // 
            hideContainerRight.BackColor = System.Drawing.Color.FromArgb(240, 240, 240);
            hideContainerRight.Controls.Add(DockPanelPreview);
            hideContainerRight.Controls.Add(DockPanelUserproperties);
            hideContainerRight.Dock = System.Windows.Forms.DockStyle.Right;
            hideContainerRight.Location = new System.Drawing.Point(1249, 158);
            hideContainerRight.Name = "hideContainerRight";
            hideContainerRight.Size = new System.Drawing.Size(21, 617);
            // 
            // DockPanelPreview
            // 
            DockPanelPreview.Controls.Add(DockPanel1_Container);
            DockPanelPreview.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right;
            DockPanelPreview.ID = new Guid("bc75abdd-be17-4ca4-b33f-66afb870a1f3");
            DockPanelPreview.Location = new System.Drawing.Point(0, 0);
            DockPanelPreview.Name = "DockPanelPreview";
            DockPanelPreview.Options.ShowCloseButton = false;
            DockPanelPreview.OriginalSize = new System.Drawing.Size(371, 200);
            DockPanelPreview.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Right;
            DockPanelPreview.SavedIndex = 0;
            DockPanelPreview.Size = new System.Drawing.Size(371, 617);
            DockPanelPreview.Text = "Vorschau";
            DockPanelPreview.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide;
            // 
            // DockPanel1_Container
            // 
            DockPanel1_Container.Controls.Add(PreviewControl1);
            DockPanel1_Container.Location = new System.Drawing.Point(4, 26);
            DockPanel1_Container.Name = "DockPanel1_Container";
            DockPanel1_Container.Size = new System.Drawing.Size(364, 588);
            DockPanel1_Container.TabIndex = 0;
            // 
            // PreviewControl1
            // 
            PreviewControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            PreviewControl1.FilePath = null;
            PreviewControl1.Location = new System.Drawing.Point(0, 0);
            PreviewControl1.Margin = new System.Windows.Forms.Padding(4);
            PreviewControl1.Name = "PreviewControl1";
            PreviewControl1.Size = new System.Drawing.Size(364, 588);
            PreviewControl1.TabIndex = 0;
            // 
            // DockPanelUserproperties
            // 
            DockPanelUserproperties.Controls.Add(ControlContainer2);
            DockPanelUserproperties.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right;
            DockPanelUserproperties.FloatVertical = true;
            DockPanelUserproperties.ID = new Guid("d83612c1-216b-468b-bb7e-e118c5f97908");
            DockPanelUserproperties.Location = new System.Drawing.Point(0, 0);
            DockPanelUserproperties.Name = "DockPanelUserproperties";
            DockPanelUserproperties.Options.ShowCloseButton = false;
            DockPanelUserproperties.OriginalSize = new System.Drawing.Size(267, 200);
            DockPanelUserproperties.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Right;
            DockPanelUserproperties.SavedIndex = 0;
            DockPanelUserproperties.Size = new System.Drawing.Size(267, 625);
            DockPanelUserproperties.Text = "Benutzerdefinierte Variablen";
            DockPanelUserproperties.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide;
            // 
            // ControlContainer2
            // 
            ControlContainer2.Controls.Add(LayoutControlUserProperties);
            ControlContainer2.Location = new System.Drawing.Point(5, 23);
            ControlContainer2.Name = "ControlContainer2";
            ControlContainer2.Size = new System.Drawing.Size(258, 598);
            ControlContainer2.TabIndex = 0;
            // 
            // LayoutControlUserProperties
            // 
            LayoutControlUserProperties.Dock = System.Windows.Forms.DockStyle.Fill;
            LayoutControlUserProperties.Location = new System.Drawing.Point(0, 0);
            LayoutControlUserProperties.Name = "LayoutControlUserProperties";
            LayoutControlUserProperties.OptionsView.UseDefaultDragAndDropRendering = false;
            LayoutControlUserProperties.Root = LayoutControlGroupUserProperties;
            LayoutControlUserProperties.Size = new System.Drawing.Size(258, 598);
            LayoutControlUserProperties.TabIndex = 0;
            LayoutControlUserProperties.Text = "LayoutControl1";
            // 
            // LayoutControlGroupUserProperties
            // 
            LayoutControlGroupUserProperties.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
            LayoutControlGroupUserProperties.GroupBordersVisible = false;
            LayoutControlGroupUserProperties.Name = "LayoutControlGroupUserProperties";
            LayoutControlGroupUserProperties.Size = new System.Drawing.Size(258, 598);
            LayoutControlGroupUserProperties.TextVisible = false;
            // 
            // hideContainerLeft
            // 
            hideContainerLeft.BackColor = System.Drawing.Color.FromArgb(240, 240, 240);
            hideContainerLeft.Controls.Add(DockPanelViews);
            hideContainerLeft.Dock = System.Windows.Forms.DockStyle.Left;
            hideContainerLeft.Location = new System.Drawing.Point(0, 158);
            hideContainerLeft.Name = "hideContainerLeft";
            hideContainerLeft.Size = new System.Drawing.Size(21, 617);
            // 
            // DockPanelViews
            // 
            DockPanelViews.Controls.Add(ControlContainer1);
            DockPanelViews.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            DockPanelViews.ID = new Guid("849e0631-f903-420f-8df7-e452d1ead046");
            DockPanelViews.Location = new System.Drawing.Point(0, 0);
            DockPanelViews.Name = "DockPanelViews";
            DockPanelViews.Options.ShowCloseButton = false;
            DockPanelViews.OriginalSize = new System.Drawing.Size(181, 200);
            DockPanelViews.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            DockPanelViews.SavedIndex = 0;
            DockPanelViews.Size = new System.Drawing.Size(181, 625);
            DockPanelViews.Text = "Ansichten";
            DockPanelViews.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide;
            // 
            // ControlContainer1
            // 
            ControlContainer1.Controls.Add(NavBarControl1);
            ControlContainer1.Location = new System.Drawing.Point(4, 23);
            ControlContainer1.Name = "ControlContainer1";
            ControlContainer1.Size = new System.Drawing.Size(172, 598);
            ControlContainer1.TabIndex = 0;
            // 
            // NavBarControl1
            // 
            NavBarControl1.ActiveGroup = NavBarGroupAnsichten;
            NavBarControl1.ContentButtonHint = null;
            NavBarControl1.Controls.Add(NavBarGroupControlContainer1);
            NavBarControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            NavBarControl1.Groups.AddRange(new DevExpress.XtraNavBar.NavBarGroup[] { NavBarGroupActions, NavBarGroupAnsichten, NavBarGroupAnsichtenUser });
            NavBarControl1.LinkSelectionMode = DevExpress.XtraNavBar.LinkSelectionModeType.OneInGroup;
            NavBarControl1.Location = new System.Drawing.Point(0, 0);
            NavBarControl1.Name = "NavBarControl1";
            NavBarControl1.OptionsNavPane.ExpandedWidth = 172;
            NavBarControl1.OptionsNavPane.ShowExpandButton = false;
            NavBarControl1.OptionsNavPane.ShowOverflowButton = false;
            NavBarControl1.OptionsNavPane.ShowOverflowPanel = false;
            NavBarControl1.PaintStyleKind = DevExpress.XtraNavBar.NavBarViewKind.ExplorerBar;
            NavBarControl1.Size = new System.Drawing.Size(172, 598);
            NavBarControl1.TabIndex = 0;
            NavBarControl1.Text = "NavBarControl1";
            // 
            // NavBarGroupAnsichten
            // 
            NavBarGroupAnsichten.Caption = "Zentrale Ansichten";
            NavBarGroupAnsichten.Expanded = true;
            NavBarGroupAnsichten.Name = "NavBarGroupAnsichten";
            NavBarGroupAnsichten.SelectedLinkIndex = 0;
            // 
            // NavBarGroupControlContainer1
            // 
            NavBarGroupControlContainer1.Controls.Add(cmdAnsichtLoeschen);
            NavBarGroupControlContainer1.Controls.Add(cmdNeueAnsicht);
            NavBarGroupControlContainer1.Controls.Add(cmdAktuelleAnsichSpeichern);
            NavBarGroupControlContainer1.Controls.Add(cmdAnsichtUmbennen);
            NavBarGroupControlContainer1.Name = "NavBarGroupControlContainer1";
            NavBarGroupControlContainer1.Size = new System.Drawing.Size(164, 134);
            NavBarGroupControlContainer1.TabIndex = 0;
            // 
            // cmdAnsichtLoeschen
            // 
            cmdAnsichtLoeschen.Location = new System.Drawing.Point(4, 90);
            cmdAnsichtLoeschen.Name = "cmdAnsichtLoeschen";
            cmdAnsichtLoeschen.Size = new System.Drawing.Size(150, 23);
            cmdAnsichtLoeschen.TabIndex = 7;
            cmdAnsichtLoeschen.Text = "Ansicht löschen...";
            // 
            // cmdNeueAnsicht
            // 
            cmdNeueAnsicht.Location = new System.Drawing.Point(4, 3);
            cmdNeueAnsicht.Name = "cmdNeueAnsicht";
            cmdNeueAnsicht.Size = new System.Drawing.Size(150, 23);
            cmdNeueAnsicht.TabIndex = 4;
            cmdNeueAnsicht.Text = "Als neue Ansicht speichern...";
            // 
            // cmdAktuelleAnsichSpeichern
            // 
            cmdAktuelleAnsichSpeichern.Location = new System.Drawing.Point(4, 32);
            cmdAktuelleAnsichSpeichern.Name = "cmdAktuelleAnsichSpeichern";
            cmdAktuelleAnsichSpeichern.Size = new System.Drawing.Size(150, 23);
            cmdAktuelleAnsichSpeichern.TabIndex = 5;
            cmdAktuelleAnsichSpeichern.Text = "Aktuelle Ansicht speichern...";
            // 
            // cmdAnsichtUmbennen
            // 
            cmdAnsichtUmbennen.Location = new System.Drawing.Point(4, 61);
            cmdAnsichtUmbennen.Name = "cmdAnsichtUmbennen";
            cmdAnsichtUmbennen.Size = new System.Drawing.Size(150, 23);
            cmdAnsichtUmbennen.TabIndex = 6;
            cmdAnsichtUmbennen.Text = "Ansicht umbenennen...";
            // 
            // NavBarGroupActions
            // 
            NavBarGroupActions.Caption = "Einstellungen";
            NavBarGroupActions.ControlContainer = NavBarGroupControlContainer1;
            NavBarGroupActions.GroupClientHeight = 138;
            NavBarGroupActions.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer;
            NavBarGroupActions.Name = "NavBarGroupActions";
            // 
            // NavBarGroupAnsichtenUser
            // 
            NavBarGroupAnsichtenUser.Caption = "Persönliche Ansichten";
            NavBarGroupAnsichtenUser.Expanded = true;
            NavBarGroupAnsichtenUser.Name = "NavBarGroupAnsichtenUser";
            // 
            // PopupMenuGridViewTermine
            // 
            PopupMenuGridViewTermine.ItemLinks.Add(BarButtonItemOpenActivity, true);
            PopupMenuGridViewTermine.ItemLinks.Add(BarButtonItemOpenContact);
            PopupMenuGridViewTermine.ItemLinks.Add(BarButtonItemAddToTask, true);
            PopupMenuGridViewTermine.Name = "PopupMenuGridViewTermine";
            PopupMenuGridViewTermine.Ribbon = RibbonControl;
            // 
            // AppointmentViewsForm
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6.0F, 13.0F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(1270, 799);
            Controls.Add(GridControlAppointment);
            Controls.Add(hideContainerLeft);
            Controls.Add(hideContainerRight);
            Controls.Add(RibbonStatusBar);
            Controls.Add(RibbonControl);
            IconOptions.ImageUri.Uri = "BO_Appointment";
            Name = "AppointmentViewsForm";
            Ribbon = RibbonControl;
            StatusBar = RibbonStatusBar;
            Text = "Termine";
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxAbrechnungsstatus).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemRadioGroup1).EndInit();
            ((System.ComponentModel.ISupportInitialize)RibbonControl).EndInit();
            ((System.ComponentModel.ISupportInitialize)ApplicationMenu1).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDateEdit1.CalendarTimeProperties).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDateEdit1).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDateEdit2.CalendarTimeProperties).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDateEdit2).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemCheckedComboBoxEdit1).EndInit();
            ((System.ComponentModel.ISupportInitialize)PopupMenuRefresh).EndInit();
            ((System.ComponentModel.ISupportInitialize)PopupmenuSelectReport).EndInit();
            ((System.ComponentModel.ISupportInitialize)PopupMenuMarkDropdown).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemMarqueeProgressBar1).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemProgressBar2).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxAddReport).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemCheckedComboBoxEditSelectReport).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxOpenDesigner).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemSpinEditReportSelection).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxReportSelection).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemProgressBar1).EndInit();
            ((System.ComponentModel.ISupportInitialize)GridControlAppointment).EndInit();
            ((System.ComponentModel.ISupportInitialize)GridViewTermine).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDateEdit3.CalendarTimeProperties).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemDateEdit3).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemTextEditKosten).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxTätigkeit).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxZuständig).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemMemoEdit1).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxIndex1).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxIndex2).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxIndex3).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxIndex4).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxIndex5).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxIndex6).EndInit();
            ((System.ComponentModel.ISupportInitialize)RepositoryItemComboBoxTyp).EndInit();
            ((System.ComponentModel.ISupportInitialize)PopupMenuActivityEntriesGridView).EndInit();
            ((System.ComponentModel.ISupportInitialize)DockManager1).EndInit();
            hideContainerRight.ResumeLayout(false);
            DockPanelPreview.ResumeLayout(false);
            DockPanel1_Container.ResumeLayout(false);
            DockPanelUserproperties.ResumeLayout(false);
            ControlContainer2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)LayoutControlUserProperties).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlGroupUserProperties).EndInit();
            hideContainerLeft.ResumeLayout(false);
            DockPanelViews.ResumeLayout(false);
            ControlContainer1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)NavBarControl1).EndInit();
            NavBarControl1.ResumeLayout(false);
            NavBarGroupControlContainer1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)PopupMenuGridViewTermine).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
