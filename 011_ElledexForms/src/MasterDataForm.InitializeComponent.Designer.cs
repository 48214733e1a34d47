using System;
using System.ComponentModel;
using System.Diagnostics;

namespace Elledex.Forms
{
	public partial class MasterDataForm : DevExpress.XtraBars.Ribbon.RibbonForm
	{
        public MasterDataForm()
        {
            InitializeComponent();
            BarButtonItemActivityBtnColor.ItemClick += BarButtonItemActivityBtnColor_ItemClick;
            BarButtonItemNew.ItemClick += BarButtonItemNew_ItemClick;
            BarButtonItemSaveAndClose.ItemClick += BarButtonItemSaveAndClose_ItemClick;
            BarButtonItemSave.ItemClick += BarButtonItemSave_ItemClick;
            BarButtonItemTimerBtns.ItemClick += BarButtonItemTimerBtns_ItemClick;
            FormClosing += MasterDataForm_FormClosing;
            Shown += MasterDataForm_Shown;
            btnStates.ItemClick += btnStates_ItemClick;
        }

        //HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
        //Sie kann mit dem Windows Form-Designer geändert werden.  
        //Verwenden Sie nicht die Codeeditor zum Ändern es.
        [DebuggerStepThrough()]
		private void InitializeComponent()
		{
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MasterDataForm));
            DevExpress.Utils.SuperToolTip toolTipController1_SuperTip = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipItem toolTipItem1 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip toolTipController2_SuperTip = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem1 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem2 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip toolTipController3_SuperTip = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem2 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem3 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip toolTipController4_SuperTip = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem3 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem4 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip toolTipController5_SuperTip = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem4 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem5 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip toolTipController6_SuperTip = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem5 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem6 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip toolTipController7_SuperTip = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem6 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem7 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip toolTipController8_SuperTip = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem7 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem8 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip toolTipController9_SuperTip = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem8 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem9 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.ToolTipSeparatorItem toolTipSeparatorItem1 = new DevExpress.Utils.ToolTipSeparatorItem();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem9 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.SuperToolTip toolTipController10_SuperTip = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem10 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem10 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip toolTipController11_SuperTip = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem11 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem11 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip toolTipController12_SuperTip = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem12 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem12 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip toolTipController13_SuperTip = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem13 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem13 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip toolTipController14_SuperTip = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem14 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem14 = new DevExpress.Utils.ToolTipItem();
            DevExpress.XtraGrid.StyleFormatCondition marker = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition marker2 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition marker3 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition marker4 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition marker5 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition marker6 = new DevExpress.XtraGrid.StyleFormatCondition();
            this.colIsDeleted = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colInaktiv = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colDummyUser = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RibbonControl = new DevExpress.XtraBars.Ribbon.RibbonControl();
            this.btnAdrField1 = new DevExpress.XtraBars.BarButtonItem();
            this.btnAdrField2 = new DevExpress.XtraBars.BarButtonItem();
            this.btnAdrField3 = new DevExpress.XtraBars.BarButtonItem();
            this.btnAdrField4 = new DevExpress.XtraBars.BarButtonItem();
            this.btnAdrField5 = new DevExpress.XtraBars.BarButtonItem();
            this.btnAdrField6 = new DevExpress.XtraBars.BarButtonItem();
            this.btnAdrField7 = new DevExpress.XtraBars.BarButtonItem();
            this.btnAdrField8 = new DevExpress.XtraBars.BarButtonItem();
            this.btnIndex1 = new DevExpress.XtraBars.BarButtonItem();
            this.btnIndex2 = new DevExpress.XtraBars.BarButtonItem();
            this.btnIndex3 = new DevExpress.XtraBars.BarButtonItem();
            this.btnIndex4 = new DevExpress.XtraBars.BarButtonItem();
            this.btnIndex5 = new DevExpress.XtraBars.BarButtonItem();
            this.btnIndex6 = new DevExpress.XtraBars.BarButtonItem();
            this.btnUser = new DevExpress.XtraBars.BarButtonItem();
            this.btnSubject = new DevExpress.XtraBars.BarButtonItem();
            this.btnWorkings = new DevExpress.XtraBars.BarButtonItem();
            this.btnClose = new DevExpress.XtraBars.BarButtonItem();
            this.BarStaticItemCount = new DevExpress.XtraBars.BarStaticItem();
            this.btnUserImportActiveDirectory = new DevExpress.XtraBars.BarButtonItem();
            this.btnSalutions = new DevExpress.XtraBars.BarButtonItem();
            this.btnPosition = new DevExpress.XtraBars.BarButtonItem();
            this.btnProfession = new DevExpress.XtraBars.BarButtonItem();
            this.btnTitlePredicate = new DevExpress.XtraBars.BarButtonItem();
            this.btnTitleAcademic = new DevExpress.XtraBars.BarButtonItem();
            this.btnLetterSalution = new DevExpress.XtraBars.BarButtonItem();
            this.btnLetterEnding = new DevExpress.XtraBars.BarButtonItem();
            this.btnSuffix = new DevExpress.XtraBars.BarButtonItem();
            this.btnCategories = new DevExpress.XtraBars.BarButtonItem();
            this.btnCategoriesReadFromOL = new DevExpress.XtraBars.BarButtonItem();
            this.btnDeleteCategories = new DevExpress.XtraBars.BarButtonItem();
            this.btnStates = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemActivityBtnColor = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemSaveAndClose = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemSave = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemNew = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemDelete = new DevExpress.XtraBars.BarButtonItem();
            this.BarButtonItemTimerBtns = new DevExpress.XtraBars.BarButtonItem();
            this.RibbonPageStart = new DevExpress.XtraBars.Ribbon.RibbonPage();
            this.RibbonPageGroupActions = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.RibbonPageGroupUsers = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.RibbonPageGroupTask = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.RibbonPageGroupAdrFields = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.RibbonPageGroupOther = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.RibbonPageGroupCategorien = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.RibbonStatusBar = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            this.ClientPanel = new DevExpress.XtraEditors.PanelControl();
            this.MasterDataGridControl = new DevExpress.XtraGrid.GridControl();
            this.MasterDataBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.GridViewMain = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colName = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemTextEditFilePath = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.colDescription = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemMemoEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.colIndex1 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemButtonEditIndex = new DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit();
            this.colIndex1Default = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemGridLookUpEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.Index1BindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.RepositoryItemGridLookUpEdit1View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colName1 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colDescription1 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colIndex2 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colIndex2Default = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemGridLookUpEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.Index2BindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.RepositoryItemGridLookUpEdit2View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colName2 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colDescription2 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colIndex3 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colIndex3Default = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemGridLookUpEdit3 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.Index3BindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.RepositoryItemGridLookUpEdit3View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colName3 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colDescription3 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colIndex4 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colIndex4Default = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemGridLookUpEdit4 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.Index4BindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.RepositoryItemGridLookUpEdit4View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colName4 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colDescription4 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colIndex5 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colIndex5Default = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemGridLookUpEdit5 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.Index5BindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.RepositoryItemGridLookUpEdit5View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colName5 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colDescription5 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colIndex6 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colIndex6Default = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemGridLookUpEdit6 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.Index6BindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.RepositoryItemGridLookUpEdit6View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colName6 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colDescription6 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colBody = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colOutlookFolderPathFilter = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colTemplate = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemLookUpEditTemplates = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.colUser = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemLookUpEditZuständigkeit = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.UsersBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.colDueDate = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemDurationEdit = new DevExpress.XtraScheduler.UI.RepositoryItemDuration();
            this.colReminder = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colImportance = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemImageComboBoxImportance = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            this.colStatusOI = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemGridLookUpEditStatusOI = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.StatesBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.RepositoryItemGridLookUpEdit7View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.GridColumn19 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn20 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colStatusOL = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemImageComboBoxStatusOL = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            this.colCompanyName = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colDepartment = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colTelephone = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colFax = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colMobil = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colEMail = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colStreet = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colPLZCity = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colShortSign = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colAdminModus = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colIsContactModulTaskUser = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colElledexTime = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colModuleResources = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colCostEmployee = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colCost = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colCostIntern = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colSeminarverwaltung = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colComment = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colStandort = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colReadOnlyUser = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colFirstname = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colLastName = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colTitle = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colWithOutPreSelectionInvisible = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colPosition = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colMasterDataUser = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colStartElledexTimer = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colColour = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemImageComboBoxCatColor = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            this.ImageCollectionColors = new DevExpress.Utils.ImageCollection(this.components);
            this.colShortCut = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemImageComboBoxCatShortcutKey = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            this.colDeleteLocalCategories = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colSQLConnectionString = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colCanStartIndexer = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colCategoriesMasterDataUserOnly = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colTaskViewXMLFileName = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemComboBoxTaskViewXMLFileNames = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.colContactViewXMLFileName = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemComboBoxContactViewXMLFileNames = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.colDashboardXMLFileName = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemCheckedComboBoxEditDashboardXMLFileNames = new DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit();
            this.colAccountName = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colTKName = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colNebenstelle = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colNumberToAddDialingDisplay = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colSignature = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemComboBoxSignature = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.colPicture = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemComboBoxPicture = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.colActivityBtnColor = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemColorPickEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemColorPickEdit();
            this.colLongText = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemMemoEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.colShortCutSTRG = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemSpinEditShortCut = new DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit();
            this.colUseActualWorkTimer = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colTotalWorkTarget = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemGridLookUpEditAdrField1 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.AdrField1BindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.RepositoryItemGridLookUpEditAdrField1View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.GridColumn55 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn56 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemGridLookUpEditAdrField2 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.AdrField2BindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.RepositoryItemGridLookUpEditAdrField2View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colName7 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colDescription7 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemGridLookUpEditAdrField3 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.AdrField3BindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.RepositoryItemGridLookUpEditAdrField3View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colName8 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colDescription8 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemGridLookUpEditAdrField4 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.AdrField4BindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.RepositoryItemGridLookUpEditAdrField4View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colName9 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colDescription9 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemGridLookUpEditAdrField5 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.AdrField5BindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.RepositoryItemGridLookUpEditAdrField5View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colName10 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colDescription10 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemGridLookUpEditAdrField6 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.AdrField6BindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.RepositoryItemGridLookUpEditAdrField6View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colName11 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colDescription11 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemGridLookUpEditAdrField7 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.AdrField7BindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.RepositoryItemGridLookUpEditAdrField7View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colName12 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colDescription12 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemGridLookUpEditAdrField8 = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.AdrField8BindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.RepositoryItemGridLookUpEditAdrField8View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colName13 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colDescription13 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemButtonEditAdrField = new DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit();
            this.GridViewAdrFields = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.GridColumn1 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn2 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn3 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn4 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn5 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn6 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn7 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn8 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn9 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn10 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn11 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn12 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn13 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn14 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn15 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn16 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn17 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn18 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colAdrFieldsOutlookFolderPathFilter = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RibbonPageGroup2 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.RibbonPageGroup3 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.PopupMenuCategories = new DevExpress.XtraBars.PopupMenu(this.components);
            this.ContainerFixComponent1 = new Elledex.VisualStudioHelper.ContainerFixComponent(this.components);
            ((System.ComponentModel.ISupportInitialize)(this.RibbonControl)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ClientPanel)).BeginInit();
            this.ClientPanel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.MasterDataGridControl)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.MasterDataBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridViewMain)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemTextEditFilePath)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemMemoEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemButtonEditIndex)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Index1BindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit1View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Index2BindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit2View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Index3BindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit3View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Index4BindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit4View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Index5BindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit5View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Index6BindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit6View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditTemplates)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditZuständigkeit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.UsersBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemDurationEdit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemImageComboBoxImportance)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditStatusOI)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.StatesBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit7View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemImageComboBoxStatusOL)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemImageComboBoxCatColor)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ImageCollectionColors)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemImageComboBoxCatShortcutKey)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemComboBoxTaskViewXMLFileNames)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemComboBoxContactViewXMLFileNames)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemCheckedComboBoxEditDashboardXMLFileNames)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemComboBoxSignature)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemComboBoxPicture)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemColorPickEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemMemoEdit2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemSpinEditShortCut)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.AdrField1BindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField1View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.AdrField2BindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField2View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.AdrField3BindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField3View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.AdrField4BindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField4View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.AdrField5BindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField5View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.AdrField6BindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField6View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField7)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.AdrField7BindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField7View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField8)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.AdrField8BindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField8View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemButtonEditAdrField)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridViewAdrFields)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.PopupMenuCategories)).BeginInit();
            this.SuspendLayout();
            // 
            // colIsDeleted
            // 
            this.colIsDeleted.Caption = "Zu Löschen";
            this.colIsDeleted.FieldName = "IsDeleted";
            this.colIsDeleted.MinWidth = 13;
            this.colIsDeleted.Name = "colIsDeleted";
            this.colIsDeleted.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colIsDeleted.Tag = "Categories";
            this.colIsDeleted.ToolTip = resources.GetString("colIsDeleted.ToolTip");
            this.colIsDeleted.Width = 50;
            // 
            // colInaktiv
            // 
            this.colInaktiv.Caption = "Inaktiv";
            this.colInaktiv.FieldName = "Inactiv";
            this.colInaktiv.MinWidth = 13;
            this.colInaktiv.Name = "colInaktiv";
            this.colInaktiv.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colInaktiv.Tag = "Users";
            this.colInaktiv.ToolTip = "Deaktiviert diesen Benutzer, wenn er bspw. länger im Urlaub ist (Der Benutzer ist" + " dann nicht mehr in der Zuständigkeit auswählbar und kann das Elledex nicht mehr" + " starten).";
            this.colInaktiv.Width = 50;
            // 
            // colDummyUser
            // 
            this.colDummyUser.Caption = "Funktions-User";
            this.colDummyUser.FieldName = "DummyUser";
            this.colDummyUser.MinWidth = 13;
            this.colDummyUser.Name = "colDummyUser";
            this.colDummyUser.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colDummyUser.Tag = "Users";
            this.colDummyUser.ToolTip = "Dieser Benutzer kann Elledex nicht starten. Er ist für Gruppen gedacht wie bspw." + " \"Rechnungswesen\" um Vorgänge mehreren Benutzern zuordnen zu können. ";
            this.colDummyUser.Width = 50;
            // 
            // RibbonControl
            // 
            this.RibbonControl.ApplicationButtonImageOptions.ImageUri.Uri = "AllowUsersToEditRanges";
            this.RibbonControl.ApplicationButtonText = "Datei";
            this.RibbonControl.ExpandCollapseItem.Id = 0;
            this.RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.RibbonControl.ExpandCollapseItem,
            this.RibbonControl.SearchEditItem,
            this.btnAdrField1,
            this.btnAdrField2,
            this.btnAdrField3,
            this.btnAdrField4,
            this.btnAdrField5,
            this.btnAdrField6,
            this.btnAdrField7,
            this.btnAdrField8,
            this.btnIndex1,
            this.btnIndex2,
            this.btnIndex3,
            this.btnIndex4,
            this.btnIndex5,
            this.btnIndex6,
            this.btnUser,
            this.btnSubject,
            this.btnWorkings,
            this.btnClose,
            this.BarStaticItemCount,
            this.btnUserImportActiveDirectory,
            this.btnSalutions,
            this.btnPosition,
            this.btnProfession,
            this.btnTitlePredicate,
            this.btnTitleAcademic,
            this.btnLetterSalution,
            this.btnLetterEnding,
            this.btnSuffix,
            this.btnCategories,
            this.btnCategoriesReadFromOL,
            this.btnDeleteCategories,
            this.btnStates,
            this.BarButtonItemActivityBtnColor,
            this.BarButtonItemSaveAndClose,
            this.BarButtonItemSave,
            this.BarButtonItemNew,
            this.BarButtonItemDelete,
            this.BarButtonItemTimerBtns});
            this.RibbonControl.Location = new System.Drawing.Point(0, 0);
            this.RibbonControl.MaxItemId = 70;
            this.RibbonControl.Name = "RibbonControl";
            this.RibbonControl.OptionsMenuMinWidth = 220;
            this.RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
            this.RibbonPageStart});
            this.RibbonControl.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office2010;
            this.RibbonControl.Size = new System.Drawing.Size(1278, 158);
            this.RibbonControl.StatusBar = this.RibbonStatusBar;
            this.RibbonControl.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Below;
            // 
            // btnAdrField1
            // 
            this.btnAdrField1.Caption = "Adrfield1";
            this.btnAdrField1.Id = 1;
            this.btnAdrField1.Name = "btnAdrField1";
            this.btnAdrField1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            // 
            // btnAdrField2
            // 
            this.btnAdrField2.Caption = "AdrField2";
            this.btnAdrField2.Id = 6;
            this.btnAdrField2.Name = "btnAdrField2";
            this.btnAdrField2.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            toolTipItem1.Text = "Importiert alle Kategorien aus Outlook und ggf. aus den Elledex Daten vor der Ve" + "rsion 9.2";
            toolTipController1_SuperTip.Items.Add(toolTipItem1);
            this.btnAdrField2.SuperTip = toolTipController1_SuperTip;
            // 
            // btnAdrField3
            // 
            this.btnAdrField3.Caption = "AdrField3";
            this.btnAdrField3.Id = 7;
            this.btnAdrField3.Name = "btnAdrField3";
            this.btnAdrField3.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            // 
            // btnAdrField4
            // 
            this.btnAdrField4.Caption = "AdrField4";
            this.btnAdrField4.Id = 8;
            this.btnAdrField4.Name = "btnAdrField4";
            this.btnAdrField4.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            // 
            // btnAdrField5
            // 
            this.btnAdrField5.Caption = "AdrField5";
            this.btnAdrField5.Id = 9;
            this.btnAdrField5.Name = "btnAdrField5";
            this.btnAdrField5.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            // 
            // btnAdrField6
            // 
            this.btnAdrField6.Caption = "AdrField6";
            this.btnAdrField6.Id = 10;
            this.btnAdrField6.Name = "btnAdrField6";
            this.btnAdrField6.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            // 
            // btnAdrField7
            // 
            this.btnAdrField7.Caption = "AdrField7";
            this.btnAdrField7.Id = 11;
            this.btnAdrField7.Name = "btnAdrField7";
            this.btnAdrField7.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            // 
            // btnAdrField8
            // 
            this.btnAdrField8.Caption = "AdrField8";
            this.btnAdrField8.Id = 13;
            this.btnAdrField8.Name = "btnAdrField8";
            this.btnAdrField8.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            // 
            // btnIndex1
            // 
            this.btnIndex1.Caption = "Index1";
            this.btnIndex1.Id = 19;
            this.btnIndex1.Name = "btnIndex1";
            // 
            // btnIndex2
            // 
            this.btnIndex2.Caption = "Index2";
            this.btnIndex2.Id = 20;
            this.btnIndex2.Name = "btnIndex2";
            // 
            // btnIndex3
            // 
            this.btnIndex3.Caption = "Index3";
            this.btnIndex3.Id = 21;
            this.btnIndex3.Name = "btnIndex3";
            // 
            // btnIndex4
            // 
            this.btnIndex4.Caption = "Index4";
            this.btnIndex4.Id = 22;
            this.btnIndex4.Name = "btnIndex4";
            // 
            // btnIndex5
            // 
            this.btnIndex5.Caption = "Index5";
            this.btnIndex5.Id = 23;
            this.btnIndex5.Name = "btnIndex5";
            // 
            // btnIndex6
            // 
            this.btnIndex6.Caption = "Index6";
            this.btnIndex6.Id = 24;
            this.btnIndex6.Name = "btnIndex6";
            // 
            // btnUser
            // 
            this.btnUser.Caption = "Benutzer";
            this.btnUser.Id = 25;
            this.btnUser.ImageOptions.ImageUri.Uri = "outlook%20inspired/employees";
            this.btnUser.Name = "btnUser";
            toolTipTitleItem1.Text = "Benutzer";
            toolTipItem2.LeftIndent = 6;
            toolTipItem2.Text = "Hier können alle Elledex editiert / erfasst werden und Berechtigungen, Konfigura" + "tionen hinterlegt werde.";
            toolTipController2_SuperTip.Items.Add(toolTipTitleItem1);
            toolTipController2_SuperTip.Items.Add(toolTipItem2);
            this.btnUser.SuperTip = toolTipController2_SuperTip;
            // 
            // btnSubject
            // 
            this.btnSubject.Caption = "Betreff";
            this.btnSubject.Id = 27;
            this.btnSubject.ImageOptions.ImageUri.Uri = "bo_task";
            this.btnSubject.Name = "btnSubject";
            // 
            // btnWorkings
            // 
            this.btnWorkings.Caption = "Tätigkeiten";
            this.btnWorkings.Id = 29;
            this.btnWorkings.ImageOptions.ImageUri.Uri = "business%20objects/bo_scheduler";
            this.btnWorkings.Name = "btnWorkings";
            toolTipTitleItem2.Text = "Definiert mögliche Tätigkeiten";
            toolTipItem3.LeftIndent = 6;
            toolTipItem3.Text = "Gibt die auswählbaren Tätigkeiten für Termine vor.";
            toolTipController3_SuperTip.Items.Add(toolTipTitleItem2);
            toolTipController3_SuperTip.Items.Add(toolTipItem3);
            this.btnWorkings.SuperTip = toolTipController3_SuperTip;
            // 
            // btnClose
            // 
            this.btnClose.Caption = "Beenden";
            this.btnClose.Id = 34;
            this.btnClose.ImageOptions.ImageUri.Uri = "Close";
            this.btnClose.Name = "btnClose";
            this.btnClose.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            // 
            // BarStaticItemCount
            // 
            this.BarStaticItemCount.Caption = "Anzahl: 0";
            this.BarStaticItemCount.Id = 36;
            this.BarStaticItemCount.Name = "BarStaticItemCount";
            // 
            // btnUserImportActiveDirectory
            // 
            this.btnUserImportActiveDirectory.Caption = "ActiveDirectory Benutzer importieren";
            this.btnUserImportActiveDirectory.Id = 37;
            this.btnUserImportActiveDirectory.ImageOptions.ImageUri.Uri = "Import";
            this.btnUserImportActiveDirectory.Name = "btnUserImportActiveDirectory";
            // 
            // btnSalutions
            // 
            this.btnSalutions.Caption = "Anrede";
            this.btnSalutions.Id = 38;
            this.btnSalutions.Name = "btnSalutions";
            toolTipTitleItem3.Text = "Definiert mögliche Anreden";
            toolTipItem4.LeftIndent = 6;
            toolTipItem4.Text = "Gibt die im Kontakt auswählbaren Anreden vor.";
            toolTipController4_SuperTip.Items.Add(toolTipTitleItem3);
            toolTipController4_SuperTip.Items.Add(toolTipItem4);
            this.btnSalutions.SuperTip = toolTipController4_SuperTip;
            // 
            // btnPosition
            // 
            this.btnPosition.Caption = "Position";
            this.btnPosition.Id = 39;
            this.btnPosition.Name = "btnPosition";
            toolTipTitleItem4.Text = "Definiert mögliche Positionen.";
            toolTipItem5.LeftIndent = 6;
            toolTipItem5.Text = "Gibt die im Kontakt auswählbaren Positionen vor.";
            toolTipController5_SuperTip.Items.Add(toolTipTitleItem4);
            toolTipController5_SuperTip.Items.Add(toolTipItem5);
            this.btnPosition.SuperTip = toolTipController5_SuperTip;
            // 
            // btnProfession
            // 
            this.btnProfession.Caption = "Beruf";
            this.btnProfession.Id = 40;
            this.btnProfession.Name = "btnProfession";
            toolTipTitleItem5.Text = "Definiert mögliche Berufe";
            toolTipItem6.LeftIndent = 6;
            toolTipItem6.Text = "Gibt die im Kontakt auswählbaren Berufe vor.";
            toolTipController6_SuperTip.Items.Add(toolTipTitleItem5);
            toolTipController6_SuperTip.Items.Add(toolTipItem6);
            this.btnProfession.SuperTip = toolTipController6_SuperTip;
            // 
            // btnTitlePredicate
            // 
            this.btnTitlePredicate.Caption = "Prädikat";
            this.btnTitlePredicate.Id = 41;
            this.btnTitlePredicate.Name = "btnTitlePredicate";
            toolTipTitleItem6.Text = "Definiert mögliche Prädikate";
            toolTipItem7.LeftIndent = 6;
            toolTipItem7.Text = "Gibt die im Kontakt auswählbaren Prädikate vor.";
            toolTipController7_SuperTip.Items.Add(toolTipTitleItem6);
            toolTipController7_SuperTip.Items.Add(toolTipItem7);
            this.btnTitlePredicate.SuperTip = toolTipController7_SuperTip;
            // 
            // btnTitleAcademic
            // 
            this.btnTitleAcademic.Caption = "Akad. Titel";
            this.btnTitleAcademic.Id = 42;
            this.btnTitleAcademic.Name = "btnTitleAcademic";
            toolTipTitleItem7.Text = "Definiert mögliche Akademische Titel";
            toolTipItem8.LeftIndent = 6;
            toolTipItem8.Text = "Gibt die im Kontakt auswählbaren Akad. Titel vor.";
            toolTipController8_SuperTip.Items.Add(toolTipTitleItem7);
            toolTipController8_SuperTip.Items.Add(toolTipItem8);
            this.btnTitleAcademic.SuperTip = toolTipController8_SuperTip;
            // 
            // btnLetterSalution
            // 
            this.btnLetterSalution.Caption = "Briefanrede";
            this.btnLetterSalution.Id = 43;
            this.btnLetterSalution.ImageOptions.ImageUri.Uri = "Title";
            this.btnLetterSalution.Name = "btnLetterSalution";
            toolTipTitleItem8.Text = "Definiert mögliche Briefanreden";
            toolTipItem9.LeftIndent = 6;
            toolTipItem9.Text = resources.GetString("ToolTipItem9.Text");
            toolTipTitleItem9.LeftIndent = 6;
            toolTipTitleItem9.Text = "Hinweis: Wenn Sie alle Briefanreden wieder löschen werden die ursprüglichen Werte" + " beim nächsten Start von Elledex wieder eingetragen!";
            toolTipController9_SuperTip.Items.Add(toolTipTitleItem8);
            toolTipController9_SuperTip.Items.Add(toolTipItem9);
            toolTipController9_SuperTip.Items.Add(toolTipSeparatorItem1);
            toolTipController9_SuperTip.Items.Add(toolTipTitleItem9);
            this.btnLetterSalution.SuperTip = toolTipController9_SuperTip;
            // 
            // btnLetterEnding
            // 
            this.btnLetterEnding.Caption = "Schlussformel";
            this.btnLetterEnding.Id = 44;
            this.btnLetterEnding.ImageOptions.ImageUri.Uri = "SnapFooter";
            this.btnLetterEnding.Name = "btnLetterEnding";
            toolTipTitleItem10.Text = "Definiert mögliche Schlussformeln";
            toolTipItem10.LeftIndent = 6;
            toolTipItem10.Text = "Gibt die im Kontakt auswählbaren Schlussformeln vor.";
            toolTipController10_SuperTip.Items.Add(toolTipTitleItem10);
            toolTipController10_SuperTip.Items.Add(toolTipItem10);
            this.btnLetterEnding.SuperTip = toolTipController10_SuperTip;
            // 
            // btnSuffix
            // 
            this.btnSuffix.Caption = "Namenszusatz";
            this.btnSuffix.Id = 45;
            this.btnSuffix.Name = "btnSuffix";
            toolTipTitleItem11.Text = "Definiert mögliche Nameszusätze";
            toolTipItem11.LeftIndent = 6;
            toolTipItem11.Text = "Gibt die im Kontakt auswählbaren Nameszusätze vor.";
            toolTipController11_SuperTip.Items.Add(toolTipTitleItem11);
            toolTipController11_SuperTip.Items.Add(toolTipItem11);
            this.btnSuffix.SuperTip = toolTipController11_SuperTip;
            // 
            // btnCategories
            // 
            this.btnCategories.Caption = "Kategorien";
            this.btnCategories.Id = 46;
            this.btnCategories.ImageOptions.ImageUri.Uri = "outlook%20inspired/categorize";
            this.btnCategories.Name = "btnCategories";
            this.btnCategories.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            toolTipTitleItem12.Text = "Definiert mögliche Kategorien";
            toolTipItem12.LeftIndent = 6;
            toolTipItem12.Text = "Wenn das Modul \"Categories\" aktiv ist können hier die im / mit Elledex genutzte" +
    "n Kategorien zentral verwaltet werden.";
            toolTipController12_SuperTip.Items.Add(toolTipTitleItem12);
            toolTipController12_SuperTip.Items.Add(toolTipItem12);
            this.btnCategories.SuperTip = toolTipController12_SuperTip;
            // 
            // btnCategoriesReadFromOL
            // 
            this.btnCategoriesReadFromOL.Caption = "Kategorien importieren";
            this.btnCategoriesReadFromOL.Id = 50;
            this.btnCategoriesReadFromOL.Name = "btnCategoriesReadFromOL";
            this.btnCategoriesReadFromOL.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            toolTipTitleItem13.Text = "Kategorien aus Outlook-Elementen importieren";
            toolTipItem13.LeftIndent = 6;
            toolTipItem13.Text = resources.GetString("ToolTipItem13.Text");
            toolTipController13_SuperTip.Items.Add(toolTipTitleItem13);
            toolTipController13_SuperTip.Items.Add(toolTipItem13);
            this.btnCategoriesReadFromOL.SuperTip = toolTipController13_SuperTip;
            // 
            // btnDeleteCategories
            // 
            this.btnDeleteCategories.Caption = "Markierte Kategorien entgültig löschen";
            this.btnDeleteCategories.Id = 62;
            this.btnDeleteCategories.ImageOptions.ImageUri.Uri = "Delete";
            this.btnDeleteCategories.Name = "btnDeleteCategories";
            // 
            // btnStates
            // 
            this.btnStates.Caption = "Status";
            this.btnStates.Id = 63;
            this.btnStates.ImageOptions.ImageUri.Uri = "State_Task_InProgress";
            this.btnStates.Name = "btnStates";
            // 
            // BarButtonItemActivityBtnColor
            // 
            this.BarButtonItemActivityBtnColor.Caption = "Textbausteine";
            this.BarButtonItemActivityBtnColor.Id = 64;
            this.BarButtonItemActivityBtnColor.ImageOptions.ImageUri.Uri = "icon%20builder/actions_comment";
            this.BarButtonItemActivityBtnColor.Name = "BarButtonItemActivityBtnColor";
            toolTipTitleItem14.Text = "Textbausteine";
            toolTipItem14.LeftIndent = 6;
            toolTipItem14.Text = "Definiert Textbausteine für den Vorgang. Wird einer dieser Textbausteine ausgewäh" +
    "lt wird der Text als neuer Texteintrag hinzugefügt und ggf. eine Hintergrundfarb" +
    "e definiert.";
            toolTipController14_SuperTip.Items.Add(toolTipTitleItem14);
            toolTipController14_SuperTip.Items.Add(toolTipItem14);
            this.BarButtonItemActivityBtnColor.SuperTip = toolTipController14_SuperTip;
            // 
            // BarButtonItemSaveAndClose
            // 
            this.BarButtonItemSaveAndClose.Caption = "Speichern und schließen";
            this.BarButtonItemSaveAndClose.Id = 65;
            this.BarButtonItemSaveAndClose.ImageOptions.ImageUri.Uri = "SaveAndClose";
            this.BarButtonItemSaveAndClose.Name = "BarButtonItemSaveAndClose";
            this.BarButtonItemSaveAndClose.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText;
            // 
            // BarButtonItemSave
            // 
            this.BarButtonItemSave.Caption = "Speichern";
            this.BarButtonItemSave.Id = 66;
            this.BarButtonItemSave.ImageOptions.ImageUri.Uri = "Save";
            this.BarButtonItemSave.Name = "BarButtonItemSave";
            this.BarButtonItemSave.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            // 
            // BarButtonItemNew
            // 
            this.BarButtonItemNew.Caption = "Neu hinzufügen";
            this.BarButtonItemNew.Id = 67;
            this.BarButtonItemNew.ImageOptions.ImageUri.Uri = "Add";
            this.BarButtonItemNew.Name = "BarButtonItemNew";
            this.BarButtonItemNew.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText;
            // 
            // BarButtonItemDelete
            // 
            this.BarButtonItemDelete.Caption = "Eintrag löschen";
            this.BarButtonItemDelete.Id = 68;
            this.BarButtonItemDelete.ImageOptions.ImageUri.Uri = "Delete";
            this.BarButtonItemDelete.Name = "BarButtonItemDelete";
            // 
            // BarButtonItemTimerBtns
            // 
            this.BarButtonItemTimerBtns.Caption = "Timer-Texte";
            this.BarButtonItemTimerBtns.Id = 69;
            this.BarButtonItemTimerBtns.ImageOptions.SvgImage = ((DevExpress.Utils.Svg.SvgImage)(resources.GetObject("BarButtonItemTimerBtns.ImageOptions.SvgImage")));
            this.BarButtonItemTimerBtns.Name = "BarButtonItemTimerBtns";
            // 
            // RibbonPageStart
            // 
            this.RibbonPageStart.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
            this.RibbonPageGroupActions,
            this.RibbonPageGroupUsers,
            this.RibbonPageGroupTask,
            this.RibbonPageGroupAdrFields,
            this.RibbonPageGroupOther,
            this.RibbonPageGroupCategorien});
            this.RibbonPageStart.Name = "RibbonPageStart";
            this.RibbonPageStart.Text = "Start";
            // 
            // RibbonPageGroupActions
            // 
            this.RibbonPageGroupActions.ItemLinks.Add(this.BarButtonItemSaveAndClose);
            this.RibbonPageGroupActions.ItemLinks.Add(this.btnClose, true);
            this.RibbonPageGroupActions.ItemLinks.Add(this.BarButtonItemSave);
            this.RibbonPageGroupActions.ItemLinks.Add(this.BarButtonItemNew, true);
            this.RibbonPageGroupActions.ItemLinks.Add(this.BarButtonItemDelete);
            this.RibbonPageGroupActions.Name = "RibbonPageGroupActions";
            this.RibbonPageGroupActions.State = DevExpress.XtraBars.Ribbon.RibbonPageGroupState.Expanded;
            this.RibbonPageGroupActions.Text = "Aktionen";
            // 
            // RibbonPageGroupUsers
            // 
            this.RibbonPageGroupUsers.AllowTextClipping = false;
            this.RibbonPageGroupUsers.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            this.RibbonPageGroupUsers.ItemLinks.Add(this.btnUser);
            this.RibbonPageGroupUsers.ItemLinks.Add(this.btnUserImportActiveDirectory);
            this.RibbonPageGroupUsers.Name = "RibbonPageGroupUsers";
            this.RibbonPageGroupUsers.Text = "Benutzer";
            // 
            // RibbonPageGroupTask
            // 
            this.RibbonPageGroupTask.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            this.RibbonPageGroupTask.ImageOptions.ImageUri.Uri = "bo_task";
            this.RibbonPageGroupTask.ItemLinks.Add(this.btnSubject);
            this.RibbonPageGroupTask.ItemLinks.Add(this.btnIndex1, true);
            this.RibbonPageGroupTask.ItemLinks.Add(this.btnIndex2);
            this.RibbonPageGroupTask.ItemLinks.Add(this.btnIndex3);
            this.RibbonPageGroupTask.ItemLinks.Add(this.btnIndex4);
            this.RibbonPageGroupTask.ItemLinks.Add(this.btnIndex5);
            this.RibbonPageGroupTask.ItemLinks.Add(this.btnIndex6);
            this.RibbonPageGroupTask.Name = "RibbonPageGroupTask";
            this.RibbonPageGroupTask.Text = "Vorgang";
            // 
            // RibbonPageGroupAdrFields
            // 
            this.RibbonPageGroupAdrFields.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            this.RibbonPageGroupAdrFields.ImageOptions.ImageUri.Uri = "bo_contact";
            this.RibbonPageGroupAdrFields.ItemLinks.Add(this.btnAdrField1);
            this.RibbonPageGroupAdrFields.ItemLinks.Add(this.btnAdrField2);
            this.RibbonPageGroupAdrFields.ItemLinks.Add(this.btnAdrField3);
            this.RibbonPageGroupAdrFields.ItemLinks.Add(this.btnAdrField4);
            this.RibbonPageGroupAdrFields.ItemLinks.Add(this.btnAdrField5);
            this.RibbonPageGroupAdrFields.ItemLinks.Add(this.btnAdrField6);
            this.RibbonPageGroupAdrFields.ItemLinks.Add(this.btnAdrField7);
            this.RibbonPageGroupAdrFields.ItemLinks.Add(this.btnAdrField8);
            this.RibbonPageGroupAdrFields.ItemsLayout = DevExpress.XtraBars.Ribbon.RibbonPageGroupItemsLayout.TwoRows;
            this.RibbonPageGroupAdrFields.Name = "RibbonPageGroupAdrFields";
            this.RibbonPageGroupAdrFields.Text = "Kontakt";
            // 
            // RibbonPageGroupOther
            // 
            this.RibbonPageGroupOther.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            this.RibbonPageGroupOther.ItemLinks.Add(this.btnWorkings, false, "", "", true);
            this.RibbonPageGroupOther.ItemLinks.Add(this.btnSalutions, true, "", "", true);
            this.RibbonPageGroupOther.ItemLinks.Add(this.btnPosition, false, "", "", true);
            this.RibbonPageGroupOther.ItemLinks.Add(this.btnProfession, false, "", "", true);
            this.RibbonPageGroupOther.ItemLinks.Add(this.btnTitlePredicate, false, "", "", true);
            this.RibbonPageGroupOther.ItemLinks.Add(this.btnTitleAcademic, false, "", "", true);
            this.RibbonPageGroupOther.ItemLinks.Add(this.btnSuffix, false, "", "", true);
            this.RibbonPageGroupOther.ItemLinks.Add(this.btnLetterSalution, true);
            this.RibbonPageGroupOther.ItemLinks.Add(this.btnLetterEnding);
            this.RibbonPageGroupOther.ItemLinks.Add(this.btnStates, true);
            this.RibbonPageGroupOther.ItemLinks.Add(this.BarButtonItemActivityBtnColor);
            this.RibbonPageGroupOther.ItemLinks.Add(this.BarButtonItemTimerBtns);
            this.RibbonPageGroupOther.Name = "RibbonPageGroupOther";
            this.RibbonPageGroupOther.Text = "Diverse";
            // 
            // RibbonPageGroupCategorien
            // 
            this.RibbonPageGroupCategorien.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.False;
            this.RibbonPageGroupCategorien.ImageOptions.ImageUri.Uri = "outlook%20inspired/categorize";
            this.RibbonPageGroupCategorien.ItemLinks.Add(this.btnCategories);
            this.RibbonPageGroupCategorien.ItemLinks.Add(this.btnCategoriesReadFromOL);
            this.RibbonPageGroupCategorien.Name = "RibbonPageGroupCategorien";
            this.RibbonPageGroupCategorien.Text = "Kategorien";
            // 
            // RibbonStatusBar
            // 
            this.RibbonStatusBar.ItemLinks.Add(this.BarStaticItemCount);
            this.RibbonStatusBar.Location = new System.Drawing.Point(0, 728);
            this.RibbonStatusBar.Name = "RibbonStatusBar";
            this.RibbonStatusBar.Ribbon = this.RibbonControl;
            this.RibbonStatusBar.Size = new System.Drawing.Size(1278, 24);
            // 
            // ClientPanel
            // 
            this.ClientPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.ClientPanel.Controls.Add(this.MasterDataGridControl);
            this.ClientPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ClientPanel.Location = new System.Drawing.Point(0, 158);
            this.ClientPanel.Name = "ClientPanel";
            this.ClientPanel.Size = new System.Drawing.Size(1278, 570);
            this.ClientPanel.TabIndex = 2;
            // 
            // MasterDataGridControl
            // 
            this.MasterDataGridControl.Cursor = System.Windows.Forms.Cursors.Default;
            this.MasterDataGridControl.DataMember = null;
            this.MasterDataGridControl.DataSource = this.MasterDataBindingSource;
            this.MasterDataGridControl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.MasterDataGridControl.EmbeddedNavigator.Buttons.Append.Hint = "Neu hinzufügen";
            this.MasterDataGridControl.EmbeddedNavigator.Buttons.Append.ImageIndex = 6;
            this.MasterDataGridControl.EmbeddedNavigator.Buttons.CancelEdit.Visible = false;
            this.MasterDataGridControl.EmbeddedNavigator.Buttons.Edit.Visible = false;
            this.MasterDataGridControl.EmbeddedNavigator.Buttons.EndEdit.Visible = false;
            this.MasterDataGridControl.EmbeddedNavigator.Buttons.First.Visible = false;
            this.MasterDataGridControl.EmbeddedNavigator.Buttons.Last.Visible = false;
            this.MasterDataGridControl.EmbeddedNavigator.Buttons.Next.Visible = false;
            this.MasterDataGridControl.EmbeddedNavigator.Buttons.NextPage.Visible = false;
            this.MasterDataGridControl.EmbeddedNavigator.Buttons.Prev.Visible = false;
            this.MasterDataGridControl.EmbeddedNavigator.Buttons.PrevPage.Visible = false;
            this.MasterDataGridControl.EmbeddedNavigator.Buttons.Remove.ImageIndex = 7;
            this.MasterDataGridControl.Location = new System.Drawing.Point(0, 0);
            this.MasterDataGridControl.MainView = this.GridViewMain;
            this.MasterDataGridControl.MenuManager = this.RibbonControl;
            this.MasterDataGridControl.Name = "MasterDataGridControl";
            this.MasterDataGridControl.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.RepositoryItemLookUpEditZuständigkeit,
            this.RepositoryItemButtonEditIndex,
            this.RepositoryItemGridLookUpEdit1,
            this.RepositoryItemGridLookUpEdit2,
            this.RepositoryItemGridLookUpEdit3,
            this.RepositoryItemGridLookUpEdit4,
            this.RepositoryItemGridLookUpEdit5,
            this.RepositoryItemGridLookUpEdit6,
            this.RepositoryItemDurationEdit,
            this.RepositoryItemMemoEdit1,
            this.RepositoryItemImageComboBoxStatusOL,
            this.RepositoryItemImageComboBoxImportance,
            this.RepositoryItemLookUpEditTemplates,
            this.RepositoryItemImageComboBoxCatColor,
            this.RepositoryItemImageComboBoxCatShortcutKey,
            this.RepositoryItemGridLookUpEditAdrField1,
            this.RepositoryItemGridLookUpEditAdrField2,
            this.RepositoryItemGridLookUpEditAdrField3,
            this.RepositoryItemGridLookUpEditAdrField4,
            this.RepositoryItemGridLookUpEditAdrField5,
            this.RepositoryItemGridLookUpEditAdrField6,
            this.RepositoryItemGridLookUpEditAdrField7,
            this.RepositoryItemGridLookUpEditAdrField8,
            this.RepositoryItemButtonEditAdrField,
            this.RepositoryItemTextEditFilePath,
            this.RepositoryItemComboBoxTaskViewXMLFileNames,
            this.RepositoryItemComboBoxContactViewXMLFileNames,
            this.RepositoryItemGridLookUpEditStatusOI,
            this.RepositoryItemCheckedComboBoxEditDashboardXMLFileNames,
            this.RepositoryItemComboBoxSignature,
            this.RepositoryItemComboBoxPicture,
            this.RepositoryItemColorPickEdit1,
            this.RepositoryItemMemoEdit2,
            this.RepositoryItemSpinEditShortCut});
            this.MasterDataGridControl.Size = new System.Drawing.Size(1278, 570);
            this.MasterDataGridControl.TabIndex = 0;
            this.MasterDataGridControl.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.GridViewMain,
            this.GridViewAdrFields});
            // 
            // MasterDataBindingSource
            // 
            this.MasterDataBindingSource.DataSource = typeof(Elledex.Core.Items.MasterData);
            this.MasterDataBindingSource.Filter = "";
            this.MasterDataBindingSource.Sort = "";
            // 
            // GridViewMain
            // 
            this.GridViewMain.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colName,
            this.colDescription,
            this.colIndex1,
            this.colIndex1Default,
            this.colIndex2,
            this.colIndex2Default,
            this.colIndex3,
            this.colIndex3Default,
            this.colIndex4,
            this.colIndex4Default,
            this.colIndex5,
            this.colIndex5Default,
            this.colIndex6,
            this.colIndex6Default,
            this.colBody,
            this.colOutlookFolderPathFilter,
            this.colTemplate,
            this.colUser,
            this.colDueDate,
            this.colReminder,
            this.colImportance,
            this.colStatusOI,
            this.colStatusOL,
            this.colCompanyName,
            this.colDepartment,
            this.colTelephone,
            this.colFax,
            this.colMobil,
            this.colEMail,
            this.colStreet,
            this.colPLZCity,
            this.colShortSign,
            this.colAdminModus,
            this.colIsContactModulTaskUser,
            this.colElledexTime,
            this.colModuleResources,
            this.colCostEmployee,
            this.colCost,
            this.colCostIntern,
            this.colSeminarverwaltung,
            this.colComment,
            this.colID,
            this.colStandort,
            this.colInaktiv,
            this.colReadOnlyUser,
            this.colFirstname,
            this.colLastName,
            this.colTitle,
            this.colWithOutPreSelectionInvisible,
            this.colPosition,
            this.colMasterDataUser,
            this.colDummyUser,
            this.colStartElledexTimer,
            this.colColour,
            this.colShortCut,
            this.colIsDeleted,
            this.colDeleteLocalCategories,
            this.colSQLConnectionString,
            this.colCanStartIndexer,
            this.colCategoriesMasterDataUserOnly,
            this.colTaskViewXMLFileName,
            this.colContactViewXMLFileName,
            this.colDashboardXMLFileName,
            this.colAccountName,
            this.colTKName,
            this.colNebenstelle,
            this.colNumberToAddDialingDisplay,
            this.colSignature,
            this.colPicture,
            this.colActivityBtnColor,
            this.colLongText,
            this.colShortCutSTRG,
            this.colUseActualWorkTimer,
            this.colTotalWorkTarget});
            this.GridViewMain.CustomizationFormBounds = new System.Drawing.Rectangle(1259, 136, 200, 529);
            this.GridViewMain.DetailHeight = 239;
            this.GridViewMain.FixedLineWidth = 1;
            marker.Appearance.ForeColor = System.Drawing.Color.LightGray;
            marker.Appearance.Options.UseForeColor = true;
            marker.ApplyToRow = true;
            marker.Column = this.colIsDeleted;
            marker.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal;
            marker.Value1 = "True";
            marker2.Appearance.BackColor = System.Drawing.Color.LightGray;
            marker2.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Italic);
            marker2.Appearance.Options.UseBackColor = true;
            marker2.Appearance.Options.UseFont = true;
            marker2.ApplyToRow = true;
            marker2.Column = this.colInaktiv;
            marker2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal;
            marker2.Value1 = "True";
            marker3.Appearance.BackColor = System.Drawing.Color.WhiteSmoke;
            marker3.Appearance.Options.UseBackColor = true;
            marker3.ApplyToRow = true;
            marker3.Column = this.colDummyUser;
            marker3.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal;
            marker3.Value1 = "True";
            this.GridViewMain.FormatConditions.AddRange(new DevExpress.XtraGrid.StyleFormatCondition[] {
            marker,
            marker2,
            marker3});
            this.GridViewMain.GridControl = this.MasterDataGridControl;
            this.GridViewMain.Name = "GridViewMain";
            this.GridViewMain.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.True;
            this.GridViewMain.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown;
            this.GridViewMain.OptionsClipboard.CopyColumnHeaders = DevExpress.Utils.DefaultBoolean.False;
            this.GridViewMain.OptionsCustomization.AllowRowSizing = true;
            this.GridViewMain.OptionsCustomization.CustomizationFormSearchBoxVisible = true;
            this.GridViewMain.OptionsDetail.EnableMasterViewMode = false;
            this.GridViewMain.OptionsNavigation.EnterMoveNextColumn = true;
            this.GridViewMain.OptionsSelection.MultiSelect = true;
            this.GridViewMain.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect;
            this.GridViewMain.OptionsView.ColumnAutoWidth = false;
            this.GridViewMain.OptionsView.RowAutoHeight = true;
            this.GridViewMain.OptionsView.ShowAutoFilterRow = true;
            this.GridViewMain.OptionsView.ShowGroupPanel = false;
            this.GridViewMain.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.colShortCut, DevExpress.Data.ColumnSortOrder.Ascending),
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.colName, DevExpress.Data.ColumnSortOrder.Ascending)});
            // 
            // colName
            // 
            this.colName.ColumnEdit = this.RepositoryItemTextEditFilePath;
            this.colName.FieldName = "Name";
            this.colName.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left;
            this.colName.MinWidth = 53;
            this.colName.Name = "colName";
            this.colName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colName.Visible = true;
            this.colName.VisibleIndex = 0;
            this.colName.Width = 84;
            // 
            // RepositoryItemTextEditFilePath
            // 
            this.RepositoryItemTextEditFilePath.AutoHeight = false;
            this.RepositoryItemTextEditFilePath.Mask.EditMask = "[0-9A-Za-zäöüÄÖÜ#_-/\\\\\\+]+.*";
            this.RepositoryItemTextEditFilePath.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx;
            this.RepositoryItemTextEditFilePath.Mask.SaveLiteral = false;
            this.RepositoryItemTextEditFilePath.Mask.ShowPlaceHolders = false;
            this.RepositoryItemTextEditFilePath.Name = "RepositoryItemTextEditFilePath";
            // 
            // colDescription
            // 
            this.colDescription.Caption = "Beschreibung";
            this.colDescription.ColumnEdit = this.RepositoryItemMemoEdit1;
            this.colDescription.FieldName = "Description";
            this.colDescription.MinWidth = 53;
            this.colDescription.Name = "colDescription";
            this.colDescription.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colDescription.ToolTip = "Startet automatisch den Timer wenn dieses Indexfeld im Vorgang ausgewählt wurde " +
    "und das Modul \"Elledex Tim\" aktiv ist";
            this.colDescription.Visible = true;
            this.colDescription.VisibleIndex = 1;
            this.colDescription.Width = 81;
            // 
            // RepositoryItemMemoEdit1
            // 
            this.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1";
            this.RepositoryItemMemoEdit1.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            this.RepositoryItemMemoEdit1.WordWrap = false;
            // 
            // colIndex1
            // 
            this.colIndex1.ColumnEdit = this.RepositoryItemButtonEditIndex;
            this.colIndex1.FieldName = "Index1.SelectionString";
            this.colIndex1.MaxWidth = 200;
            this.colIndex1.MinWidth = 13;
            this.colIndex1.Name = "colIndex1";
            this.colIndex1.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colIndex1.Tag = true;
            this.colIndex1.Visible = true;
            this.colIndex1.VisibleIndex = 2;
            this.colIndex1.Width = 42;
            // 
            // RepositoryItemButtonEditIndex
            // 
            this.RepositoryItemButtonEditIndex.AutoHeight = false;
            this.RepositoryItemButtonEditIndex.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.RepositoryItemButtonEditIndex.Name = "RepositoryItemButtonEditIndex";
            this.RepositoryItemButtonEditIndex.ReadOnly = true;
            this.RepositoryItemButtonEditIndex.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor;
            // 
            // colIndex1Default
            // 
            this.colIndex1Default.Caption = "Index1 V";
            this.colIndex1Default.ColumnEdit = this.RepositoryItemGridLookUpEdit1;
            this.colIndex1Default.FieldName = "Index1.DefaultValue";
            this.colIndex1Default.MinWidth = 13;
            this.colIndex1Default.Name = "colIndex1Default";
            this.colIndex1Default.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colIndex1Default.Tag = true;
            this.colIndex1Default.Visible = true;
            this.colIndex1Default.VisibleIndex = 3;
            this.colIndex1Default.Width = 47;
            // 
            // RepositoryItemGridLookUpEdit1
            // 
            this.RepositoryItemGridLookUpEdit1.AutoHeight = false;
            this.RepositoryItemGridLookUpEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemGridLookUpEdit1.DataSource = this.Index1BindingSource;
            this.RepositoryItemGridLookUpEdit1.DisplayMember = "Name";
            this.RepositoryItemGridLookUpEdit1.Name = "RepositoryItemGridLookUpEdit1";
            this.RepositoryItemGridLookUpEdit1.NullText = "";
            this.RepositoryItemGridLookUpEdit1.PopupView = this.RepositoryItemGridLookUpEdit1View;
            this.RepositoryItemGridLookUpEdit1.ValueMember = "Name";
            // 
            // Index1BindingSource
            // 
            this.Index1BindingSource.DataSource = typeof(Elledex.Core.Items.MasterData.Index);
            this.Index1BindingSource.Filter = "";
            // 
            // RepositoryItemGridLookUpEdit1View
            // 
            this.RepositoryItemGridLookUpEdit1View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colName1,
            this.colDescription1});
            this.RepositoryItemGridLookUpEdit1View.FixedLineWidth = 3;
            this.RepositoryItemGridLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.RepositoryItemGridLookUpEdit1View.Name = "RepositoryItemGridLookUpEdit1View";
            this.RepositoryItemGridLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.RepositoryItemGridLookUpEdit1View.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.RepositoryItemGridLookUpEdit1View.OptionsView.ShowGroupPanel = false;
            this.RepositoryItemGridLookUpEdit1View.OptionsView.ShowIndicator = false;
            this.RepositoryItemGridLookUpEdit1View.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.colName1, DevExpress.Data.ColumnSortOrder.Ascending)});
            // 
            // colName1
            // 
            this.colName1.FieldName = "Name";
            this.colName1.Name = "colName1";
            this.colName1.Visible = true;
            this.colName1.VisibleIndex = 0;
            // 
            // colDescription1
            // 
            this.colDescription1.Caption = "Beschreibung";
            this.colDescription1.FieldName = "Description";
            this.colDescription1.Name = "colDescription1";
            this.colDescription1.Visible = true;
            this.colDescription1.VisibleIndex = 1;
            // 
            // colIndex2
            // 
            this.colIndex2.ColumnEdit = this.RepositoryItemButtonEditIndex;
            this.colIndex2.FieldName = "Index2.SelectionString";
            this.colIndex2.MaxWidth = 200;
            this.colIndex2.MinWidth = 13;
            this.colIndex2.Name = "colIndex2";
            this.colIndex2.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colIndex2.Tag = true;
            this.colIndex2.Visible = true;
            this.colIndex2.VisibleIndex = 4;
            this.colIndex2.Width = 53;
            // 
            // colIndex2Default
            // 
            this.colIndex2Default.Caption = "Index2 V ";
            this.colIndex2Default.ColumnEdit = this.RepositoryItemGridLookUpEdit2;
            this.colIndex2Default.FieldName = "Index2.DefaultValue";
            this.colIndex2Default.MinWidth = 13;
            this.colIndex2Default.Name = "colIndex2Default";
            this.colIndex2Default.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colIndex2Default.Tag = true;
            this.colIndex2Default.Visible = true;
            this.colIndex2Default.VisibleIndex = 5;
            this.colIndex2Default.Width = 44;
            // 
            // RepositoryItemGridLookUpEdit2
            // 
            this.RepositoryItemGridLookUpEdit2.AutoHeight = false;
            this.RepositoryItemGridLookUpEdit2.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemGridLookUpEdit2.DataSource = this.Index2BindingSource;
            this.RepositoryItemGridLookUpEdit2.DisplayMember = "Name";
            this.RepositoryItemGridLookUpEdit2.Name = "RepositoryItemGridLookUpEdit2";
            this.RepositoryItemGridLookUpEdit2.NullText = "";
            this.RepositoryItemGridLookUpEdit2.PopupView = this.RepositoryItemGridLookUpEdit2View;
            this.RepositoryItemGridLookUpEdit2.ValueMember = "Name";
            // 
            // Index2BindingSource
            // 
            this.Index2BindingSource.DataSource = typeof(Elledex.Core.Items.MasterData.Index);
            // 
            // RepositoryItemGridLookUpEdit2View
            // 
            this.RepositoryItemGridLookUpEdit2View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colName2,
            this.colDescription2});
            this.RepositoryItemGridLookUpEdit2View.FixedLineWidth = 3;
            this.RepositoryItemGridLookUpEdit2View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.RepositoryItemGridLookUpEdit2View.Name = "RepositoryItemGridLookUpEdit2View";
            this.RepositoryItemGridLookUpEdit2View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.RepositoryItemGridLookUpEdit2View.OptionsView.ShowGroupPanel = false;
            this.RepositoryItemGridLookUpEdit2View.OptionsView.ShowIndicator = false;
            this.RepositoryItemGridLookUpEdit2View.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.colName2, DevExpress.Data.ColumnSortOrder.Ascending)});
            // 
            // colName2
            // 
            this.colName2.FieldName = "Name";
            this.colName2.Name = "colName2";
            this.colName2.Visible = true;
            this.colName2.VisibleIndex = 0;
            // 
            // colDescription2
            // 
            this.colDescription2.Caption = "Beschreibung";
            this.colDescription2.FieldName = "Description";
            this.colDescription2.Name = "colDescription2";
            this.colDescription2.Visible = true;
            this.colDescription2.VisibleIndex = 1;
            // 
            // colIndex3
            // 
            this.colIndex3.ColumnEdit = this.RepositoryItemButtonEditIndex;
            this.colIndex3.FieldName = "Index3.SelectionString";
            this.colIndex3.MaxWidth = 200;
            this.colIndex3.MinWidth = 13;
            this.colIndex3.Name = "colIndex3";
            this.colIndex3.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colIndex3.Tag = true;
            this.colIndex3.Visible = true;
            this.colIndex3.VisibleIndex = 6;
            this.colIndex3.Width = 30;
            // 
            // colIndex3Default
            // 
            this.colIndex3Default.Caption = "Index3 V";
            this.colIndex3Default.ColumnEdit = this.RepositoryItemGridLookUpEdit3;
            this.colIndex3Default.FieldName = "Index3.DefaultValue";
            this.colIndex3Default.MinWidth = 13;
            this.colIndex3Default.Name = "colIndex3Default";
            this.colIndex3Default.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colIndex3Default.Tag = true;
            this.colIndex3Default.Visible = true;
            this.colIndex3Default.VisibleIndex = 7;
            this.colIndex3Default.Width = 44;
            // 
            // RepositoryItemGridLookUpEdit3
            // 
            this.RepositoryItemGridLookUpEdit3.AutoHeight = false;
            this.RepositoryItemGridLookUpEdit3.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemGridLookUpEdit3.DataSource = this.Index3BindingSource;
            this.RepositoryItemGridLookUpEdit3.DisplayMember = "Name";
            this.RepositoryItemGridLookUpEdit3.Name = "RepositoryItemGridLookUpEdit3";
            this.RepositoryItemGridLookUpEdit3.NullText = "";
            this.RepositoryItemGridLookUpEdit3.PopupView = this.RepositoryItemGridLookUpEdit3View;
            this.RepositoryItemGridLookUpEdit3.ValueMember = "Name";
            // 
            // Index3BindingSource
            // 
            this.Index3BindingSource.DataSource = typeof(Elledex.Core.Items.MasterData.Index);
            // 
            // RepositoryItemGridLookUpEdit3View
            // 
            this.RepositoryItemGridLookUpEdit3View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colName3,
            this.colDescription3});
            this.RepositoryItemGridLookUpEdit3View.FixedLineWidth = 3;
            this.RepositoryItemGridLookUpEdit3View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.RepositoryItemGridLookUpEdit3View.Name = "RepositoryItemGridLookUpEdit3View";
            this.RepositoryItemGridLookUpEdit3View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.RepositoryItemGridLookUpEdit3View.OptionsView.ShowGroupPanel = false;
            this.RepositoryItemGridLookUpEdit3View.OptionsView.ShowIndicator = false;
            this.RepositoryItemGridLookUpEdit3View.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.colName3, DevExpress.Data.ColumnSortOrder.Ascending)});
            // 
            // colName3
            // 
            this.colName3.FieldName = "Name";
            this.colName3.Name = "colName3";
            this.colName3.Visible = true;
            this.colName3.VisibleIndex = 0;
            // 
            // colDescription3
            // 
            this.colDescription3.Caption = "Beschreibung";
            this.colDescription3.FieldName = "Description";
            this.colDescription3.Name = "colDescription3";
            this.colDescription3.Visible = true;
            this.colDescription3.VisibleIndex = 1;
            // 
            // colIndex4
            // 
            this.colIndex4.ColumnEdit = this.RepositoryItemButtonEditIndex;
            this.colIndex4.FieldName = "Index4.SelectionString";
            this.colIndex4.MaxWidth = 200;
            this.colIndex4.MinWidth = 13;
            this.colIndex4.Name = "colIndex4";
            this.colIndex4.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colIndex4.Tag = true;
            this.colIndex4.Visible = true;
            this.colIndex4.VisibleIndex = 8;
            this.colIndex4.Width = 30;
            // 
            // colIndex4Default
            // 
            this.colIndex4Default.Caption = "Index4 V";
            this.colIndex4Default.ColumnEdit = this.RepositoryItemGridLookUpEdit4;
            this.colIndex4Default.FieldName = "Index4.DefaultValue";
            this.colIndex4Default.MinWidth = 13;
            this.colIndex4Default.Name = "colIndex4Default";
            this.colIndex4Default.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colIndex4Default.Tag = true;
            this.colIndex4Default.Visible = true;
            this.colIndex4Default.VisibleIndex = 9;
            this.colIndex4Default.Width = 44;
            // 
            // RepositoryItemGridLookUpEdit4
            // 
            this.RepositoryItemGridLookUpEdit4.AutoHeight = false;
            this.RepositoryItemGridLookUpEdit4.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemGridLookUpEdit4.DataSource = this.Index4BindingSource;
            this.RepositoryItemGridLookUpEdit4.DisplayMember = "Name";
            this.RepositoryItemGridLookUpEdit4.Name = "RepositoryItemGridLookUpEdit4";
            this.RepositoryItemGridLookUpEdit4.NullText = "";
            this.RepositoryItemGridLookUpEdit4.PopupView = this.RepositoryItemGridLookUpEdit4View;
            this.RepositoryItemGridLookUpEdit4.ValueMember = "Name";
            // 
            // Index4BindingSource
            // 
            this.Index4BindingSource.DataSource = typeof(Elledex.Core.Items.MasterData.Index);
            // 
            // RepositoryItemGridLookUpEdit4View
            // 
            this.RepositoryItemGridLookUpEdit4View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colName4,
            this.colDescription4});
            this.RepositoryItemGridLookUpEdit4View.FixedLineWidth = 3;
            this.RepositoryItemGridLookUpEdit4View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.RepositoryItemGridLookUpEdit4View.Name = "RepositoryItemGridLookUpEdit4View";
            this.RepositoryItemGridLookUpEdit4View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.RepositoryItemGridLookUpEdit4View.OptionsView.ShowGroupPanel = false;
            this.RepositoryItemGridLookUpEdit4View.OptionsView.ShowIndicator = false;
            this.RepositoryItemGridLookUpEdit4View.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.colName4, DevExpress.Data.ColumnSortOrder.Ascending)});
            // 
            // colName4
            // 
            this.colName4.FieldName = "Name";
            this.colName4.Name = "colName4";
            this.colName4.Visible = true;
            this.colName4.VisibleIndex = 0;
            // 
            // colDescription4
            // 
            this.colDescription4.Caption = "Beschreibung";
            this.colDescription4.FieldName = "Description";
            this.colDescription4.Name = "colDescription4";
            this.colDescription4.Visible = true;
            this.colDescription4.VisibleIndex = 1;
            // 
            // colIndex5
            // 
            this.colIndex5.ColumnEdit = this.RepositoryItemButtonEditIndex;
            this.colIndex5.FieldName = "Index5.SelectionString";
            this.colIndex5.MaxWidth = 200;
            this.colIndex5.MinWidth = 13;
            this.colIndex5.Name = "colIndex5";
            this.colIndex5.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colIndex5.Tag = true;
            this.colIndex5.Visible = true;
            this.colIndex5.VisibleIndex = 10;
            this.colIndex5.Width = 30;
            // 
            // colIndex5Default
            // 
            this.colIndex5Default.Caption = "Index5 V";
            this.colIndex5Default.ColumnEdit = this.RepositoryItemGridLookUpEdit5;
            this.colIndex5Default.FieldName = "Index5.DefaultValue";
            this.colIndex5Default.MinWidth = 13;
            this.colIndex5Default.Name = "colIndex5Default";
            this.colIndex5Default.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colIndex5Default.Tag = true;
            this.colIndex5Default.Visible = true;
            this.colIndex5Default.VisibleIndex = 11;
            this.colIndex5Default.Width = 44;
            // 
            // RepositoryItemGridLookUpEdit5
            // 
            this.RepositoryItemGridLookUpEdit5.AutoHeight = false;
            this.RepositoryItemGridLookUpEdit5.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemGridLookUpEdit5.DataSource = this.Index5BindingSource;
            this.RepositoryItemGridLookUpEdit5.DisplayMember = "Name";
            this.RepositoryItemGridLookUpEdit5.Name = "RepositoryItemGridLookUpEdit5";
            this.RepositoryItemGridLookUpEdit5.NullText = "";
            this.RepositoryItemGridLookUpEdit5.PopupView = this.RepositoryItemGridLookUpEdit5View;
            this.RepositoryItemGridLookUpEdit5.ValueMember = "Name";
            // 
            // Index5BindingSource
            // 
            this.Index5BindingSource.DataSource = typeof(Elledex.Core.Items.MasterData.Index);
            // 
            // RepositoryItemGridLookUpEdit5View
            // 
            this.RepositoryItemGridLookUpEdit5View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colName5,
            this.colDescription5});
            this.RepositoryItemGridLookUpEdit5View.FixedLineWidth = 3;
            this.RepositoryItemGridLookUpEdit5View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.RepositoryItemGridLookUpEdit5View.Name = "RepositoryItemGridLookUpEdit5View";
            this.RepositoryItemGridLookUpEdit5View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.RepositoryItemGridLookUpEdit5View.OptionsView.ShowGroupPanel = false;
            this.RepositoryItemGridLookUpEdit5View.OptionsView.ShowIndicator = false;
            this.RepositoryItemGridLookUpEdit5View.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.colName5, DevExpress.Data.ColumnSortOrder.Ascending)});
            // 
            // colName5
            // 
            this.colName5.FieldName = "Name";
            this.colName5.Name = "colName5";
            this.colName5.Visible = true;
            this.colName5.VisibleIndex = 0;
            // 
            // colDescription5
            // 
            this.colDescription5.Caption = "Beschreibung";
            this.colDescription5.FieldName = "Description";
            this.colDescription5.Name = "colDescription5";
            this.colDescription5.Visible = true;
            this.colDescription5.VisibleIndex = 1;
            // 
            // colIndex6
            // 
            this.colIndex6.ColumnEdit = this.RepositoryItemButtonEditIndex;
            this.colIndex6.FieldName = "Index6.SelectionString";
            this.colIndex6.MaxWidth = 200;
            this.colIndex6.MinWidth = 13;
            this.colIndex6.Name = "colIndex6";
            this.colIndex6.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colIndex6.Tag = true;
            this.colIndex6.Visible = true;
            this.colIndex6.VisibleIndex = 12;
            this.colIndex6.Width = 30;
            // 
            // colIndex6Default
            // 
            this.colIndex6Default.Caption = "Index6 V";
            this.colIndex6Default.ColumnEdit = this.RepositoryItemGridLookUpEdit6;
            this.colIndex6Default.FieldName = "Index6.DefaultValue";
            this.colIndex6Default.MinWidth = 13;
            this.colIndex6Default.Name = "colIndex6Default";
            this.colIndex6Default.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colIndex6Default.Tag = true;
            this.colIndex6Default.Visible = true;
            this.colIndex6Default.VisibleIndex = 13;
            this.colIndex6Default.Width = 30;
            // 
            // RepositoryItemGridLookUpEdit6
            // 
            this.RepositoryItemGridLookUpEdit6.AutoHeight = false;
            this.RepositoryItemGridLookUpEdit6.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemGridLookUpEdit6.DataSource = this.Index6BindingSource;
            this.RepositoryItemGridLookUpEdit6.DisplayMember = "Name";
            this.RepositoryItemGridLookUpEdit6.Name = "RepositoryItemGridLookUpEdit6";
            this.RepositoryItemGridLookUpEdit6.NullText = "";
            this.RepositoryItemGridLookUpEdit6.PopupView = this.RepositoryItemGridLookUpEdit6View;
            this.RepositoryItemGridLookUpEdit6.ValueMember = "Name";
            // 
            // Index6BindingSource
            // 
            this.Index6BindingSource.DataSource = typeof(Elledex.Core.Items.MasterData.Index);
            // 
            // RepositoryItemGridLookUpEdit6View
            // 
            this.RepositoryItemGridLookUpEdit6View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colName6,
            this.colDescription6});
            this.RepositoryItemGridLookUpEdit6View.FixedLineWidth = 3;
            this.RepositoryItemGridLookUpEdit6View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.RepositoryItemGridLookUpEdit6View.Name = "RepositoryItemGridLookUpEdit6View";
            this.RepositoryItemGridLookUpEdit6View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.RepositoryItemGridLookUpEdit6View.OptionsView.ShowGroupPanel = false;
            this.RepositoryItemGridLookUpEdit6View.OptionsView.ShowIndicator = false;
            this.RepositoryItemGridLookUpEdit6View.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.colName6, DevExpress.Data.ColumnSortOrder.Ascending)});
            // 
            // colName6
            // 
            this.colName6.FieldName = "Name";
            this.colName6.Name = "colName6";
            this.colName6.Visible = true;
            this.colName6.VisibleIndex = 0;
            // 
            // colDescription6
            // 
            this.colDescription6.Caption = "Beschreibung";
            this.colDescription6.FieldName = "Description";
            this.colDescription6.Name = "colDescription6";
            this.colDescription6.Visible = true;
            this.colDescription6.VisibleIndex = 1;
            // 
            // colBody
            // 
            this.colBody.Caption = "Text";
            this.colBody.ColumnEdit = this.RepositoryItemMemoEdit1;
            this.colBody.FieldName = "Body";
            this.colBody.MinWidth = 13;
            this.colBody.Name = "colBody";
            this.colBody.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colBody.Tag = "Subject";
            this.colBody.Visible = true;
            this.colBody.VisibleIndex = 14;
            this.colBody.Width = 67;
            // 
            // colOutlookFolderPathFilter
            // 
            this.colOutlookFolderPathFilter.FieldName = "OutlookFolderPathFilter";
            this.colOutlookFolderPathFilter.MinWidth = 13;
            this.colOutlookFolderPathFilter.Name = "colOutlookFolderPathFilter";
            this.colOutlookFolderPathFilter.Width = 80;
            // 
            // colTemplate
            // 
            this.colTemplate.Caption = "Vorlage";
            this.colTemplate.ColumnEdit = this.RepositoryItemLookUpEditTemplates;
            this.colTemplate.FieldName = "Template";
            this.colTemplate.MinWidth = 13;
            this.colTemplate.Name = "colTemplate";
            this.colTemplate.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colTemplate.Tag = "Subject";
            this.colTemplate.Width = 67;
            // 
            // RepositoryItemLookUpEditTemplates
            // 
            this.RepositoryItemLookUpEditTemplates.AutoHeight = false;
            this.RepositoryItemLookUpEditTemplates.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup;
            this.RepositoryItemLookUpEditTemplates.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemLookUpEditTemplates.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Name", 27, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Folder", "Ordner", 67, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.Ascending, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Path", "Path", 13, DevExpress.Utils.FormatType.None, "", false, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default)});
            this.RepositoryItemLookUpEditTemplates.DisplayMember = "Name";
            this.RepositoryItemLookUpEditTemplates.DropDownRows = 20;
            this.RepositoryItemLookUpEditTemplates.Name = "RepositoryItemLookUpEditTemplates";
            this.RepositoryItemLookUpEditTemplates.NullText = "";
            this.RepositoryItemLookUpEditTemplates.ValueMember = "Path";
            // 
            // colUser
            // 
            this.colUser.Caption = "Zuständig";
            this.colUser.ColumnEdit = this.RepositoryItemLookUpEditZuständigkeit;
            this.colUser.FieldName = "User";
            this.colUser.MinWidth = 13;
            this.colUser.Name = "colUser";
            this.colUser.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colUser.Tag = "Subject";
            this.colUser.Width = 73;
            // 
            // RepositoryItemLookUpEditZuständigkeit
            // 
            this.RepositoryItemLookUpEditZuständigkeit.AutoHeight = false;
            this.RepositoryItemLookUpEditZuständigkeit.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemLookUpEditZuständigkeit.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Name", 27, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.Ascending, DevExpress.Utils.DefaultBoolean.Default)});
            this.RepositoryItemLookUpEditZuständigkeit.DataSource = this.UsersBindingSource;
            this.RepositoryItemLookUpEditZuständigkeit.DisplayMember = "Name";
            this.RepositoryItemLookUpEditZuständigkeit.Name = "RepositoryItemLookUpEditZuständigkeit";
            this.RepositoryItemLookUpEditZuständigkeit.NullText = "";
            this.RepositoryItemLookUpEditZuständigkeit.ValueMember = "Name";
            // 
            // UsersBindingSource
            // 
            this.UsersBindingSource.DataMember = "Users";
            this.UsersBindingSource.DataSource = this.MasterDataBindingSource;
            // 
            // colDueDate
            // 
            this.colDueDate.Caption = "Fälligkeit";
            this.colDueDate.ColumnEdit = this.RepositoryItemDurationEdit;
            this.colDueDate.FieldName = "DueDate";
            this.colDueDate.MinWidth = 13;
            this.colDueDate.Name = "colDueDate";
            this.colDueDate.OptionsColumn.FixedWidth = true;
            this.colDueDate.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colDueDate.Tag = "Subject";
            this.colDueDate.Width = 47;
            // 
            // RepositoryItemDurationEdit
            // 
            this.RepositoryItemDurationEdit.AutoHeight = false;
            this.RepositoryItemDurationEdit.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemDurationEdit.DisabledStateText = null;
            this.RepositoryItemDurationEdit.DropDownRows = 10;
            this.RepositoryItemDurationEdit.Items.AddRange(new object[] {
            System.TimeSpan.Parse("00:00:00"),
            System.TimeSpan.Parse("1.00:00:00"),
            System.TimeSpan.Parse("2.00:00:00"),
            System.TimeSpan.Parse("3.00:00:00"),
            System.TimeSpan.Parse("4.00:00:00"),
            System.TimeSpan.Parse("5.00:00:00"),
            System.TimeSpan.Parse("6.00:00:00"),
            System.TimeSpan.Parse("7.00:00:00"),
            System.TimeSpan.Parse("8.00:00:00"),
            System.TimeSpan.Parse("9.00:00:00"),
            System.TimeSpan.Parse("10.00:00:00"),
            System.TimeSpan.Parse("11.00:00:00"),
            System.TimeSpan.Parse("12.00:00:00"),
            System.TimeSpan.Parse("13.00:00:00"),
            System.TimeSpan.Parse("14.00:00:00"),
            System.TimeSpan.Parse("21.00:00:00"),
            System.TimeSpan.Parse("28.00:00:00"),
            System.TimeSpan.Parse("35.00:00:00"),
            System.TimeSpan.Parse("42.00:00:00"),
            System.TimeSpan.Parse("49.00:00:00"),
            System.TimeSpan.Parse("56.00:00:00")});
            this.RepositoryItemDurationEdit.Name = "RepositoryItemDurationEdit";
            this.RepositoryItemDurationEdit.ShowEmptyItem = false;
            // 
            // colReminder
            // 
            this.colReminder.Caption = "Erinnerung";
            this.colReminder.ColumnEdit = this.RepositoryItemDurationEdit;
            this.colReminder.FieldName = "Reminder";
            this.colReminder.MinWidth = 13;
            this.colReminder.Name = "colReminder";
            this.colReminder.OptionsColumn.FixedWidth = true;
            this.colReminder.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colReminder.Tag = "Subject";
            this.colReminder.Width = 47;
            // 
            // colImportance
            // 
            this.colImportance.Caption = "Priorität";
            this.colImportance.ColumnEdit = this.RepositoryItemImageComboBoxImportance;
            this.colImportance.FieldName = "Importance";
            this.colImportance.MinWidth = 13;
            this.colImportance.Name = "colImportance";
            this.colImportance.OptionsColumn.FixedWidth = true;
            this.colImportance.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colImportance.Tag = "Subject";
            this.colImportance.Width = 40;
            // 
            // RepositoryItemImageComboBoxImportance
            // 
            this.RepositoryItemImageComboBoxImportance.AllowNullInput = DevExpress.Utils.DefaultBoolean.True;
            this.RepositoryItemImageComboBoxImportance.AutoHeight = false;
            this.RepositoryItemImageComboBoxImportance.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemImageComboBoxImportance.Items.AddRange(new DevExpress.XtraEditors.Controls.ImageComboBoxItem[] {
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 1, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Hoch", 2, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Niedrig", 0, -1)});
            this.RepositoryItemImageComboBoxImportance.Name = "RepositoryItemImageComboBoxImportance";
            // 
            // colStatusOI
            // 
            this.colStatusOI.ColumnEdit = this.RepositoryItemGridLookUpEditStatusOI;
            this.colStatusOI.FieldName = "Status";
            this.colStatusOI.MinWidth = 13;
            this.colStatusOI.Name = "colStatusOI";
            this.colStatusOI.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colStatusOI.Tag = "Subject";
            this.colStatusOI.Width = 53;
            // 
            // RepositoryItemGridLookUpEditStatusOI
            // 
            this.RepositoryItemGridLookUpEditStatusOI.AutoHeight = false;
            this.RepositoryItemGridLookUpEditStatusOI.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemGridLookUpEditStatusOI.DataSource = this.StatesBindingSource;
            this.RepositoryItemGridLookUpEditStatusOI.DisplayMember = "Name";
            this.RepositoryItemGridLookUpEditStatusOI.Name = "RepositoryItemGridLookUpEditStatusOI";
            this.RepositoryItemGridLookUpEditStatusOI.PopupView = this.RepositoryItemGridLookUpEdit7View;
            this.RepositoryItemGridLookUpEditStatusOI.ValueMember = "ID";
            // 
            // RepositoryItemGridLookUpEdit7View
            // 
            this.RepositoryItemGridLookUpEdit7View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.GridColumn19,
            this.GridColumn20});
            this.RepositoryItemGridLookUpEdit7View.FixedLineWidth = 3;
            this.RepositoryItemGridLookUpEdit7View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.RepositoryItemGridLookUpEdit7View.Name = "RepositoryItemGridLookUpEdit7View";
            this.RepositoryItemGridLookUpEdit7View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.RepositoryItemGridLookUpEdit7View.OptionsView.ShowGroupPanel = false;
            this.RepositoryItemGridLookUpEdit7View.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.GridColumn19, DevExpress.Data.ColumnSortOrder.Ascending)});
            // 
            // GridColumn19
            // 
            this.GridColumn19.Caption = "Name";
            this.GridColumn19.FieldName = "Name";
            this.GridColumn19.Name = "GridColumn19";
            this.GridColumn19.Visible = true;
            this.GridColumn19.VisibleIndex = 0;
            // 
            // GridColumn20
            // 
            this.GridColumn20.Caption = "Beschreibung";
            this.GridColumn20.FieldName = "Description";
            this.GridColumn20.Name = "GridColumn20";
            this.GridColumn20.Visible = true;
            this.GridColumn20.VisibleIndex = 1;
            // 
            // colStatusOL
            // 
            this.colStatusOL.Caption = "Status Outlook";
            this.colStatusOL.ColumnEdit = this.RepositoryItemImageComboBoxStatusOL;
            this.colStatusOL.FieldName = "OutlookStatus";
            this.colStatusOL.MinWidth = 13;
            this.colStatusOL.Name = "colStatusOL";
            this.colStatusOL.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colStatusOL.Tag = "States";
            this.colStatusOL.Width = 53;
            // 
            // RepositoryItemImageComboBoxStatusOL
            // 
            this.RepositoryItemImageComboBoxStatusOL.AllowNullInput = DevExpress.Utils.DefaultBoolean.True;
            this.RepositoryItemImageComboBoxStatusOL.AutoHeight = false;
            this.RepositoryItemImageComboBoxStatusOL.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemImageComboBoxStatusOL.Items.AddRange(new DevExpress.XtraEditors.Controls.ImageComboBoxItem[] {
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Nicht begonnen", 0, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("In Bearbeitung", 1, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Erledigt", 2, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Wartet auf jemand andren", 3, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Zurückgestellt", 4, -1)});
            this.RepositoryItemImageComboBoxStatusOL.Name = "RepositoryItemImageComboBoxStatusOL";
            // 
            // colCompanyName
            // 
            this.colCompanyName.Caption = "Firma";
            this.colCompanyName.FieldName = "CompanyName";
            this.colCompanyName.MinWidth = 13;
            this.colCompanyName.Name = "colCompanyName";
            this.colCompanyName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colCompanyName.Tag = "Users";
            this.colCompanyName.Width = 50;
            // 
            // colDepartment
            // 
            this.colDepartment.Caption = "Abteilung";
            this.colDepartment.FieldName = "Department";
            this.colDepartment.MinWidth = 13;
            this.colDepartment.Name = "colDepartment";
            this.colDepartment.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colDepartment.Tag = "Users";
            this.colDepartment.Width = 50;
            // 
            // colTelephone
            // 
            this.colTelephone.Caption = "Telefon";
            this.colTelephone.FieldName = "Telephone";
            this.colTelephone.MinWidth = 13;
            this.colTelephone.Name = "colTelephone";
            this.colTelephone.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colTelephone.Tag = "Users";
            this.colTelephone.Width = 50;
            // 
            // colFax
            // 
            this.colFax.FieldName = "Fax";
            this.colFax.MinWidth = 13;
            this.colFax.Name = "colFax";
            this.colFax.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colFax.Tag = "Users";
            this.colFax.Width = 50;
            // 
            // colMobil
            // 
            this.colMobil.FieldName = "Mobil";
            this.colMobil.MinWidth = 13;
            this.colMobil.Name = "colMobil";
            this.colMobil.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colMobil.Tag = "Users";
            this.colMobil.Width = 50;
            // 
            // colEMail
            // 
            this.colEMail.FieldName = "EMail";
            this.colEMail.MinWidth = 13;
            this.colEMail.Name = "colEMail";
            this.colEMail.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colEMail.Tag = "Users";
            this.colEMail.Width = 50;
            // 
            // colStreet
            // 
            this.colStreet.Caption = "Straße";
            this.colStreet.FieldName = "Street";
            this.colStreet.MinWidth = 13;
            this.colStreet.Name = "colStreet";
            this.colStreet.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colStreet.Tag = "Users";
            this.colStreet.Width = 50;
            // 
            // colPLZCity
            // 
            this.colPLZCity.Caption = "PLZ Ort";
            this.colPLZCity.FieldName = "PLZCity";
            this.colPLZCity.MinWidth = 13;
            this.colPLZCity.Name = "colPLZCity";
            this.colPLZCity.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colPLZCity.Tag = "Users";
            this.colPLZCity.Width = 50;
            // 
            // colShortSign
            // 
            this.colShortSign.Caption = "Kurzzeichen";
            this.colShortSign.FieldName = "ShortSign";
            this.colShortSign.MinWidth = 13;
            this.colShortSign.Name = "colShortSign";
            this.colShortSign.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colShortSign.Tag = "Users";
            this.colShortSign.Width = 50;
            // 
            // colAdminModus
            // 
            this.colAdminModus.FieldName = "AdminModus";
            this.colAdminModus.MinWidth = 13;
            this.colAdminModus.Name = "colAdminModus";
            this.colAdminModus.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colAdminModus.Tag = "Users";
            this.colAdminModus.ToolTip = "Elledex - Adminmodus (kann alle Einträge / Konfigurationen unabhängig von ander" +
    "en Einstellungen im Elledex bearbeiten)";
            this.colAdminModus.Width = 50;
            // 
            // colIsContactModulTaskUser
            // 
            this.colIsContactModulTaskUser.FieldName = "IsContactModulTaskUser";
            this.colIsContactModulTaskUser.MinWidth = 13;
            this.colIsContactModulTaskUser.Name = "colIsContactModulTaskUser";
            this.colIsContactModulTaskUser.Tag = "Users";
            this.colIsContactModulTaskUser.Width = 50;
            // 
            // colElledexTime
            // 
            this.colElledexTime.FieldName = "ElledexTime";
            this.colElledexTime.MinWidth = 13;
            this.colElledexTime.Name = "colElledexTime";
            this.colElledexTime.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colElledexTime.Tag = "Users";
            this.colElledexTime.ToolTip = "Aktiviert das Modul \"Elledex Time\" für diesen Benutzer, wenn eine Lizenz hierf" +
    "ür vorhanden ist";
            this.colElledexTime.Width = 50;
            // 
            // colModuleResources
            // 
            this.colModuleResources.FieldName = "ModuleResources";
            this.colModuleResources.Name = "colModuleResources";
            this.colModuleResources.Tag = "Users";
            // 
            // colCostEmployee
            // 
            this.colCostEmployee.Caption = "Kostensatz Mitarbeiter";
            this.colCostEmployee.FieldName = "CostEmployee";
            this.colCostEmployee.MinWidth = 13;
            this.colCostEmployee.Name = "colCostEmployee";
            this.colCostEmployee.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colCostEmployee.Tag = "Users";
            this.colCostEmployee.Width = 50;
            // 
            // colCost
            // 
            this.colCost.Caption = "Kostensatz";
            this.colCost.FieldName = "Cost";
            this.colCost.MinWidth = 13;
            this.colCost.Name = "colCost";
            this.colCost.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colCost.Tag = "Workings";
            this.colCost.Width = 50;
            // 
            // colCostIntern
            // 
            this.colCostIntern.Caption = "Kostensatz intern";
            this.colCostIntern.FieldName = "CostIntern";
            this.colCostIntern.MinWidth = 13;
            this.colCostIntern.Name = "colCostIntern";
            this.colCostIntern.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colCostIntern.Tag = "Workings";
            this.colCostIntern.Width = 50;
            // 
            // colSeminarverwaltung
            // 
            this.colSeminarverwaltung.FieldName = "Seminarverwaltung";
            this.colSeminarverwaltung.MinWidth = 13;
            this.colSeminarverwaltung.Name = "colSeminarverwaltung";
            this.colSeminarverwaltung.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colSeminarverwaltung.Tag = "Users";
            this.colSeminarverwaltung.ToolTip = "Aktiviert das Modul \"Seminarverwaltung\" für diesen Benutzer, wenn eine Lizenz hi" +
    "erfür vorhanden ist";
            this.colSeminarverwaltung.UnboundType = DevExpress.Data.UnboundColumnType.Boolean;
            this.colSeminarverwaltung.Width = 50;
            // 
            // colComment
            // 
            this.colComment.Caption = "Kommentar";
            this.colComment.FieldName = "Comment";
            this.colComment.MinWidth = 13;
            this.colComment.Name = "colComment";
            this.colComment.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colComment.Tag = "Users";
            this.colComment.Width = 50;
            // 
            // colID
            // 
            this.colID.Caption = "ID";
            this.colID.FieldName = "ID";
            this.colID.MinWidth = 13;
            this.colID.Name = "colID";
            this.colID.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colID.Tag = "Users";
            this.colID.ToolTip = "Die Active Directory ID, wenn der Benutzer aus diesem importiert wurde (für inter" +
    "ne Zwecke)";
            this.colID.Width = 50;
            // 
            // colStandort
            // 
            this.colStandort.Caption = "Standort";
            this.colStandort.FieldName = "Location";
            this.colStandort.MinWidth = 13;
            this.colStandort.Name = "colStandort";
            this.colStandort.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colStandort.Tag = "Users";
            this.colStandort.Width = 50;
            // 
            // colReadOnlyUser
            // 
            this.colReadOnlyUser.FieldName = "ReadOnlyUser";
            this.colReadOnlyUser.Name = "colReadOnlyUser";
            this.colReadOnlyUser.Tag = "Users";
            // 
            // colFirstname
            // 
            this.colFirstname.Caption = "Vorname";
            this.colFirstname.FieldName = "FirstName";
            this.colFirstname.MinWidth = 13;
            this.colFirstname.Name = "colFirstname";
            this.colFirstname.OptionsFilter.AllowFilter = false;
            this.colFirstname.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colFirstname.Tag = "Users";
            this.colFirstname.Width = 50;
            // 
            // colLastName
            // 
            this.colLastName.Caption = "Nachname";
            this.colLastName.FieldName = "LastName";
            this.colLastName.MinWidth = 13;
            this.colLastName.Name = "colLastName";
            this.colLastName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colLastName.Tag = "Users";
            this.colLastName.Width = 50;
            // 
            // colTitle
            // 
            this.colTitle.Caption = "Anrede";
            this.colTitle.FieldName = "Title";
            this.colTitle.MinWidth = 13;
            this.colTitle.Name = "colTitle";
            this.colTitle.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colTitle.Tag = "Users";
            this.colTitle.Width = 50;
            // 
            // colWithOutPreSelectionInvisible
            // 
            this.colWithOutPreSelectionInvisible.Caption = "Standardmäßig ausblenden";
            this.colWithOutPreSelectionInvisible.FieldName = "WithOutPreSelectionInvisible";
            this.colWithOutPreSelectionInvisible.MinWidth = 13;
            this.colWithOutPreSelectionInvisible.Name = "colWithOutPreSelectionInvisible";
            this.colWithOutPreSelectionInvisible.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colWithOutPreSelectionInvisible.Tag = "";
            this.colWithOutPreSelectionInvisible.Visible = true;
            this.colWithOutPreSelectionInvisible.VisibleIndex = 15;
            this.colWithOutPreSelectionInvisible.Width = 50;
            // 
            // colPosition
            // 
            this.colPosition.Caption = "Position";
            this.colPosition.FieldName = "Position";
            this.colPosition.MinWidth = 13;
            this.colPosition.Name = "colPosition";
            this.colPosition.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colPosition.Tag = "Users";
            this.colPosition.Width = 50;
            // 
            // colMasterDataUser
            // 
            this.colMasterDataUser.Caption = "Stammdatenbearbeitung";
            this.colMasterDataUser.FieldName = "MasterDataUser";
            this.colMasterDataUser.MinWidth = 13;
            this.colMasterDataUser.Name = "colMasterDataUser";
            this.colMasterDataUser.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colMasterDataUser.Tag = "Users";
            this.colMasterDataUser.ToolTip = "Der Benutzer kann die Elledex Stammdaten bearbeiten";
            this.colMasterDataUser.Width = 50;
            // 
            // colStartElledexTimer
            // 
            this.colStartElledexTimer.Caption = "Timer starten";
            this.colStartElledexTimer.FieldName = "StartElledexTimer";
            this.colStartElledexTimer.MinWidth = 13;
            this.colStartElledexTimer.Name = "colStartElledexTimer";
            this.colStartElledexTimer.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colStartElledexTimer.Tag = "";
            this.colStartElledexTimer.Visible = true;
            this.colStartElledexTimer.VisibleIndex = 16;
            this.colStartElledexTimer.Width = 50;
            // 
            // colColour
            // 
            this.colColour.Caption = "Farbe";
            this.colColour.ColumnEdit = this.RepositoryItemImageComboBoxCatColor;
            this.colColour.FieldName = "ColorID";
            this.colColour.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText;
            this.colColour.MinWidth = 13;
            this.colColour.Name = "colColour";
            this.colColour.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colColour.Tag = "Categories";
            this.colColour.ToolTip = "Die auch in Outlook sichtbare Farbe diser Kategorie.";
            this.colColour.Width = 50;
            // 
            // RepositoryItemImageComboBoxCatColor
            // 
            this.RepositoryItemImageComboBoxCatColor.AutoHeight = false;
            this.RepositoryItemImageComboBoxCatColor.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemImageComboBoxCatColor.Items.AddRange(new DevExpress.XtraEditors.Controls.ImageComboBoxItem[] {
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Rot", 1, 21),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Orange", 2, 18),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Pfirsich", 3, 19),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Gelb", 4, 24),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Grün", 5, 14),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Blaugrün", 6, 23),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Olivgrün", 7, 17),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Blau", 8, 1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Lila", 9, 20),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Kastanienbraun", 10, 16),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Stahlblau", 11, 22),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Dunkles Stahlblau", 12, 11),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Grau", 13, 15),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Dunkelgrau", 14, 4),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Schwarz", 15, 0),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Dunkelrot", 16, 10),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Dunkelorange", 17, 7),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Pfirsich Dunkel", 18, 8),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Dunkelgelb", 19, 13),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Dunkelgrün", 20, 3),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Dunkles Blaugrün", 21, 12),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Dunkles Olivgrün", 22, 6),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Dunkelblau", 23, 2),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Dunkles Lila", 24, 9),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("Dunkles Kastanienbraun", 25, 5),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("(Keine Auswahl)", 0, -1)});
            this.RepositoryItemImageComboBoxCatColor.LargeImages = this.ImageCollectionColors;
            this.RepositoryItemImageComboBoxCatColor.Name = "RepositoryItemImageComboBoxCatColor";
            this.RepositoryItemImageComboBoxCatColor.SmallImages = this.ImageCollectionColors;
            // 
            // ImageCollectionColors
            // 
            this.ImageCollectionColors.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject("ImageCollectionColors.ImageStream")));
            this.ImageCollectionColors.Images.SetKeyName(0, "black.jpg");
            this.ImageCollectionColors.Images.SetKeyName(1, "blue.jpg");
            this.ImageCollectionColors.Images.SetKeyName(2, "darkblue.jpg");
            this.ImageCollectionColors.Images.SetKeyName(3, "darkgreen.jpg");
            this.ImageCollectionColors.Images.SetKeyName(4, "darkgrey.jpg");
            this.ImageCollectionColors.Images.SetKeyName(5, "darkmaroon.jpg");
            this.ImageCollectionColors.Images.SetKeyName(6, "darkolive.jpg");
            this.ImageCollectionColors.Images.SetKeyName(7, "darkorange.jpg");
            this.ImageCollectionColors.Images.SetKeyName(8, "darkpeach.jpg");
            this.ImageCollectionColors.Images.SetKeyName(9, "darkpurple.jpg");
            this.ImageCollectionColors.Images.SetKeyName(10, "darkred.jpg");
            this.ImageCollectionColors.Images.SetKeyName(11, "darksteel.jpg");
            this.ImageCollectionColors.Images.SetKeyName(12, "darkteal.jpg");
            this.ImageCollectionColors.Images.SetKeyName(13, "darkyellow.jpg");
            this.ImageCollectionColors.Images.SetKeyName(14, "green.jpg");
            this.ImageCollectionColors.Images.SetKeyName(15, "greey.jpg");
            this.ImageCollectionColors.Images.SetKeyName(16, "maroon.jpg");
            this.ImageCollectionColors.Images.SetKeyName(17, "olive.jpg");
            this.ImageCollectionColors.Images.SetKeyName(18, "orange.jpg");
            this.ImageCollectionColors.Images.SetKeyName(19, "peach.jpg");
            this.ImageCollectionColors.Images.SetKeyName(20, "purple.jpg");
            this.ImageCollectionColors.Images.SetKeyName(21, "red.jpg");
            this.ImageCollectionColors.Images.SetKeyName(22, "steel.jpg");
            this.ImageCollectionColors.Images.SetKeyName(23, "teal.jpg");
            this.ImageCollectionColors.Images.SetKeyName(24, "yellow.jpg");
            // 
            // colShortCut
            // 
            this.colShortCut.Caption = "Tastenkombination";
            this.colShortCut.ColumnEdit = this.RepositoryItemImageComboBoxCatShortcutKey;
            this.colShortCut.FieldName = "ShortcutKey";
            this.colShortCut.MinWidth = 13;
            this.colShortCut.Name = "colShortCut";
            this.colShortCut.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colShortCut.Tag = "Categories";
            this.colShortCut.ToolTip = "Innerhalb Outlooks gültiger ShortCut (bspw. für Termine)";
            this.colShortCut.Width = 50;
            // 
            // RepositoryItemImageComboBoxCatShortcutKey
            // 
            this.RepositoryItemImageComboBoxCatShortcutKey.AutoHeight = false;
            this.RepositoryItemImageComboBoxCatShortcutKey.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemImageComboBoxCatShortcutKey.Items.AddRange(new DevExpress.XtraEditors.Controls.ImageComboBoxItem[] {
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("(Keine Auswahl)", 0, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("STRG + F2", 1, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("STRG + F3", 2, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("STRG + F4", 3, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("STRG + F5", 4, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("STRG + F6", 5, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("STRG + F7", 6, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("STRG + F8", 7, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("STRG + F9", 8, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("STRG + F10", 9, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("STRG + F11", 10, -1),
            new DevExpress.XtraEditors.Controls.ImageComboBoxItem("STRG + F12", 11, -1)});
            this.RepositoryItemImageComboBoxCatShortcutKey.Name = "RepositoryItemImageComboBoxCatShortcutKey";
            // 
            // colDeleteLocalCategories
            // 
            this.colDeleteLocalCategories.Caption = "Lokale Kategorien löschen";
            this.colDeleteLocalCategories.FieldName = "DeleteLocalCategories";
            this.colDeleteLocalCategories.MinWidth = 13;
            this.colDeleteLocalCategories.Name = "colDeleteLocalCategories";
            this.colDeleteLocalCategories.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colDeleteLocalCategories.Tag = "Users";
            this.colDeleteLocalCategories.ToolTip = "Bei diesem Benutzer beim Start von Elledex die lokalen Outlookkategorien löschen" +
    " und somit eigene Kategorien zu unterbinden. Die bereits vergebenen Kategorien " +
    "bleiben in den Elementen erhalten.";
            this.colDeleteLocalCategories.Width = 50;
            // 
            // colSQLConnectionString
            // 
            this.colSQLConnectionString.Caption = "SQLConnectionString";
            this.colSQLConnectionString.FieldName = "SQLConnectionString";
            this.colSQLConnectionString.MinWidth = 13;
            this.colSQLConnectionString.Name = "colSQLConnectionString";
            this.colSQLConnectionString.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colSQLConnectionString.Tag = "Users";
            this.colSQLConnectionString.ToolTip = "Für den Benutzer diesen Connectionstring nutzen und nicht den aus der Globalen K" +
    "onfigration.";
            this.colSQLConnectionString.Width = 50;
            // 
            // colCanStartIndexer
            // 
            this.colCanStartIndexer.Caption = "Indexer starten";
            this.colCanStartIndexer.FieldName = "CanStartIndexer";
            this.colCanStartIndexer.MinWidth = 13;
            this.colCanStartIndexer.Name = "colCanStartIndexer";
            this.colCanStartIndexer.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colCanStartIndexer.Tag = "Users";
            this.colCanStartIndexer.ToolTip = "Dieser Benutzer startet den Indizierungsprozess, wenn bei diesesm Benutzer ein e" +
    "igener SQL Connectionstring hinterlegt ist. Erforderlich, wenn hier ein Connecti" +
    "onstring angegeben wurde.";
            this.colCanStartIndexer.Width = 50;
            // 
            // colCategoriesMasterDataUserOnly
            // 
            this.colCategoriesMasterDataUserOnly.Caption = "Nur Stammdatenbearbeiter";
            this.colCategoriesMasterDataUserOnly.FieldName = "MasterDataUserOnly";
            this.colCategoriesMasterDataUserOnly.MinWidth = 13;
            this.colCategoriesMasterDataUserOnly.Name = "colCategoriesMasterDataUserOnly";
            this.colCategoriesMasterDataUserOnly.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colCategoriesMasterDataUserOnly.Tag = "Categories";
            this.colCategoriesMasterDataUserOnly.ToolTip = "Auszuwählen, wenn nur Stammdatenbearbeiter diese Kategorie zu Elementen hinzufügen" +
    " und entfernen dürfen.";
            this.colCategoriesMasterDataUserOnly.Width = 50;
            // 
            // colTaskViewXMLFileName
            // 
            this.colTaskViewXMLFileName.Caption = "Formular Vorgang";
            this.colTaskViewXMLFileName.ColumnEdit = this.RepositoryItemComboBoxTaskViewXMLFileNames;
            this.colTaskViewXMLFileName.FieldName = "TaskViewXMLFileName";
            this.colTaskViewXMLFileName.MinWidth = 13;
            this.colTaskViewXMLFileName.Name = "colTaskViewXMLFileName";
            this.colTaskViewXMLFileName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colTaskViewXMLFileName.Tag = "Users";
            this.colTaskViewXMLFileName.ToolTip = "Für diesen Benutzer zu nutzendes Formular.";
            this.colTaskViewXMLFileName.Width = 50;
            // 
            // RepositoryItemComboBoxTaskViewXMLFileNames
            // 
            this.RepositoryItemComboBoxTaskViewXMLFileNames.AutoHeight = false;
            this.RepositoryItemComboBoxTaskViewXMLFileNames.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemComboBoxTaskViewXMLFileNames.Name = "RepositoryItemComboBoxTaskViewXMLFileNames";
            // 
            // colContactViewXMLFileName
            // 
            this.colContactViewXMLFileName.Caption = "Formular Kontakt";
            this.colContactViewXMLFileName.ColumnEdit = this.RepositoryItemComboBoxContactViewXMLFileNames;
            this.colContactViewXMLFileName.FieldName = "ContactViewXMLFileName";
            this.colContactViewXMLFileName.MinWidth = 13;
            this.colContactViewXMLFileName.Name = "colContactViewXMLFileName";
            this.colContactViewXMLFileName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colContactViewXMLFileName.Tag = "Users";
            this.colContactViewXMLFileName.ToolTip = "Für diesen Benutzer zu nutzendes Formular.";
            this.colContactViewXMLFileName.Width = 50;
            // 
            // RepositoryItemComboBoxContactViewXMLFileNames
            // 
            this.RepositoryItemComboBoxContactViewXMLFileNames.AutoHeight = false;
            this.RepositoryItemComboBoxContactViewXMLFileNames.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemComboBoxContactViewXMLFileNames.Name = "RepositoryItemComboBoxContactViewXMLFileNames";
            // 
            // colDashboardXMLFileName
            // 
            this.colDashboardXMLFileName.Caption = "Dashboard(s)";
            this.colDashboardXMLFileName.ColumnEdit = this.RepositoryItemCheckedComboBoxEditDashboardXMLFileNames;
            this.colDashboardXMLFileName.FieldName = "DashboardXMLFileNames";
            this.colDashboardXMLFileName.MaxWidth = 200;
            this.colDashboardXMLFileName.MinWidth = 13;
            this.colDashboardXMLFileName.Name = "colDashboardXMLFileName";
            this.colDashboardXMLFileName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colDashboardXMLFileName.Tag = "Users";
            this.colDashboardXMLFileName.ToolTip = "Für diesen Benutzer zu nutzende(s) Dashboard(s).";
            this.colDashboardXMLFileName.Width = 50;
            // 
            // RepositoryItemCheckedComboBoxEditDashboardXMLFileNames
            // 
            this.RepositoryItemCheckedComboBoxEditDashboardXMLFileNames.AutoHeight = false;
            this.RepositoryItemCheckedComboBoxEditDashboardXMLFileNames.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemCheckedComboBoxEditDashboardXMLFileNames.Name = "RepositoryItemCheckedComboBoxEditDashboardXMLFileNames";
            this.RepositoryItemCheckedComboBoxEditDashboardXMLFileNames.SeparatorChar = ';';
            // 
            // colAccountName
            // 
            this.colAccountName.Caption = "AccountName";
            this.colAccountName.FieldName = "AccountName";
            this.colAccountName.MinWidth = 13;
            this.colAccountName.Name = "colAccountName";
            this.colAccountName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colAccountName.Tag = "Users";
            this.colAccountName.Width = 50;
            // 
            // colTKName
            // 
            this.colTKName.Caption = "TAPI (TK-Name)";
            this.colTKName.FieldName = "IP.TKName";
            this.colTKName.MinWidth = 13;
            this.colTKName.Name = "colTKName";
            this.colTKName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colTKName.Tag = "Users";
            this.colTKName.Width = 50;
            // 
            // colNebenstelle
            // 
            this.colNebenstelle.Caption = "Nebenstelle";
            this.colNebenstelle.FieldName = "IP.Nebenstelle";
            this.colNebenstelle.MinWidth = 13;
            this.colNebenstelle.Name = "colNebenstelle";
            this.colNebenstelle.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colNebenstelle.Tag = "Users";
            this.colNebenstelle.Width = 50;
            // 
            // colNumberToAddDialingDisplay
            // 
            this.colNumberToAddDialingDisplay.Caption = "Möglicher TK-Präfix";
            this.colNumberToAddDialingDisplay.FieldName = "IP.NumberToAddDialingDisplay";
            this.colNumberToAddDialingDisplay.Name = "colNumberToAddDialingDisplay";
            this.colNumberToAddDialingDisplay.Tag = "Users";
            this.colNumberToAddDialingDisplay.Width = 50;
            // 
            // colSignature
            // 
            this.colSignature.Caption = "Signatur";
            this.colSignature.ColumnEdit = this.RepositoryItemComboBoxSignature;
            this.colSignature.FieldName = "Signature";
            this.colSignature.MinWidth = 13;
            this.colSignature.Name = "colSignature";
            this.colSignature.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colSignature.Tag = "Users";
            this.colSignature.ToolTip = "Das Bild sollte die Breite von 1600 Pixeln nicht überschreiten";
            this.colSignature.Width = 50;
            // 
            // RepositoryItemComboBoxSignature
            // 
            this.RepositoryItemComboBoxSignature.AutoHeight = false;
            this.RepositoryItemComboBoxSignature.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemComboBoxSignature.Name = "RepositoryItemComboBoxSignature";
            // 
            // colPicture
            // 
            this.colPicture.Caption = "Bild";
            this.colPicture.ColumnEdit = this.RepositoryItemComboBoxPicture;
            this.colPicture.FieldName = "Picture";
            this.colPicture.MinWidth = 13;
            this.colPicture.Name = "colPicture";
            this.colPicture.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colPicture.Tag = "Users";
            this.colPicture.ToolTip = "Das Bild sollte die Breite von 1600 Pixeln nicht überschreiten";
            this.colPicture.Width = 50;
            // 
            // RepositoryItemComboBoxPicture
            // 
            this.RepositoryItemComboBoxPicture.AutoHeight = false;
            this.RepositoryItemComboBoxPicture.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemComboBoxPicture.Name = "RepositoryItemComboBoxPicture";
            // 
            // colActivityBtnColor
            // 
            this.colActivityBtnColor.Caption = "Farbe";
            this.colActivityBtnColor.ColumnEdit = this.RepositoryItemColorPickEdit1;
            this.colActivityBtnColor.FieldName = "ActivityButtons.Color";
            this.colActivityBtnColor.MinWidth = 13;
            this.colActivityBtnColor.Name = "colActivityBtnColor";
            this.colActivityBtnColor.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colActivityBtnColor.Tag = "ActivityBtn";
            this.colActivityBtnColor.UnboundType = DevExpress.Data.UnboundColumnType.Object;
            this.colActivityBtnColor.Width = 50;
            // 
            // RepositoryItemColorPickEdit1
            // 
            this.RepositoryItemColorPickEdit1.AutoHeight = false;
            this.RepositoryItemColorPickEdit1.AutomaticColor = System.Drawing.Color.Black;
            this.RepositoryItemColorPickEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemColorPickEdit1.Name = "RepositoryItemColorPickEdit1";
            // 
            // colLongText
            // 
            this.colLongText.Caption = "Langtext";
            this.colLongText.ColumnEdit = this.RepositoryItemMemoEdit2;
            this.colLongText.FieldName = "ActivityButtons.Text";
            this.colLongText.MinWidth = 67;
            this.colLongText.Name = "colLongText";
            this.colLongText.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.colLongText.Tag = "ActivityBtn;TimerBtn";
            this.colLongText.UnboundType = DevExpress.Data.UnboundColumnType.Object;
            this.colLongText.Width = 133;
            // 
            // RepositoryItemMemoEdit2
            // 
            this.RepositoryItemMemoEdit2.Name = "RepositoryItemMemoEdit2";
            // 
            // colShortCutSTRG
            // 
            this.colShortCutSTRG.Caption = "ShortCut (STRG+...)";
            this.colShortCutSTRG.ColumnEdit = this.RepositoryItemSpinEditShortCut;
            this.colShortCutSTRG.FieldName = "ActivityButtons.ShortcutSTRG";
            this.colShortCutSTRG.MinWidth = 13;
            this.colShortCutSTRG.Name = "colShortCutSTRG";
            this.colShortCutSTRG.Tag = "ActivityBtn;TimerBtn";
            this.colShortCutSTRG.ToolTip = "STRG + 1-9 (0 steht für inaktiv)";
            this.colShortCutSTRG.UnboundType = DevExpress.Data.UnboundColumnType.Object;
            this.colShortCutSTRG.Width = 50;
            // 
            // RepositoryItemSpinEditShortCut
            // 
            this.RepositoryItemSpinEditShortCut.AutoHeight = false;
            this.RepositoryItemSpinEditShortCut.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemSpinEditShortCut.MaxValue = new decimal(new int[] {
            9,
            0,
            0,
            0});
            this.RepositoryItemSpinEditShortCut.MinValue = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.RepositoryItemSpinEditShortCut.Name = "RepositoryItemSpinEditShortCut";
            this.RepositoryItemSpinEditShortCut.NullText = "k.A.";
            // 
            // colUseActualWorkTimer
            // 
            this.colUseActualWorkTimer.Caption = "Aufwand Timer";
            this.colUseActualWorkTimer.FieldName = "UseActualWorkTimer";
            this.colUseActualWorkTimer.Name = "colUseActualWorkTimer";
            this.colUseActualWorkTimer.Visible = true;
            this.colUseActualWorkTimer.VisibleIndex = 17;
            // 
            // colTotalWorkTarget
            // 
            this.colTotalWorkTarget.Caption = "Gesamtaufwand (Soll) in Minuten";
            this.colTotalWorkTarget.FieldName = "TotalWorkTargetInMinutes";
            this.colTotalWorkTarget.Name = "colTotalWorkTarget";
            // 
            // RepositoryItemGridLookUpEditAdrField1
            // 
            this.RepositoryItemGridLookUpEditAdrField1.AutoHeight = false;
            this.RepositoryItemGridLookUpEditAdrField1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemGridLookUpEditAdrField1.DataSource = this.AdrField1BindingSource;
            this.RepositoryItemGridLookUpEditAdrField1.DisplayMember = "Name";
            this.RepositoryItemGridLookUpEditAdrField1.Name = "RepositoryItemGridLookUpEditAdrField1";
            this.RepositoryItemGridLookUpEditAdrField1.NullText = "";
            this.RepositoryItemGridLookUpEditAdrField1.PopupView = this.RepositoryItemGridLookUpEditAdrField1View;
            this.RepositoryItemGridLookUpEditAdrField1.ValueMember = "Name";
            // 
            // RepositoryItemGridLookUpEditAdrField1View
            // 
            this.RepositoryItemGridLookUpEditAdrField1View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.GridColumn55,
            this.GridColumn56});
            this.RepositoryItemGridLookUpEditAdrField1View.FixedLineWidth = 3;
            this.RepositoryItemGridLookUpEditAdrField1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.RepositoryItemGridLookUpEditAdrField1View.Name = "RepositoryItemGridLookUpEditAdrField1View";
            this.RepositoryItemGridLookUpEditAdrField1View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.RepositoryItemGridLookUpEditAdrField1View.OptionsView.ShowGroupPanel = false;
            // 
            // GridColumn55
            // 
            this.GridColumn55.FieldName = "Name";
            this.GridColumn55.Name = "GridColumn55";
            this.GridColumn55.Visible = true;
            this.GridColumn55.VisibleIndex = 0;
            // 
            // GridColumn56
            // 
            this.GridColumn56.Caption = "Beschreibung";
            this.GridColumn56.FieldName = "Description";
            this.GridColumn56.Name = "GridColumn56";
            this.GridColumn56.Visible = true;
            this.GridColumn56.VisibleIndex = 1;
            // 
            // RepositoryItemGridLookUpEditAdrField2
            // 
            this.RepositoryItemGridLookUpEditAdrField2.AutoHeight = false;
            this.RepositoryItemGridLookUpEditAdrField2.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemGridLookUpEditAdrField2.DataSource = this.AdrField2BindingSource;
            this.RepositoryItemGridLookUpEditAdrField2.DisplayMember = "Name";
            this.RepositoryItemGridLookUpEditAdrField2.Name = "RepositoryItemGridLookUpEditAdrField2";
            this.RepositoryItemGridLookUpEditAdrField2.NullText = "";
            this.RepositoryItemGridLookUpEditAdrField2.PopupView = this.RepositoryItemGridLookUpEditAdrField2View;
            this.RepositoryItemGridLookUpEditAdrField2.ValueMember = "Name";
            // 
            // RepositoryItemGridLookUpEditAdrField2View
            // 
            this.RepositoryItemGridLookUpEditAdrField2View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colName7,
            this.colDescription7});
            this.RepositoryItemGridLookUpEditAdrField2View.FixedLineWidth = 3;
            this.RepositoryItemGridLookUpEditAdrField2View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.RepositoryItemGridLookUpEditAdrField2View.Name = "RepositoryItemGridLookUpEditAdrField2View";
            this.RepositoryItemGridLookUpEditAdrField2View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.RepositoryItemGridLookUpEditAdrField2View.OptionsView.ShowGroupPanel = false;
            // 
            // colName7
            // 
            this.colName7.FieldName = "Name";
            this.colName7.Name = "colName7";
            this.colName7.Visible = true;
            this.colName7.VisibleIndex = 0;
            // 
            // colDescription7
            // 
            this.colDescription7.FieldName = "Description";
            this.colDescription7.Name = "colDescription7";
            this.colDescription7.Visible = true;
            this.colDescription7.VisibleIndex = 1;
            // 
            // RepositoryItemGridLookUpEditAdrField3
            // 
            this.RepositoryItemGridLookUpEditAdrField3.AutoHeight = false;
            this.RepositoryItemGridLookUpEditAdrField3.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemGridLookUpEditAdrField3.DataSource = this.AdrField3BindingSource;
            this.RepositoryItemGridLookUpEditAdrField3.DisplayMember = "Name";
            this.RepositoryItemGridLookUpEditAdrField3.Name = "RepositoryItemGridLookUpEditAdrField3";
            this.RepositoryItemGridLookUpEditAdrField3.NullText = "";
            this.RepositoryItemGridLookUpEditAdrField3.PopupView = this.RepositoryItemGridLookUpEditAdrField3View;
            this.RepositoryItemGridLookUpEditAdrField3.ValueMember = "Name";
            // 
            // RepositoryItemGridLookUpEditAdrField3View
            // 
            this.RepositoryItemGridLookUpEditAdrField3View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colName8,
            this.colDescription8});
            this.RepositoryItemGridLookUpEditAdrField3View.FixedLineWidth = 3;
            this.RepositoryItemGridLookUpEditAdrField3View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.RepositoryItemGridLookUpEditAdrField3View.Name = "RepositoryItemGridLookUpEditAdrField3View";
            this.RepositoryItemGridLookUpEditAdrField3View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.RepositoryItemGridLookUpEditAdrField3View.OptionsView.ShowGroupPanel = false;
            // 
            // colName8
            // 
            this.colName8.FieldName = "Name";
            this.colName8.Name = "colName8";
            this.colName8.Visible = true;
            this.colName8.VisibleIndex = 0;
            // 
            // colDescription8
            // 
            this.colDescription8.FieldName = "Description";
            this.colDescription8.Name = "colDescription8";
            this.colDescription8.Visible = true;
            this.colDescription8.VisibleIndex = 1;
            // 
            // RepositoryItemGridLookUpEditAdrField4
            // 
            this.RepositoryItemGridLookUpEditAdrField4.AutoHeight = false;
            this.RepositoryItemGridLookUpEditAdrField4.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemGridLookUpEditAdrField4.DataSource = this.AdrField4BindingSource;
            this.RepositoryItemGridLookUpEditAdrField4.DisplayMember = "Name";
            this.RepositoryItemGridLookUpEditAdrField4.Name = "RepositoryItemGridLookUpEditAdrField4";
            this.RepositoryItemGridLookUpEditAdrField4.NullText = "";
            this.RepositoryItemGridLookUpEditAdrField4.PopupView = this.RepositoryItemGridLookUpEditAdrField4View;
            this.RepositoryItemGridLookUpEditAdrField4.ValueMember = "Name";
            // 
            // RepositoryItemGridLookUpEditAdrField4View
            // 
            this.RepositoryItemGridLookUpEditAdrField4View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colName9,
            this.colDescription9});
            this.RepositoryItemGridLookUpEditAdrField4View.FixedLineWidth = 3;
            this.RepositoryItemGridLookUpEditAdrField4View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.RepositoryItemGridLookUpEditAdrField4View.Name = "RepositoryItemGridLookUpEditAdrField4View";
            this.RepositoryItemGridLookUpEditAdrField4View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.RepositoryItemGridLookUpEditAdrField4View.OptionsView.ShowGroupPanel = false;
            // 
            // colName9
            // 
            this.colName9.FieldName = "Name";
            this.colName9.Name = "colName9";
            this.colName9.Visible = true;
            this.colName9.VisibleIndex = 0;
            // 
            // colDescription9
            // 
            this.colDescription9.FieldName = "Description";
            this.colDescription9.Name = "colDescription9";
            this.colDescription9.Visible = true;
            this.colDescription9.VisibleIndex = 1;
            // 
            // RepositoryItemGridLookUpEditAdrField5
            // 
            this.RepositoryItemGridLookUpEditAdrField5.AutoHeight = false;
            this.RepositoryItemGridLookUpEditAdrField5.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemGridLookUpEditAdrField5.DataSource = this.AdrField5BindingSource;
            this.RepositoryItemGridLookUpEditAdrField5.DisplayMember = "Name";
            this.RepositoryItemGridLookUpEditAdrField5.Name = "RepositoryItemGridLookUpEditAdrField5";
            this.RepositoryItemGridLookUpEditAdrField5.NullText = "";
            this.RepositoryItemGridLookUpEditAdrField5.PopupView = this.RepositoryItemGridLookUpEditAdrField5View;
            this.RepositoryItemGridLookUpEditAdrField5.ValueMember = "Name";
            // 
            // RepositoryItemGridLookUpEditAdrField5View
            // 
            this.RepositoryItemGridLookUpEditAdrField5View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colName10,
            this.colDescription10});
            this.RepositoryItemGridLookUpEditAdrField5View.FixedLineWidth = 3;
            this.RepositoryItemGridLookUpEditAdrField5View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.RepositoryItemGridLookUpEditAdrField5View.Name = "RepositoryItemGridLookUpEditAdrField5View";
            this.RepositoryItemGridLookUpEditAdrField5View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.RepositoryItemGridLookUpEditAdrField5View.OptionsView.ShowGroupPanel = false;
            // 
            // colName10
            // 
            this.colName10.FieldName = "Name";
            this.colName10.Name = "colName10";
            this.colName10.Visible = true;
            this.colName10.VisibleIndex = 0;
            // 
            // colDescription10
            // 
            this.colDescription10.FieldName = "Description";
            this.colDescription10.Name = "colDescription10";
            this.colDescription10.Visible = true;
            this.colDescription10.VisibleIndex = 1;
            // 
            // RepositoryItemGridLookUpEditAdrField6
            // 
            this.RepositoryItemGridLookUpEditAdrField6.AutoHeight = false;
            this.RepositoryItemGridLookUpEditAdrField6.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemGridLookUpEditAdrField6.DataSource = this.AdrField6BindingSource;
            this.RepositoryItemGridLookUpEditAdrField6.DisplayMember = "Name";
            this.RepositoryItemGridLookUpEditAdrField6.Name = "RepositoryItemGridLookUpEditAdrField6";
            this.RepositoryItemGridLookUpEditAdrField6.NullText = "";
            this.RepositoryItemGridLookUpEditAdrField6.PopupView = this.RepositoryItemGridLookUpEditAdrField6View;
            this.RepositoryItemGridLookUpEditAdrField6.ValueMember = "Name";
            // 
            // RepositoryItemGridLookUpEditAdrField6View
            // 
            this.RepositoryItemGridLookUpEditAdrField6View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colName11,
            this.colDescription11});
            this.RepositoryItemGridLookUpEditAdrField6View.FixedLineWidth = 3;
            this.RepositoryItemGridLookUpEditAdrField6View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.RepositoryItemGridLookUpEditAdrField6View.Name = "RepositoryItemGridLookUpEditAdrField6View";
            this.RepositoryItemGridLookUpEditAdrField6View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.RepositoryItemGridLookUpEditAdrField6View.OptionsView.ShowGroupPanel = false;
            // 
            // colName11
            // 
            this.colName11.FieldName = "Name";
            this.colName11.Name = "colName11";
            this.colName11.Visible = true;
            this.colName11.VisibleIndex = 0;
            // 
            // colDescription11
            // 
            this.colDescription11.FieldName = "Description";
            this.colDescription11.Name = "colDescription11";
            this.colDescription11.Visible = true;
            this.colDescription11.VisibleIndex = 1;
            // 
            // RepositoryItemGridLookUpEditAdrField7
            // 
            this.RepositoryItemGridLookUpEditAdrField7.AutoHeight = false;
            this.RepositoryItemGridLookUpEditAdrField7.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemGridLookUpEditAdrField7.DataSource = this.AdrField7BindingSource;
            this.RepositoryItemGridLookUpEditAdrField7.DisplayMember = "Name";
            this.RepositoryItemGridLookUpEditAdrField7.Name = "RepositoryItemGridLookUpEditAdrField7";
            this.RepositoryItemGridLookUpEditAdrField7.NullText = "";
            this.RepositoryItemGridLookUpEditAdrField7.PopupView = this.RepositoryItemGridLookUpEditAdrField7View;
            this.RepositoryItemGridLookUpEditAdrField7.ValueMember = "Name";
            // 
            // RepositoryItemGridLookUpEditAdrField7View
            // 
            this.RepositoryItemGridLookUpEditAdrField7View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colName12,
            this.colDescription12});
            this.RepositoryItemGridLookUpEditAdrField7View.FixedLineWidth = 3;
            this.RepositoryItemGridLookUpEditAdrField7View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.RepositoryItemGridLookUpEditAdrField7View.Name = "RepositoryItemGridLookUpEditAdrField7View";
            this.RepositoryItemGridLookUpEditAdrField7View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.RepositoryItemGridLookUpEditAdrField7View.OptionsView.ShowGroupPanel = false;
            // 
            // colName12
            // 
            this.colName12.FieldName = "Name";
            this.colName12.Name = "colName12";
            this.colName12.Visible = true;
            this.colName12.VisibleIndex = 0;
            // 
            // colDescription12
            // 
            this.colDescription12.FieldName = "Description";
            this.colDescription12.Name = "colDescription12";
            this.colDescription12.Visible = true;
            this.colDescription12.VisibleIndex = 1;
            // 
            // RepositoryItemGridLookUpEditAdrField8
            // 
            this.RepositoryItemGridLookUpEditAdrField8.AutoHeight = false;
            this.RepositoryItemGridLookUpEditAdrField8.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)});
            this.RepositoryItemGridLookUpEditAdrField8.DataSource = this.AdrField8BindingSource;
            this.RepositoryItemGridLookUpEditAdrField8.DisplayMember = "Name";
            this.RepositoryItemGridLookUpEditAdrField8.Name = "RepositoryItemGridLookUpEditAdrField8";
            this.RepositoryItemGridLookUpEditAdrField8.NullText = "";
            this.RepositoryItemGridLookUpEditAdrField8.PopupView = this.RepositoryItemGridLookUpEditAdrField8View;
            this.RepositoryItemGridLookUpEditAdrField8.ValueMember = "Name";
            // 
            // RepositoryItemGridLookUpEditAdrField8View
            // 
            this.RepositoryItemGridLookUpEditAdrField8View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colName13,
            this.colDescription13});
            this.RepositoryItemGridLookUpEditAdrField8View.FixedLineWidth = 3;
            this.RepositoryItemGridLookUpEditAdrField8View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.RepositoryItemGridLookUpEditAdrField8View.Name = "RepositoryItemGridLookUpEditAdrField8View";
            this.RepositoryItemGridLookUpEditAdrField8View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.RepositoryItemGridLookUpEditAdrField8View.OptionsView.ShowGroupPanel = false;
            // 
            // colName13
            // 
            this.colName13.FieldName = "Name";
            this.colName13.Name = "colName13";
            this.colName13.Visible = true;
            this.colName13.VisibleIndex = 0;
            // 
            // colDescription13
            // 
            this.colDescription13.FieldName = "Description";
            this.colDescription13.Name = "colDescription13";
            this.colDescription13.Visible = true;
            this.colDescription13.VisibleIndex = 1;
            // 
            // RepositoryItemButtonEditAdrField
            // 
            this.RepositoryItemButtonEditAdrField.AutoHeight = false;
            this.RepositoryItemButtonEditAdrField.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.RepositoryItemButtonEditAdrField.Name = "RepositoryItemButtonEditAdrField";
            this.RepositoryItemButtonEditAdrField.ReadOnly = true;
            this.RepositoryItemButtonEditAdrField.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor;
            // 
            // GridViewAdrFields
            // 
            this.GridViewAdrFields.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.GridColumn1,
            this.GridColumn2,
            this.GridColumn3,
            this.GridColumn4,
            this.GridColumn5,
            this.GridColumn6,
            this.GridColumn7,
            this.GridColumn8,
            this.GridColumn9,
            this.GridColumn10,
            this.GridColumn11,
            this.GridColumn12,
            this.GridColumn13,
            this.GridColumn14,
            this.GridColumn15,
            this.GridColumn16,
            this.GridColumn17,
            this.GridColumn18,
            this.colAdrFieldsOutlookFolderPathFilter});
            this.GridViewAdrFields.DetailHeight = 239;
            this.GridViewAdrFields.FixedLineWidth = 1;
            marker4.Appearance.ForeColor = System.Drawing.Color.LightGray;
            marker4.Appearance.Options.UseForeColor = true;
            marker4.ApplyToRow = true;
            marker4.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal;
            marker4.Value1 = "True";
            marker5.Appearance.BackColor = System.Drawing.Color.LightGray;
            marker5.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Italic);
            marker5.Appearance.Options.UseBackColor = true;
            marker5.Appearance.Options.UseFont = true;
            marker5.ApplyToRow = true;
            marker5.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal;
            marker5.Value1 = "True";
            marker6.Appearance.BackColor = System.Drawing.Color.WhiteSmoke;
            marker6.Appearance.Options.UseBackColor = true;
            marker6.ApplyToRow = true;
            marker6.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal;
            marker6.Value1 = "True";
            this.GridViewAdrFields.FormatConditions.AddRange(new DevExpress.XtraGrid.StyleFormatCondition[] {
            marker4,
            marker5,
            marker6});
            this.GridViewAdrFields.GridControl = this.MasterDataGridControl;
            this.GridViewAdrFields.Name = "GridViewAdrFields";
            this.GridViewAdrFields.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.True;
            this.GridViewAdrFields.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown;
            this.GridViewAdrFields.OptionsClipboard.CopyColumnHeaders = DevExpress.Utils.DefaultBoolean.False;
            this.GridViewAdrFields.OptionsCustomization.AllowRowSizing = true;
            this.GridViewAdrFields.OptionsCustomization.CustomizationFormSearchBoxVisible = true;
            this.GridViewAdrFields.OptionsDetail.EnableMasterViewMode = false;
            this.GridViewAdrFields.OptionsNavigation.EnterMoveNextColumn = true;
            this.GridViewAdrFields.OptionsSelection.MultiSelect = true;
            this.GridViewAdrFields.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect;
            this.GridViewAdrFields.OptionsView.ColumnAutoWidth = false;
            this.GridViewAdrFields.OptionsView.RowAutoHeight = true;
            this.GridViewAdrFields.OptionsView.ShowAutoFilterRow = true;
            this.GridViewAdrFields.OptionsView.ShowGroupPanel = false;
            this.GridViewAdrFields.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.GridColumn1, DevExpress.Data.ColumnSortOrder.Ascending)});
            // 
            // GridColumn1
            // 
            this.GridColumn1.Caption = "Name";
            this.GridColumn1.FieldName = "Name";
            this.GridColumn1.MinWidth = 10;
            this.GridColumn1.Name = "GridColumn1";
            this.GridColumn1.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn1.Visible = true;
            this.GridColumn1.VisibleIndex = 0;
            this.GridColumn1.Width = 88;
            // 
            // GridColumn2
            // 
            this.GridColumn2.Caption = "Beschreibung";
            this.GridColumn2.ColumnEdit = this.RepositoryItemMemoEdit1;
            this.GridColumn2.FieldName = "Description";
            this.GridColumn2.MinWidth = 10;
            this.GridColumn2.Name = "GridColumn2";
            this.GridColumn2.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn2.Visible = true;
            this.GridColumn2.VisibleIndex = 1;
            this.GridColumn2.Width = 116;
            // 
            // GridColumn3
            // 
            this.GridColumn3.ColumnEdit = this.RepositoryItemButtonEditAdrField;
            this.GridColumn3.FieldName = "AdrField1.ItemsString";
            this.GridColumn3.MinWidth = 10;
            this.GridColumn3.Name = "GridColumn3";
            this.GridColumn3.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn3.Visible = true;
            this.GridColumn3.VisibleIndex = 2;
            this.GridColumn3.Width = 79;
            // 
            // GridColumn4
            // 
            this.GridColumn4.ColumnEdit = this.RepositoryItemGridLookUpEditAdrField1;
            this.GridColumn4.FieldName = "AdrField1.DefaultValue";
            this.GridColumn4.MinWidth = 10;
            this.GridColumn4.Name = "GridColumn4";
            this.GridColumn4.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn4.Visible = true;
            this.GridColumn4.VisibleIndex = 3;
            this.GridColumn4.Width = 83;
            // 
            // GridColumn5
            // 
            this.GridColumn5.ColumnEdit = this.RepositoryItemButtonEditAdrField;
            this.GridColumn5.FieldName = "AdrField2.ItemsString";
            this.GridColumn5.MinWidth = 10;
            this.GridColumn5.Name = "GridColumn5";
            this.GridColumn5.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn5.Visible = true;
            this.GridColumn5.VisibleIndex = 4;
            this.GridColumn5.Width = 79;
            // 
            // GridColumn6
            // 
            this.GridColumn6.ColumnEdit = this.RepositoryItemGridLookUpEditAdrField2;
            this.GridColumn6.FieldName = "AdrField2.DefaultValue";
            this.GridColumn6.MinWidth = 10;
            this.GridColumn6.Name = "GridColumn6";
            this.GridColumn6.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn6.Visible = true;
            this.GridColumn6.VisibleIndex = 5;
            this.GridColumn6.Width = 83;
            // 
            // GridColumn7
            // 
            this.GridColumn7.ColumnEdit = this.RepositoryItemButtonEditAdrField;
            this.GridColumn7.FieldName = "AdrField3.ItemsString";
            this.GridColumn7.MinWidth = 10;
            this.GridColumn7.Name = "GridColumn7";
            this.GridColumn7.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn7.Visible = true;
            this.GridColumn7.VisibleIndex = 6;
            this.GridColumn7.Width = 79;
            // 
            // GridColumn8
            // 
            this.GridColumn8.ColumnEdit = this.RepositoryItemGridLookUpEditAdrField3;
            this.GridColumn8.FieldName = "AdrField3.DefaultValue";
            this.GridColumn8.MinWidth = 10;
            this.GridColumn8.Name = "GridColumn8";
            this.GridColumn8.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn8.Visible = true;
            this.GridColumn8.VisibleIndex = 7;
            this.GridColumn8.Width = 83;
            // 
            // GridColumn9
            // 
            this.GridColumn9.ColumnEdit = this.RepositoryItemButtonEditAdrField;
            this.GridColumn9.FieldName = "AdrField4.ItemsString";
            this.GridColumn9.MinWidth = 10;
            this.GridColumn9.Name = "GridColumn9";
            this.GridColumn9.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn9.Visible = true;
            this.GridColumn9.VisibleIndex = 8;
            this.GridColumn9.Width = 79;
            // 
            // GridColumn10
            // 
            this.GridColumn10.ColumnEdit = this.RepositoryItemGridLookUpEditAdrField4;
            this.GridColumn10.FieldName = "AdrField4.DefaultValue";
            this.GridColumn10.MinWidth = 10;
            this.GridColumn10.Name = "GridColumn10";
            this.GridColumn10.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn10.Visible = true;
            this.GridColumn10.VisibleIndex = 9;
            this.GridColumn10.Width = 83;
            // 
            // GridColumn11
            // 
            this.GridColumn11.ColumnEdit = this.RepositoryItemButtonEditAdrField;
            this.GridColumn11.FieldName = "AdrField5.ItemsString";
            this.GridColumn11.MinWidth = 10;
            this.GridColumn11.Name = "GridColumn11";
            this.GridColumn11.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn11.Visible = true;
            this.GridColumn11.VisibleIndex = 10;
            this.GridColumn11.Width = 79;
            // 
            // GridColumn12
            // 
            this.GridColumn12.ColumnEdit = this.RepositoryItemGridLookUpEditAdrField5;
            this.GridColumn12.FieldName = "AdrField5.DefaultValue";
            this.GridColumn12.MinWidth = 10;
            this.GridColumn12.Name = "GridColumn12";
            this.GridColumn12.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn12.Visible = true;
            this.GridColumn12.VisibleIndex = 11;
            this.GridColumn12.Width = 83;
            // 
            // GridColumn13
            // 
            this.GridColumn13.ColumnEdit = this.RepositoryItemButtonEditAdrField;
            this.GridColumn13.FieldName = "AdrField6.ItemsString";
            this.GridColumn13.MinWidth = 10;
            this.GridColumn13.Name = "GridColumn13";
            this.GridColumn13.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn13.Visible = true;
            this.GridColumn13.VisibleIndex = 12;
            this.GridColumn13.Width = 79;
            // 
            // GridColumn14
            // 
            this.GridColumn14.ColumnEdit = this.RepositoryItemGridLookUpEditAdrField6;
            this.GridColumn14.FieldName = "AdrField6.DefaultValue";
            this.GridColumn14.MinWidth = 10;
            this.GridColumn14.Name = "GridColumn14";
            this.GridColumn14.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn14.Visible = true;
            this.GridColumn14.VisibleIndex = 13;
            this.GridColumn14.Width = 83;
            // 
            // GridColumn15
            // 
            this.GridColumn15.ColumnEdit = this.RepositoryItemButtonEditAdrField;
            this.GridColumn15.FieldName = "AdrField7.ItemsString";
            this.GridColumn15.MinWidth = 10;
            this.GridColumn15.Name = "GridColumn15";
            this.GridColumn15.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn15.Visible = true;
            this.GridColumn15.VisibleIndex = 14;
            this.GridColumn15.Width = 79;
            // 
            // GridColumn16
            // 
            this.GridColumn16.ColumnEdit = this.RepositoryItemGridLookUpEditAdrField7;
            this.GridColumn16.FieldName = "AdrField7.DefaultValue";
            this.GridColumn16.MinWidth = 10;
            this.GridColumn16.Name = "GridColumn16";
            this.GridColumn16.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn16.Visible = true;
            this.GridColumn16.VisibleIndex = 15;
            this.GridColumn16.Width = 83;
            // 
            // GridColumn17
            // 
            this.GridColumn17.ColumnEdit = this.RepositoryItemButtonEditAdrField;
            this.GridColumn17.FieldName = "AdrField8.ItemsString";
            this.GridColumn17.MinWidth = 10;
            this.GridColumn17.Name = "GridColumn17";
            this.GridColumn17.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn17.Visible = true;
            this.GridColumn17.VisibleIndex = 16;
            this.GridColumn17.Width = 79;
            // 
            // GridColumn18
            // 
            this.GridColumn18.ColumnEdit = this.RepositoryItemGridLookUpEditAdrField8;
            this.GridColumn18.FieldName = "AdrField8.DefaultValue";
            this.GridColumn18.MinWidth = 10;
            this.GridColumn18.Name = "GridColumn18";
            this.GridColumn18.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.GridColumn18.Visible = true;
            this.GridColumn18.VisibleIndex = 17;
            this.GridColumn18.Width = 83;
            // 
            // colAdrFieldsOutlookFolderPathFilter
            // 
            this.colAdrFieldsOutlookFolderPathFilter.FieldName = "OutlookFolderPathFilter";
            this.colAdrFieldsOutlookFolderPathFilter.MinWidth = 13;
            this.colAdrFieldsOutlookFolderPathFilter.Name = "colAdrFieldsOutlookFolderPathFilter";
            this.colAdrFieldsOutlookFolderPathFilter.Width = 80;
            // 
            // RibbonPageGroup2
            // 
            this.RibbonPageGroup2.ItemLinks.Add(this.btnAdrField1);
            this.RibbonPageGroup2.ItemLinks.Add(this.btnAdrField2);
            this.RibbonPageGroup2.ItemLinks.Add(this.btnAdrField3);
            this.RibbonPageGroup2.ItemLinks.Add(this.btnAdrField4);
            this.RibbonPageGroup2.ItemLinks.Add(this.btnAdrField5);
            this.RibbonPageGroup2.ItemLinks.Add(this.btnAdrField6);
            this.RibbonPageGroup2.ItemLinks.Add(this.btnAdrField7);
            this.RibbonPageGroup2.ItemLinks.Add(this.btnAdrField8);
            this.RibbonPageGroup2.Name = "RibbonPageGroup2";
            this.RibbonPageGroup2.Text = "RibbonPageGroup1";
            // 
            // RibbonPageGroup3
            // 
            this.RibbonPageGroup3.ItemLinks.Add(this.btnAdrField1);
            this.RibbonPageGroup3.ItemLinks.Add(this.btnAdrField2);
            this.RibbonPageGroup3.ItemLinks.Add(this.btnAdrField3);
            this.RibbonPageGroup3.ItemLinks.Add(this.btnAdrField4);
            this.RibbonPageGroup3.ItemLinks.Add(this.btnAdrField5);
            this.RibbonPageGroup3.ItemLinks.Add(this.btnAdrField6);
            this.RibbonPageGroup3.ItemLinks.Add(this.btnAdrField7);
            this.RibbonPageGroup3.ItemLinks.Add(this.btnAdrField8);
            this.RibbonPageGroup3.Name = "RibbonPageGroup3";
            this.RibbonPageGroup3.Text = "RibbonPageGroup1";
            // 
            // PopupMenuCategories
            // 
            this.PopupMenuCategories.ItemLinks.Add(this.btnDeleteCategories);
            this.PopupMenuCategories.Name = "PopupMenuCategories";
            this.PopupMenuCategories.Ribbon = this.RibbonControl;
            // 
            // MasterDataForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1278, 752);
            this.Controls.Add(this.ClientPanel);
            this.Controls.Add(this.RibbonStatusBar);
            this.Controls.Add(this.RibbonControl);
            this.IconOptions.ImageUri.Uri = "AllowUsersToEditRanges";
            this.Name = "MasterDataForm";
            this.Ribbon = this.RibbonControl;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.StatusBar = this.RibbonStatusBar;
            this.Text = "Outlook Elledex Stammdaten";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            ((System.ComponentModel.ISupportInitialize)(this.RibbonControl)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ClientPanel)).EndInit();
            this.ClientPanel.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.MasterDataGridControl)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.MasterDataBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridViewMain)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemTextEditFilePath)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemMemoEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemButtonEditIndex)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Index1BindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit1View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Index2BindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit2View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Index3BindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit3View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Index4BindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit4View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Index5BindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit5View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Index6BindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit6View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditTemplates)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditZuständigkeit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.UsersBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemDurationEdit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemImageComboBoxImportance)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditStatusOI)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.StatesBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEdit7View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemImageComboBoxStatusOL)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemImageComboBoxCatColor)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ImageCollectionColors)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemImageComboBoxCatShortcutKey)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemComboBoxTaskViewXMLFileNames)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemComboBoxContactViewXMLFileNames)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemCheckedComboBoxEditDashboardXMLFileNames)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemComboBoxSignature)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemComboBoxPicture)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemColorPickEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemMemoEdit2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemSpinEditShortCut)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.AdrField1BindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField1View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.AdrField2BindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField2View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.AdrField3BindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField3View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.AdrField4BindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField4View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.AdrField5BindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField5View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.AdrField6BindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField6View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField7)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.AdrField7BindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField7View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField8)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.AdrField8BindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemGridLookUpEditAdrField8View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemButtonEditAdrField)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridViewAdrFields)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.PopupMenuCategories)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

		}
    }
}
