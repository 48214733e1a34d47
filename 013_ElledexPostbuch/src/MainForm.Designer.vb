Imports DevExpress.XtraBars

Partial Class MainForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim SuperToolTip13 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem14 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem14 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem14 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem15 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip14 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem15 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip15 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem16 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem16 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip16 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem17 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem17 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip17 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem18 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem18 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip18 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem19 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem20 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip19 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem21 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip20 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem22 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip22 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem25 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip23 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem20 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem23 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip24 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem21 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem24 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip25 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem22 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem27 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip26 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem30 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip27 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem23 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem28 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip28 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem24 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem29 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.RepositoryItemImageComboBoxEntryType = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.ImageCollectionEntryTypes = New DevExpress.Utils.ImageCollection(Me.components)
        Me.RepositoryItemImageComboBoxDirection = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.SharedImageCollection1 = New DevExpress.Utils.SharedImageCollection(Me.components)
        Me.RepositoryItemRichTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.RibbonControl = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.BarAndDockingController1 = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.BarButtonItemIsNotProtected = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSetToProtected = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItemVersionInfo = New DevExpress.XtraBars.BarStaticItem()
        Me.BarEditItemImportDate = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.BarButtonItemRefreshFromElledex = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDeleteEntry = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemEditEntry = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemCreateEntry = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemGenerateReport = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemOpenDocument = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemOpenActivity = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemOpenContact = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemRefreshView = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEditItemFilterDateTo = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.BarEditItemFilterDateFrom = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.BarButtonItemFilterDateCurentMonth = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemFilterDateCurrentQuarter = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemFilterDateLastMonth = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemFilterDateCurrentYear = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemFilterDateLastQuarter = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemFilterDateLatYear = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemFilterDateLast4Weeks = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemFilterDateClearFilter = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemFilterClearAllFilter = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemAutoRowHeight = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemImportFolder = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemConnection = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPreSelectionSpecialFeatures = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPreSelectionMailingTypes = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemTypesSelection = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDirection = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemNames = New DevExpress.XtraBars.BarButtonItem()
        Me.cboPreSelectionMailingTyp = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.BarButtonItemEditReport = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEditItemProgress = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemMarqueeProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar()
        Me.BarStaticItemCount = New DevExpress.XtraBars.BarStaticItem()
        Me.BarEditItemProgressCount = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        Me.BarEditItemRefreshInterval = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox2 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.BarButtonItemDateFilterToday = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemResetLayout = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSupportMail = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemIndexDocs = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemShowMissingDocsInActivities = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemShowMatching = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItemSupportNotification = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItemSupportNotification2 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItemSupportNotification3 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItemAutoFilterMode = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemIndexFiles = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemRestore = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemExport = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemShowMissingDocsInFileSystem = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemCheckPathes = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemShowIndexFiles = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemHummel = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemActivityFullCheck = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageMain = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupImportAction = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupAction = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupFilterDate = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupExport = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupTest = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageConfig = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupImport = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupPreselection = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup5 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup4 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageCheckFiles = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupFileCheck = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroupHummel = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemMemoEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.RepositoryItemComboBox3 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RibbonStatusBar = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.BarCheckItemDirectionToImportNone = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItemDirectionToImportIntIn = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItemDirectionToImportExtIn = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItemDirectionToImportIntOut = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItemDirectionToImportExtOut = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItemTypToImportMSG = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItemTypToImportPDF = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItemTypToImportWord = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItemTypToImportExcel = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItemTypToImportDocuments = New DevExpress.XtraBars.BarCheckItem()
        Me.GridControlMain = New DevExpress.XtraGrid.GridControl()
        Me.XpInstantFeedbackSourceEntry = New DevExpress.Xpo.XPInstantFeedbackSource(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colOid = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCreateDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEntryDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEntryTyp = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDirection = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEntryIDNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOITaskID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFilePath = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSubject = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEntryText = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemRichEditSearchEdit1 = New Elledex.Postbuch.RichEditSearchEditor.RepositoryItemRichEditSearchEdit()
        Me.colDataContent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMailingType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSpecialFeature = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsProtected = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn9 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn8 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn11 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn13 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn14 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn15 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn16 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIndex1MainForm = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIndex2MainForm = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIndex3MainForm = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIndex4MainForm = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIndex5MainForm = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIndex6MainForm = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSubjectTask = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTaskPath = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn42 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn43 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn44 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn45 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn46 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn47 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn48 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn49 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn56 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn57 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn58 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn59 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn60 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn50 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn10 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn12 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn17 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn18 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn19 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn20 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn21 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn22 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn23 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn24 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn25 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn26 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn27 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn28 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn29 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn30 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn31 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn32 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn33 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn34 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn35 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn36 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn37 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn38 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn39 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn40 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn41 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.UnitOfWork1 = New DevExpress.Xpo.UnitOfWork(Me.components)
        Me.XpCollectionEntryType = New DevExpress.Xpo.XPCollection(Me.components)
        Me.XpCollectionMailingType = New DevExpress.Xpo.XPCollection(Me.components)
        Me.XpCollectionSpecialFeature = New DevExpress.Xpo.XPCollection(Me.components)
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.PreviewControl1 = New Elledex.Postbuch.PreviewControl()
        Me.BarCheckItemActiveTasks = New DevExpress.XtraBars.BarCheckItem()
        Me.UnitOfWorkEntry = New DevExpress.Xpo.UnitOfWork(Me.components)
        Me.BarButtonItemCheckFiles = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.PopupMenu1 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.RibbonPageGroup6 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageComboBoxEntryType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollectionEntryTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageComboBoxDirection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SharedImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SharedImageCollection1.ImageSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRichTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit4.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit3.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit2.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRichEditSearchEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitOfWork1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XpCollectionEntryType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XpCollectionMailingType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XpCollectionSpecialFeature, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel1.SuspendLayout()
        Me.DockPanel1_Container.SuspendLayout()
        CType(Me.UnitOfWorkEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemDateEdit1.DisplayFormat.FormatString = "g"
        Me.RepositoryItemDateEdit1.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.RepositoryItemDateEdit1.EditFormat.FormatString = "g"
        Me.RepositoryItemDateEdit1.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.RepositoryItemDateEdit1.Mask.EditMask = "g"
        Me.RepositoryItemDateEdit1.MinValue = New Date(2012, 9, 12, 0, 0, 0, 0)
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'RepositoryItemImageComboBoxEntryType
        '
        Me.RepositoryItemImageComboBoxEntryType.AutoHeight = False
        Me.RepositoryItemImageComboBoxEntryType.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RepositoryItemImageComboBoxEntryType.Name = "RepositoryItemImageComboBoxEntryType"
        Me.RepositoryItemImageComboBoxEntryType.SmallImages = Me.ImageCollectionEntryTypes
        '
        'ImageCollectionEntryTypes
        '
        Me.ImageCollectionEntryTypes.ImageStream = CType(resources.GetObject("ImageCollectionEntryTypes.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'RepositoryItemImageComboBoxDirection
        '
        Me.RepositoryItemImageComboBoxDirection.AutoHeight = False
        Me.RepositoryItemImageComboBoxDirection.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBoxDirection.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RepositoryItemImageComboBoxDirection.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Keine", 0, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Eingehend", 1, 17), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Ausgehend", 2, 18), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Intern", 3, 15), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Klärung", 4, 14)})
        Me.RepositoryItemImageComboBoxDirection.Name = "RepositoryItemImageComboBoxDirection"
        Me.RepositoryItemImageComboBoxDirection.SmallImages = Me.SharedImageCollection1
        '
        'SharedImageCollection1
        '
        '
        '
        '
        Me.SharedImageCollection1.ImageSource.ImageStream = CType(resources.GetObject("SharedImageCollection1.ImageSource.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(0, "NewMember16.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(1, "NewMember32.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(2, "Options16.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(3, "Options32.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(4, "refresh16.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(5, "refresh32.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(6, "Toolbox16.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(7, "Toolbox32.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(8, "User.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(9, "User32.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(10, "Delete16.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(11, "Delete32.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(12, "FileSave16.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(13, "FileSave32.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(14, "Clarification.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(15, "Intern.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(16, "Direction.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(17, "Direction_Incoming.png")
        Me.SharedImageCollection1.ImageSource.Images.SetKeyName(18, "Direction_Outgoing.png")
        Me.SharedImageCollection1.ParentControl = Me
        '
        'RepositoryItemRichTextEdit1
        '
        Me.RepositoryItemRichTextEdit1.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.DisplayText
        Me.RepositoryItemRichTextEdit1.Name = "RepositoryItemRichTextEdit1"
        Me.RepositoryItemRichTextEdit1.OptionsHorizontalScrollbar.Visibility = DevExpress.XtraRichEdit.RichEditScrollbarVisibility.Auto
        Me.RepositoryItemRichTextEdit1.ShowCaretInReadOnly = False
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'RibbonControl
        '
        Me.RibbonControl.Controller = Me.BarAndDockingController1
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl.ExpandCollapseItem, Me.RibbonControl.SearchEditItem, Me.BarButtonItemIsNotProtected, Me.BarButtonItemSetToProtected, Me.BarStaticItemVersionInfo, Me.BarEditItemImportDate, Me.BarButtonItemRefreshFromElledex, Me.BarButtonItemDeleteEntry, Me.BarButtonItemEditEntry, Me.BarButtonItemCreateEntry, Me.BarButtonItemGenerateReport, Me.BarButtonItemOpenDocument, Me.BarButtonItemOpenActivity, Me.BarButtonItemOpenContact, Me.BarButtonItemRefreshView, Me.BarEditItemFilterDateTo, Me.BarEditItemFilterDateFrom, Me.BarButtonItemFilterDateCurentMonth, Me.BarButtonItemFilterDateCurrentQuarter, Me.BarButtonItemFilterDateLastMonth, Me.BarButtonItemFilterDateCurrentYear, Me.BarButtonItemFilterDateLastQuarter, Me.BarButtonItemFilterDateLatYear, Me.BarButtonItemFilterDateLast4Weeks, Me.BarButtonItemFilterDateClearFilter, Me.BarButtonItemFilterClearAllFilter, Me.BarButtonItemAutoRowHeight, Me.BarButtonItem1, Me.BarButtonItemImportFolder, Me.BarButtonItemConnection, Me.BarButtonItemPreSelectionSpecialFeatures, Me.BarButtonItemPreSelectionMailingTypes, Me.BarButtonItemTypesSelection, Me.BarButtonItemDirection, Me.BarButtonItemNames, Me.cboPreSelectionMailingTyp, Me.BarButtonItemEditReport, Me.BarEditItemProgress, Me.BarStaticItemCount, Me.BarEditItemProgressCount, Me.BarEditItemRefreshInterval, Me.BarButtonItemDateFilterToday, Me.BarButtonItemResetLayout, Me.BarButtonItemSupportMail, Me.BarButtonItemIndexDocs, Me.BarButtonItemShowMissingDocsInActivities, Me.BarButtonItemShowMatching, Me.BarStaticItemSupportNotification, Me.BarStaticItemSupportNotification2, Me.BarStaticItemSupportNotification3, Me.BarButtonItemAutoFilterMode, Me.BarButtonItemIndexFiles, Me.BarButtonItemRestore, Me.BarButtonItemExport, Me.BarButtonItemShowMissingDocsInFileSystem, Me.BarButtonItemCheckPathes, Me.BarButtonItemShowIndexFiles, Me.BarButtonItemHummel, Me.BarButtonItemActivityFullCheck, Me.BarButtonItem4})
        Me.RibbonControl.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl.MaxItemId = 143
        Me.RibbonControl.Name = "RibbonControl"
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPageMain, Me.RibbonPageConfig, Me.RibbonPageCheckFiles})
        Me.RibbonControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMarqueeProgressBar1, Me.RepositoryItemProgressBar1, Me.RepositoryItemDateEdit2, Me.RepositoryItemDateEdit3, Me.RepositoryItemDateEdit4, Me.RepositoryItemComboBox1, Me.RepositoryItemButtonEdit1, Me.RepositoryItemCheckEdit1, Me.RepositoryItemComboBox2, Me.RepositoryItemMemoEdit2, Me.RepositoryItemComboBox3})
        Me.RibbonControl.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl.Size = New System.Drawing.Size(1278, 158)
        Me.RibbonControl.StatusBar = Me.RibbonStatusBar
        '
        'BarAndDockingController1
        '
        Me.BarAndDockingController1.PropertiesBar.AllowLinkLighting = False
        Me.BarAndDockingController1.PropertiesDocking.ViewStyle = DevExpress.XtraBars.Docking2010.Views.DockingViewStyle.Light
        '
        'BarButtonItemIsNotProtected
        '
        Me.BarButtonItemIsNotProtected.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItemIsNotProtected.Caption = "Ungeschützte Einträge"
        Me.BarButtonItemIsNotProtected.Down = True
        Me.BarButtonItemIsNotProtected.Id = 60
        Me.BarButtonItemIsNotProtected.Name = "BarButtonItemIsNotProtected"
        '
        'BarButtonItemSetToProtected
        '
        Me.BarButtonItemSetToProtected.Caption = "Auf geschützt setzen"
        Me.BarButtonItemSetToProtected.Id = 41
        Me.BarButtonItemSetToProtected.Name = "BarButtonItemSetToProtected"
        '
        'BarStaticItemVersionInfo
        '
        Me.BarStaticItemVersionInfo.Caption = "Version"
        Me.BarStaticItemVersionInfo.Id = 75
        Me.BarStaticItemVersionInfo.Name = "BarStaticItemVersionInfo"
        '
        'BarEditItemImportDate
        '
        Me.BarEditItemImportDate.Caption = "Start"
        Me.BarEditItemImportDate.Edit = Me.RepositoryItemDateEdit4
        Me.BarEditItemImportDate.EditValue = New Date(2017, 1, 1, 0, 0, 0, 0)
        Me.BarEditItemImportDate.EditWidth = 115
        Me.BarEditItemImportDate.Enabled = False
        Me.BarEditItemImportDate.Id = 51
        Me.BarEditItemImportDate.Name = "BarEditItemImportDate"
        ToolTipTitleItem14.Text = "Startdatum der Indizierung"
        ToolTipItem14.LeftIndent = 6
        ToolTipItem14.Text = "Das Startdatum der Indizierung ist Ordnerabhängig in den Ordnereinstellungen zu h" &
    "interlegen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Die Ordner-Einstellungen finden Sie unter " &
    "dem Reiter ""Konfiguration"" den Knopf ""Vorgangsordner""." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        ToolTipTitleItem15.LeftIndent = 6
        ToolTipTitleItem15.Text = "Sollte der Reiter nicht einsehbar oder ausgegraut sein verfügen Sie entweder nich" &
    "t über die Berechtigungen oder die Indizierung ist aktiv."
        SuperToolTip13.Items.Add(ToolTipTitleItem14)
        SuperToolTip13.Items.Add(ToolTipItem14)
        SuperToolTip13.Items.Add(ToolTipSeparatorItem14)
        SuperToolTip13.Items.Add(ToolTipTitleItem15)
        Me.BarEditItemImportDate.SuperTip = SuperToolTip13
        '
        'RepositoryItemDateEdit4
        '
        Me.RepositoryItemDateEdit4.AutoHeight = False
        Me.RepositoryItemDateEdit4.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit4.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemDateEdit4.DisplayFormat.FormatString = "g"
        Me.RepositoryItemDateEdit4.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.RepositoryItemDateEdit4.EditFormat.FormatString = "g"
        Me.RepositoryItemDateEdit4.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.RepositoryItemDateEdit4.Mask.EditMask = "g"
        Me.RepositoryItemDateEdit4.Name = "RepositoryItemDateEdit4"
        '
        'BarButtonItemRefreshFromElledex
        '
        Me.BarButtonItemRefreshFromElledex.Caption = "Import aus Elledex"
        Me.BarButtonItemRefreshFromElledex.Id = 5
        Me.BarButtonItemRefreshFromElledex.Name = "BarButtonItemRefreshFromElledex"
        '
        'BarButtonItemDeleteEntry
        '
        Me.BarButtonItemDeleteEntry.Caption = "Eintrag löschen"
        Me.BarButtonItemDeleteEntry.Id = 52
        Me.BarButtonItemDeleteEntry.Name = "BarButtonItemDeleteEntry"
        Me.BarButtonItemDeleteEntry.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BarButtonItemEditEntry
        '
        Me.BarButtonItemEditEntry.Caption = "Eintrag editieren"
        Me.BarButtonItemEditEntry.Id = 50
        Me.BarButtonItemEditEntry.Name = "BarButtonItemEditEntry"
        Me.BarButtonItemEditEntry.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BarButtonItemCreateEntry
        '
        Me.BarButtonItemCreateEntry.Caption = "Eintrag erstellen"
        Me.BarButtonItemCreateEntry.Id = 49
        Me.BarButtonItemCreateEntry.Name = "BarButtonItemCreateEntry"
        Me.BarButtonItemCreateEntry.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BarButtonItemGenerateReport
        '
        Me.BarButtonItemGenerateReport.Caption = "Report erstellen"
        Me.BarButtonItemGenerateReport.Id = 42
        Me.BarButtonItemGenerateReport.Name = "BarButtonItemGenerateReport"
        Me.BarButtonItemGenerateReport.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BarButtonItemOpenDocument
        '
        Me.BarButtonItemOpenDocument.Caption = "Dokument öffnen"
        Me.BarButtonItemOpenDocument.Id = 54
        Me.BarButtonItemOpenDocument.Name = "BarButtonItemOpenDocument"
        Me.BarButtonItemOpenDocument.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BarButtonItemOpenActivity
        '
        Me.BarButtonItemOpenActivity.Caption = "Vorgang öffnen"
        Me.BarButtonItemOpenActivity.Id = 55
        Me.BarButtonItemOpenActivity.Name = "BarButtonItemOpenActivity"
        Me.BarButtonItemOpenActivity.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BarButtonItemOpenContact
        '
        Me.BarButtonItemOpenContact.Caption = "Kontakt öffnen"
        Me.BarButtonItemOpenContact.Id = 56
        Me.BarButtonItemOpenContact.Name = "BarButtonItemOpenContact"
        Me.BarButtonItemOpenContact.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BarButtonItemRefreshView
        '
        Me.BarButtonItemRefreshView.Caption = "Aktualisieren"
        Me.BarButtonItemRefreshView.Id = 9
        Me.BarButtonItemRefreshView.Name = "BarButtonItemRefreshView"
        '
        'BarEditItemFilterDateTo
        '
        Me.BarEditItemFilterDateTo.Caption = "bis:  "
        Me.BarEditItemFilterDateTo.Edit = Me.RepositoryItemDateEdit3
        Me.BarEditItemFilterDateTo.EditWidth = 76
        Me.BarEditItemFilterDateTo.Id = 30
        Me.BarEditItemFilterDateTo.Name = "BarEditItemFilterDateTo"
        '
        'RepositoryItemDateEdit3
        '
        Me.RepositoryItemDateEdit3.AutoHeight = False
        Me.RepositoryItemDateEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit3.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemDateEdit3.Name = "RepositoryItemDateEdit3"
        '
        'BarEditItemFilterDateFrom
        '
        Me.BarEditItemFilterDateFrom.Caption = "vom:"
        Me.BarEditItemFilterDateFrom.Edit = Me.RepositoryItemDateEdit2
        Me.BarEditItemFilterDateFrom.EditWidth = 75
        Me.BarEditItemFilterDateFrom.Id = 29
        Me.BarEditItemFilterDateFrom.Name = "BarEditItemFilterDateFrom"
        '
        'RepositoryItemDateEdit2
        '
        Me.RepositoryItemDateEdit2.AutoHeight = False
        Me.RepositoryItemDateEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit2.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemDateEdit2.Name = "RepositoryItemDateEdit2"
        '
        'BarButtonItemFilterDateCurentMonth
        '
        Me.BarButtonItemFilterDateCurentMonth.Caption = "Aktueller Monat"
        Me.BarButtonItemFilterDateCurentMonth.Id = 31
        Me.BarButtonItemFilterDateCurentMonth.Name = "BarButtonItemFilterDateCurentMonth"
        '
        'BarButtonItemFilterDateCurrentQuarter
        '
        Me.BarButtonItemFilterDateCurrentQuarter.Caption = "Aktuelles Quartal"
        Me.BarButtonItemFilterDateCurrentQuarter.Id = 32
        Me.BarButtonItemFilterDateCurrentQuarter.Name = "BarButtonItemFilterDateCurrentQuarter"
        '
        'BarButtonItemFilterDateLastMonth
        '
        Me.BarButtonItemFilterDateLastMonth.Caption = "Letzter Monat"
        Me.BarButtonItemFilterDateLastMonth.Id = 34
        Me.BarButtonItemFilterDateLastMonth.Name = "BarButtonItemFilterDateLastMonth"
        '
        'BarButtonItemFilterDateCurrentYear
        '
        Me.BarButtonItemFilterDateCurrentYear.Caption = "Aktuelles Jahr"
        Me.BarButtonItemFilterDateCurrentYear.Id = 33
        Me.BarButtonItemFilterDateCurrentYear.Name = "BarButtonItemFilterDateCurrentYear"
        '
        'BarButtonItemFilterDateLastQuarter
        '
        Me.BarButtonItemFilterDateLastQuarter.Caption = "Letztes Quartal"
        Me.BarButtonItemFilterDateLastQuarter.Id = 35
        Me.BarButtonItemFilterDateLastQuarter.Name = "BarButtonItemFilterDateLastQuarter"
        '
        'BarButtonItemFilterDateLatYear
        '
        Me.BarButtonItemFilterDateLatYear.Caption = "Letztes Jahr"
        Me.BarButtonItemFilterDateLatYear.Id = 36
        Me.BarButtonItemFilterDateLatYear.Name = "BarButtonItemFilterDateLatYear"
        '
        'BarButtonItemFilterDateLast4Weeks
        '
        Me.BarButtonItemFilterDateLast4Weeks.Caption = "Letzten 4 Wochen"
        Me.BarButtonItemFilterDateLast4Weeks.Id = 37
        Me.BarButtonItemFilterDateLast4Weeks.Name = "BarButtonItemFilterDateLast4Weeks"
        '
        'BarButtonItemFilterDateClearFilter
        '
        Me.BarButtonItemFilterDateClearFilter.Caption = "Filter deaktivieren"
        Me.BarButtonItemFilterDateClearFilter.Id = 38
        Me.BarButtonItemFilterDateClearFilter.Name = "BarButtonItemFilterDateClearFilter"
        '
        'BarButtonItemFilterClearAllFilter
        '
        Me.BarButtonItemFilterClearAllFilter.Caption = "Alle Filter deaktivieren"
        Me.BarButtonItemFilterClearAllFilter.Id = 39
        Me.BarButtonItemFilterClearAllFilter.Name = "BarButtonItemFilterClearAllFilter"
        '
        'BarButtonItemAutoRowHeight
        '
        Me.BarButtonItemAutoRowHeight.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItemAutoRowHeight.Caption = "Einträge erweitern"
        Me.BarButtonItemAutoRowHeight.Id = 4
        Me.BarButtonItemAutoRowHeight.Name = "BarButtonItemAutoRowHeight"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "BarButtonItem1"
        Me.BarButtonItem1.Id = 1
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItemImportFolder
        '
        Me.BarButtonItemImportFolder.Caption = "Vorgangsordner"
        Me.BarButtonItemImportFolder.Id = 3
        Me.BarButtonItemImportFolder.Name = "BarButtonItemImportFolder"
        ToolTipItem15.Text = "Vorgangsordner aus Elledex Konfiguration importieren"
        SuperToolTip14.Items.Add(ToolTipItem15)
        Me.BarButtonItemImportFolder.SuperTip = SuperToolTip14
        '
        'BarButtonItemConnection
        '
        Me.BarButtonItemConnection.Caption = "Verbindung"
        Me.BarButtonItemConnection.Id = 43
        Me.BarButtonItemConnection.Name = "BarButtonItemConnection"
        '
        'BarButtonItemPreSelectionSpecialFeatures
        '
        Me.BarButtonItemPreSelectionSpecialFeatures.Caption = "Besonderheit"
        Me.BarButtonItemPreSelectionSpecialFeatures.Id = 12
        Me.BarButtonItemPreSelectionSpecialFeatures.Name = "BarButtonItemPreSelectionSpecialFeatures"
        '
        'BarButtonItemPreSelectionMailingTypes
        '
        Me.BarButtonItemPreSelectionMailingTypes.Caption = "Versandart"
        Me.BarButtonItemPreSelectionMailingTypes.Id = 11
        Me.BarButtonItemPreSelectionMailingTypes.Name = "BarButtonItemPreSelectionMailingTypes"
        '
        'BarButtonItemTypesSelection
        '
        Me.BarButtonItemTypesSelection.Caption = "Typen"
        Me.BarButtonItemTypesSelection.Id = 44
        Me.BarButtonItemTypesSelection.Name = "BarButtonItemTypesSelection"
        '
        'BarButtonItemDirection
        '
        Me.BarButtonItemDirection.Caption = "Richtung"
        Me.BarButtonItemDirection.Id = 45
        Me.BarButtonItemDirection.Name = "BarButtonItemDirection"
        '
        'BarButtonItemNames
        '
        Me.BarButtonItemNames.Caption = "Namen vergeben"
        Me.BarButtonItemNames.Id = 53
        Me.BarButtonItemNames.Name = "BarButtonItemNames"
        '
        'cboPreSelectionMailingTyp
        '
        Me.cboPreSelectionMailingTyp.Caption = "Vorauswahl Neuer Eintrag ({0})"
        Me.cboPreSelectionMailingTyp.Edit = Me.RepositoryItemComboBox1
        Me.cboPreSelectionMailingTyp.EditWidth = 100
        Me.cboPreSelectionMailingTyp.Id = 58
        Me.cboPreSelectionMailingTyp.Name = "cboPreSelectionMailingTyp"
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'BarButtonItemEditReport
        '
        Me.BarButtonItemEditReport.Caption = "Report anpassen"
        Me.BarButtonItemEditReport.Id = 46
        Me.BarButtonItemEditReport.Name = "BarButtonItemEditReport"
        '
        'BarEditItemProgress
        '
        Me.BarEditItemProgress.Caption = "Aktualisierung..."
        Me.BarEditItemProgress.Edit = Me.RepositoryItemMarqueeProgressBar1
        Me.BarEditItemProgress.EditWidth = 200
        Me.BarEditItemProgress.Id = 7
        Me.BarEditItemProgress.Name = "BarEditItemProgress"
        Me.BarEditItemProgress.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'RepositoryItemMarqueeProgressBar1
        '
        Me.RepositoryItemMarqueeProgressBar1.Name = "RepositoryItemMarqueeProgressBar1"
        '
        'BarStaticItemCount
        '
        Me.BarStaticItemCount.Caption = "Elemente"
        Me.BarStaticItemCount.Id = 6
        Me.BarStaticItemCount.Name = "BarStaticItemCount"
        '
        'BarEditItemProgressCount
        '
        Me.BarEditItemProgressCount.Caption = "Anzahl"
        Me.BarEditItemProgressCount.Edit = Me.RepositoryItemProgressBar1
        Me.BarEditItemProgressCount.EditValue = "0"
        Me.BarEditItemProgressCount.EditWidth = 200
        Me.BarEditItemProgressCount.Id = 8
        Me.BarEditItemProgressCount.Name = "BarEditItemProgressCount"
        Me.BarEditItemProgressCount.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'RepositoryItemProgressBar1
        '
        Me.RepositoryItemProgressBar1.Name = "RepositoryItemProgressBar1"
        Me.RepositoryItemProgressBar1.PercentView = False
        Me.RepositoryItemProgressBar1.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Solid
        Me.RepositoryItemProgressBar1.ShowTitle = True
        '
        'BarEditItemRefreshInterval
        '
        Me.BarEditItemRefreshInterval.Caption = "Intervall"
        Me.BarEditItemRefreshInterval.Edit = Me.RepositoryItemComboBox2
        Me.BarEditItemRefreshInterval.EditValue = "-Kein-"
        Me.BarEditItemRefreshInterval.EditWidth = 75
        Me.BarEditItemRefreshInterval.Id = 86
        Me.BarEditItemRefreshInterval.Name = "BarEditItemRefreshInterval"
        ToolTipTitleItem16.Text = "Intervall der Aktualisierung"
        ToolTipItem16.LeftIndent = 6
        ToolTipItem16.Text = "Aktualisierungs-Intervall (in min)"
        SuperToolTip15.Items.Add(ToolTipTitleItem16)
        SuperToolTip15.Items.Add(ToolTipItem16)
        Me.BarEditItemRefreshInterval.SuperTip = SuperToolTip15
        '
        'RepositoryItemComboBox2
        '
        Me.RepositoryItemComboBox2.AutoHeight = False
        Me.RepositoryItemComboBox2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox2.Items.AddRange(New Object() {"-Kein-", "5", "15", "30", "60", "120"})
        Me.RepositoryItemComboBox2.Name = "RepositoryItemComboBox2"
        '
        'BarButtonItemDateFilterToday
        '
        Me.BarButtonItemDateFilterToday.Caption = "Heute"
        Me.BarButtonItemDateFilterToday.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarButtonItemDateFilterToday.Id = 88
        Me.BarButtonItemDateFilterToday.Name = "BarButtonItemDateFilterToday"
        '
        'BarButtonItemResetLayout
        '
        Me.BarButtonItemResetLayout.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarButtonItemResetLayout.Caption = "Fenster wiederherstellen"
        Me.BarButtonItemResetLayout.Id = 91
        Me.BarButtonItemResetLayout.Name = "BarButtonItemResetLayout"
        '
        'BarButtonItemSupportMail
        '
        Me.BarButtonItemSupportMail.Caption = "Supportanfrage"
        Me.BarButtonItemSupportMail.Id = 93
        Me.BarButtonItemSupportMail.Name = "BarButtonItemSupportMail"
        '
        'BarButtonItemIndexDocs
        '
        Me.BarButtonItemIndexDocs.Caption = "1. Indiziere Dokumente"
        Me.BarButtonItemIndexDocs.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarButtonItemIndexDocs.Id = 95
        Me.BarButtonItemIndexDocs.Name = "BarButtonItemIndexDocs"
        ToolTipTitleItem17.Text = "Indiziere Dokumente"
        ToolTipItem17.LeftIndent = 6
        ToolTipItem17.Text = "Indiziert alle Dokumente in den Elledex-Dokumenten-Ordnern"
        SuperToolTip16.Items.Add(ToolTipTitleItem17)
        SuperToolTip16.Items.Add(ToolTipItem17)
        Me.BarButtonItemIndexDocs.SuperTip = SuperToolTip16
        '
        'BarButtonItemShowMissingDocsInActivities
        '
        Me.BarButtonItemShowMissingDocsInActivities.Caption = "Zeige ""Fehlende Dokumente"" (Vorgänge)"
        Me.BarButtonItemShowMissingDocsInActivities.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarButtonItemShowMissingDocsInActivities.Id = 99
        Me.BarButtonItemShowMissingDocsInActivities.Name = "BarButtonItemShowMissingDocsInActivities"
        ToolTipTitleItem18.Text = "Zeige ""Fehlende Dokumente"" (Vorgänge)"
        ToolTipItem18.LeftIndent = 6
        ToolTipItem18.Text = "Diese Liste wird durch die Indizierung gefüllt und beim Öffnen reduziert auf die " &
    "im Dateisystem, aber nicht in den Vorgängen sind"
        SuperToolTip17.Items.Add(ToolTipTitleItem18)
        SuperToolTip17.Items.Add(ToolTipItem18)
        Me.BarButtonItemShowMissingDocsInActivities.SuperTip = SuperToolTip17
        '
        'BarButtonItemShowMatching
        '
        Me.BarButtonItemShowMatching.Caption = "Zeige ""Konsistente Dokumente"""
        Me.BarButtonItemShowMatching.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarButtonItemShowMatching.Id = 103
        Me.BarButtonItemShowMatching.Name = "BarButtonItemShowMatching"
        ToolTipTitleItem19.Text = "Zeige ""Konsistente Dokumente"""
        ToolTipItem20.LeftIndent = 6
        ToolTipItem20.Text = "Zeigt nach alle Dokumente an die in Vorgängen und im Dateisystem existieren."
        SuperToolTip18.Items.Add(ToolTipTitleItem19)
        SuperToolTip18.Items.Add(ToolTipItem20)
        Me.BarButtonItemShowMatching.SuperTip = SuperToolTip18
        '
        'BarStaticItemSupportNotification
        '
        Me.BarStaticItemSupportNotification.Caption = "!!! Diese Funktionen sollten nur "
        Me.BarStaticItemSupportNotification.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarStaticItemSupportNotification.Id = 108
        Me.BarStaticItemSupportNotification.Name = "BarStaticItemSupportNotification"
        ToolTipItem21.Text = "!!! Diese Funktionen sollten nur durch erfahrene und durch den Elledex Support g" &
    "eschulte Benutzer ausgeführt werden !!!"
        SuperToolTip19.Items.Add(ToolTipItem21)
        Me.BarStaticItemSupportNotification.SuperTip = SuperToolTip19
        '
        'BarStaticItemSupportNotification2
        '
        Me.BarStaticItemSupportNotification2.Caption = "durch erfahrene und durch den Elledex Support "
        Me.BarStaticItemSupportNotification2.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarStaticItemSupportNotification2.Id = 113
        Me.BarStaticItemSupportNotification2.Name = "BarStaticItemSupportNotification2"
        ToolTipItem22.Text = "!!! Diese Funktionen sollten nur durch erfahrene und durch den Elledex Support g" &
    "eschulte Benutzer ausgeführt werden !!!"
        SuperToolTip20.Items.Add(ToolTipItem22)
        Me.BarStaticItemSupportNotification2.SuperTip = SuperToolTip20
        '
        'BarStaticItemSupportNotification3
        '
        Me.BarStaticItemSupportNotification3.Caption = "geschulte Benutzer ausgeführt werden !!!"
        Me.BarStaticItemSupportNotification3.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarStaticItemSupportNotification3.Id = 114
        Me.BarStaticItemSupportNotification3.Name = "BarStaticItemSupportNotification3"
        ToolTipItem25.Text = "!!! Diese Funktionen sollten nur durch erfahrene und durch den Elledex Support g" &
    "eschulte Benutzer ausgeführt werden !!!"
        SuperToolTip22.Items.Add(ToolTipItem25)
        Me.BarStaticItemSupportNotification3.SuperTip = SuperToolTip22
        '
        'BarButtonItemAutoFilterMode
        '
        Me.BarButtonItemAutoFilterMode.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItemAutoFilterMode.Caption = "Sofortige Filterung (Spaltenfilter)"
        Me.BarButtonItemAutoFilterMode.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarButtonItemAutoFilterMode.Id = 115
        Me.BarButtonItemAutoFilterMode.Name = "BarButtonItemAutoFilterMode"
        '
        'BarButtonItemIndexFiles
        '
        Me.BarButtonItemIndexFiles.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItemIndexFiles.Caption = "Dateiinhalte mitindizieren"
        Me.BarButtonItemIndexFiles.Id = 134
        Me.BarButtonItemIndexFiles.Name = "BarButtonItemIndexFiles"
        Me.BarButtonItemIndexFiles.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarButtonItemRestore
        '
        Me.BarButtonItemRestore.Caption = "Eintrag wiederherstellen"
        Me.BarButtonItemRestore.Id = 135
        Me.BarButtonItemRestore.Name = "BarButtonItemRestore"
        '
        'BarButtonItemExport
        '
        Me.BarButtonItemExport.Caption = "Export Excel"
        Me.BarButtonItemExport.Id = 136
        Me.BarButtonItemExport.Name = "BarButtonItemExport"
        '
        'BarButtonItemShowMissingDocsInFileSystem
        '
        Me.BarButtonItemShowMissingDocsInFileSystem.Caption = "Zeige ""Fehlende Dokumente"" (Dateisystem)"
        Me.BarButtonItemShowMissingDocsInFileSystem.Id = 137
        Me.BarButtonItemShowMissingDocsInFileSystem.Name = "BarButtonItemShowMissingDocsInFileSystem"
        ToolTipTitleItem20.Text = "Zeige ""Fehlende Dokumente"" (Dateisystem)"
        ToolTipItem23.LeftIndent = 6
        ToolTipItem23.Text = "Diese Liste wird durch die Indizierung gefüllt und beim Öffnen reduziert auf die " &
    "in Vorgängen, aber nicht im Dateisystem sind."
        SuperToolTip23.Items.Add(ToolTipTitleItem20)
        SuperToolTip23.Items.Add(ToolTipItem23)
        Me.BarButtonItemShowMissingDocsInFileSystem.SuperTip = SuperToolTip23
        '
        'BarButtonItemCheckPathes
        '
        Me.BarButtonItemCheckPathes.Caption = "2. Abgleich durchführen"
        Me.BarButtonItemCheckPathes.Id = 138
        Me.BarButtonItemCheckPathes.Name = "BarButtonItemCheckPathes"
        ToolTipTitleItem21.Text = "Abgleich durchführen"
        ToolTipItem24.LeftIndent = 6
        ToolTipItem24.Text = "Gleicht die Indizierten Dokumete mit den Postbuch-Einträgen as und befüllt die Li" &
    "sten ""Fehlende Dokumente"" und ""Konsistente Dokumente"""
        SuperToolTip24.Items.Add(ToolTipTitleItem21)
        SuperToolTip24.Items.Add(ToolTipItem24)
        Me.BarButtonItemCheckPathes.SuperTip = SuperToolTip24
        '
        'BarButtonItemShowIndexFiles
        '
        Me.BarButtonItemShowIndexFiles.Caption = "Zeige ""Indizierte Dokumente"""
        Me.BarButtonItemShowIndexFiles.Id = 139
        Me.BarButtonItemShowIndexFiles.Name = "BarButtonItemShowIndexFiles"
        ToolTipTitleItem22.Text = "Zeige ""Indizierte Dokumente"""
        ToolTipItem27.LeftIndent = 6
        ToolTipItem27.Text = "Zeigt alle zurzeit indizierten Dokumetne an"
        SuperToolTip25.Items.Add(ToolTipTitleItem22)
        SuperToolTip25.Items.Add(ToolTipItem27)
        Me.BarButtonItemShowIndexFiles.SuperTip = SuperToolTip25
        '
        'BarButtonItemHummel
        '
        Me.BarButtonItemHummel.Caption = "Muster                       "
        Me.BarButtonItemHummel.Id = 140
        Me.BarButtonItemHummel.Name = "BarButtonItemHummel"
        '
        'BarButtonItemActivityFullCheck
        '
        Me.BarButtonItemActivityFullCheck.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItemActivityFullCheck.Caption = "Vorgänge vollständig abgleichen"
        Me.BarButtonItemActivityFullCheck.Id = 141
        Me.BarButtonItemActivityFullCheck.Name = "BarButtonItemActivityFullCheck"
        ToolTipItem30.Text = "Vorgänge unabhängig vom Datum ""Indizierungsstart (Einträge)"" abgleichen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Das Datum ""Indizie" &
    "rungsstart (Einträge)"" wird ignoriert." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dies kann u" &
    ".U. zu Perfomanceeinbußen führen!"
        SuperToolTip26.Items.Add(ToolTipItem30)
        Me.BarButtonItemActivityFullCheck.SuperTip = SuperToolTip26
        '
        'RibbonPageMain
        '
        Me.RibbonPageMain.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupImportAction, Me.RibbonPageGroupAction, Me.RibbonPageGroupFilterDate, Me.RibbonPageGroup3, Me.RibbonPageGroup1, Me.RibbonPageGroupExport, Me.RibbonPageGroupTest})
        Me.RibbonPageMain.Name = "RibbonPageMain"
        Me.RibbonPageMain.Text = "Postbuch"
        '
        'RibbonPageGroupImportAction
        '
        Me.RibbonPageGroupImportAction.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroupImportAction.ItemLinks.Add(Me.BarButtonItemRefreshFromElledex)
        Me.RibbonPageGroupImportAction.ItemLinks.Add(Me.BarEditItemImportDate)
        Me.RibbonPageGroupImportAction.Name = "RibbonPageGroupImportAction"
        Me.RibbonPageGroupImportAction.Text = "Aktualisieren"
        '
        'RibbonPageGroupAction
        '
        Me.RibbonPageGroupAction.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroupAction.ItemLinks.Add(Me.BarButtonItemCreateEntry)
        Me.RibbonPageGroupAction.ItemLinks.Add(Me.BarButtonItemEditEntry)
        Me.RibbonPageGroupAction.ItemLinks.Add(Me.BarButtonItemDeleteEntry)
        Me.RibbonPageGroupAction.ItemLinks.Add(Me.BarButtonItemOpenDocument, True)
        Me.RibbonPageGroupAction.ItemLinks.Add(Me.BarButtonItemOpenActivity)
        Me.RibbonPageGroupAction.ItemLinks.Add(Me.BarButtonItemOpenContact)
        Me.RibbonPageGroupAction.ItemLinks.Add(Me.BarButtonItemGenerateReport, True)
        Me.RibbonPageGroupAction.ItemLinks.Add(Me.BarButtonItemRestore)
        Me.RibbonPageGroupAction.Name = "RibbonPageGroupAction"
        Me.RibbonPageGroupAction.Text = "Aktion"
        '
        'RibbonPageGroupFilterDate
        '
        Me.RibbonPageGroupFilterDate.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroupFilterDate.ItemLinks.Add(Me.BarEditItemFilterDateFrom)
        Me.RibbonPageGroupFilterDate.ItemLinks.Add(Me.BarEditItemFilterDateTo)
        Me.RibbonPageGroupFilterDate.ItemLinks.Add(Me.BarButtonItemFilterDateCurentMonth, True)
        Me.RibbonPageGroupFilterDate.ItemLinks.Add(Me.BarButtonItemFilterDateCurrentQuarter)
        Me.RibbonPageGroupFilterDate.ItemLinks.Add(Me.BarButtonItemFilterDateCurrentYear)
        Me.RibbonPageGroupFilterDate.ItemLinks.Add(Me.BarButtonItemDateFilterToday)
        Me.RibbonPageGroupFilterDate.ItemLinks.Add(Me.BarButtonItemFilterDateLastMonth, True)
        Me.RibbonPageGroupFilterDate.ItemLinks.Add(Me.BarButtonItemFilterDateLastQuarter)
        Me.RibbonPageGroupFilterDate.ItemLinks.Add(Me.BarButtonItemFilterDateLatYear)
        Me.RibbonPageGroupFilterDate.ItemLinks.Add(Me.BarButtonItemFilterDateLast4Weeks)
        Me.RibbonPageGroupFilterDate.ItemLinks.Add(Me.BarButtonItemFilterDateClearFilter, True)
        Me.RibbonPageGroupFilterDate.Name = "RibbonPageGroupFilterDate"
        Me.RibbonPageGroupFilterDate.Text = "Zeitraum"
        '
        'RibbonPageGroup3
        '
        Me.RibbonPageGroup3.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BarButtonItemSetToProtected)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BarButtonItemIsNotProtected)
        Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
        Me.RibbonPageGroup3.Text = "Schutz"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItemRefreshView)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItemAutoRowHeight, True)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItemFilterClearAllFilter)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Anzeige"
        '
        'RibbonPageGroupExport
        '
        Me.RibbonPageGroupExport.AllowTextClipping = False
        Me.RibbonPageGroupExport.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroupExport.ItemLinks.Add(Me.BarButtonItemExport)
        Me.RibbonPageGroupExport.Name = "RibbonPageGroupExport"
        Me.RibbonPageGroupExport.Text = "Export"
        Me.RibbonPageGroupExport.Visible = False
        '
        'RibbonPageGroupTest
        '
        Me.RibbonPageGroupTest.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroupTest.ItemLinks.Add(Me.BarButtonItem1)
        Me.RibbonPageGroupTest.Name = "RibbonPageGroupTest"
        Me.RibbonPageGroupTest.Text = "Test"
        Me.RibbonPageGroupTest.Visible = False
        '
        'RibbonPageConfig
        '
        Me.RibbonPageConfig.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupImport, Me.RibbonPageGroupPreselection, Me.RibbonPageGroup2, Me.RibbonPageGroup5, Me.RibbonPageGroup4})
        Me.RibbonPageConfig.Name = "RibbonPageConfig"
        Me.RibbonPageConfig.Text = "Konfiguration"
        '
        'RibbonPageGroupImport
        '
        Me.RibbonPageGroupImport.ItemLinks.Add(Me.BarButtonItemImportFolder)
        Me.RibbonPageGroupImport.ItemLinks.Add(Me.BarButtonItemConnection)
        Me.RibbonPageGroupImport.Name = "RibbonPageGroupImport"
        Me.RibbonPageGroupImport.Text = "Import"
        '
        'RibbonPageGroupPreselection
        '
        Me.RibbonPageGroupPreselection.ItemLinks.Add(Me.BarButtonItemPreSelectionMailingTypes)
        Me.RibbonPageGroupPreselection.ItemLinks.Add(Me.BarButtonItemPreSelectionSpecialFeatures)
        Me.RibbonPageGroupPreselection.ItemLinks.Add(Me.BarButtonItemTypesSelection, True)
        Me.RibbonPageGroupPreselection.ItemLinks.Add(Me.BarButtonItemDirection)
        Me.RibbonPageGroupPreselection.ItemLinks.Add(Me.BarButtonItemNames, True)
        Me.RibbonPageGroupPreselection.ItemLinks.Add(Me.cboPreSelectionMailingTyp)
        Me.RibbonPageGroupPreselection.ItemLinks.Add(Me.BarButtonItemIndexFiles)
        Me.RibbonPageGroupPreselection.ItemLinks.Add(Me.BarEditItemRefreshInterval)
        Me.RibbonPageGroupPreselection.ItemLinks.Add(Me.BarButtonItemActivityFullCheck)
        Me.RibbonPageGroupPreselection.Name = "RibbonPageGroupPreselection"
        Me.RibbonPageGroupPreselection.Text = "Konfiguration"
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.ItemLinks.Add(Me.BarButtonItemEditReport)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup2.Text = "Report"
        '
        'RibbonPageGroup5
        '
        Me.RibbonPageGroup5.ItemLinks.Add(Me.BarButtonItemAutoFilterMode)
        Me.RibbonPageGroup5.Name = "RibbonPageGroup5"
        Me.RibbonPageGroup5.Text = "Filter"
        '
        'RibbonPageGroup4
        '
        Me.RibbonPageGroup4.ItemLinks.Add(Me.BarStaticItemVersionInfo)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.BarButtonItemSupportMail)
        Me.RibbonPageGroup4.Name = "RibbonPageGroup4"
        Me.RibbonPageGroup4.Text = "Information"
        '
        'RibbonPageCheckFiles
        '
        Me.RibbonPageCheckFiles.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupFileCheck, Me.RibbonPageGroupHummel, Me.RibbonPageGroup6})
        Me.RibbonPageCheckFiles.Name = "RibbonPageCheckFiles"
        Me.RibbonPageCheckFiles.Text = "Datei-Prüfung (Nur für fortgeschrittene User !)"
        Me.RibbonPageCheckFiles.Visible = False
        '
        'RibbonPageGroupFileCheck
        '
        Me.RibbonPageGroupFileCheck.ItemLinks.Add(Me.BarStaticItemSupportNotification)
        Me.RibbonPageGroupFileCheck.ItemLinks.Add(Me.BarStaticItemSupportNotification2)
        Me.RibbonPageGroupFileCheck.ItemLinks.Add(Me.BarStaticItemSupportNotification3)
        Me.RibbonPageGroupFileCheck.ItemLinks.Add(Me.BarButtonItemIndexDocs, True)
        Me.RibbonPageGroupFileCheck.ItemLinks.Add(Me.BarButtonItemCheckPathes)
        Me.RibbonPageGroupFileCheck.ItemLinks.Add(Me.BarButtonItemShowIndexFiles, True)
        Me.RibbonPageGroupFileCheck.ItemLinks.Add(Me.BarButtonItemShowMatching, True)
        Me.RibbonPageGroupFileCheck.ItemLinks.Add(Me.BarButtonItemShowMissingDocsInActivities)
        Me.RibbonPageGroupFileCheck.ItemLinks.Add(Me.BarButtonItemShowMissingDocsInFileSystem)
        Me.RibbonPageGroupFileCheck.Name = "RibbonPageGroupFileCheck"
        '
        'RibbonPageGroupHummel
        '
        Me.RibbonPageGroupHummel.ItemLinks.Add(Me.BarButtonItemHummel)
        Me.RibbonPageGroupHummel.Name = "RibbonPageGroupHummel"
        Me.RibbonPageGroupHummel.Text = "Muster - Beispiel"
        Me.RibbonPageGroupHummel.Visible = False
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Caption = "Check"
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'RepositoryItemMemoEdit2
        '
        Me.RepositoryItemMemoEdit2.Name = "RepositoryItemMemoEdit2"
        '
        'RepositoryItemComboBox3
        '
        Me.RepositoryItemComboBox3.AutoHeight = False
        Me.RepositoryItemComboBox3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox3.Name = "RepositoryItemComboBox3"
        '
        'RibbonStatusBar
        '
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItemCount)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarEditItemProgress)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarEditItemProgressCount)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarButtonItemResetLayout)
        Me.RibbonStatusBar.Location = New System.Drawing.Point(0, 775)
        Me.RibbonStatusBar.Name = "RibbonStatusBar"
        Me.RibbonStatusBar.Ribbon = Me.RibbonControl
        Me.RibbonStatusBar.Size = New System.Drawing.Size(1278, 24)
        '
        'BarCheckItemDirectionToImportNone
        '
        Me.BarCheckItemDirectionToImportNone.Caption = "Kein Typ"
        Me.BarCheckItemDirectionToImportNone.Id = 18
        Me.BarCheckItemDirectionToImportNone.Name = "BarCheckItemDirectionToImportNone"
        '
        'BarCheckItemDirectionToImportIntIn
        '
        Me.BarCheckItemDirectionToImportIntIn.Caption = "Eingehend (Intern)"
        Me.BarCheckItemDirectionToImportIntIn.Id = 19
        Me.BarCheckItemDirectionToImportIntIn.Name = "BarCheckItemDirectionToImportIntIn"
        '
        'BarCheckItemDirectionToImportExtIn
        '
        Me.BarCheckItemDirectionToImportExtIn.Caption = "Eingehend (Extern)"
        Me.BarCheckItemDirectionToImportExtIn.Id = 20
        Me.BarCheckItemDirectionToImportExtIn.Name = "BarCheckItemDirectionToImportExtIn"
        '
        'BarCheckItemDirectionToImportIntOut
        '
        Me.BarCheckItemDirectionToImportIntOut.BindableChecked = True
        Me.BarCheckItemDirectionToImportIntOut.Caption = "Ausgehend (Intern)"
        Me.BarCheckItemDirectionToImportIntOut.Checked = True
        Me.BarCheckItemDirectionToImportIntOut.Id = 21
        Me.BarCheckItemDirectionToImportIntOut.Name = "BarCheckItemDirectionToImportIntOut"
        '
        'BarCheckItemDirectionToImportExtOut
        '
        Me.BarCheckItemDirectionToImportExtOut.BindableChecked = True
        Me.BarCheckItemDirectionToImportExtOut.Caption = "Ausgehend (Extern)"
        Me.BarCheckItemDirectionToImportExtOut.Checked = True
        Me.BarCheckItemDirectionToImportExtOut.Id = 22
        Me.BarCheckItemDirectionToImportExtOut.Name = "BarCheckItemDirectionToImportExtOut"
        '
        'BarCheckItemTypToImportMSG
        '
        Me.BarCheckItemTypToImportMSG.BindableChecked = True
        Me.BarCheckItemTypToImportMSG.Caption = "MSG"
        Me.BarCheckItemTypToImportMSG.Checked = True
        Me.BarCheckItemTypToImportMSG.Id = 23
        Me.BarCheckItemTypToImportMSG.Name = "BarCheckItemTypToImportMSG"
        '
        'BarCheckItemTypToImportPDF
        '
        Me.BarCheckItemTypToImportPDF.BindableChecked = True
        Me.BarCheckItemTypToImportPDF.Caption = "PDF"
        Me.BarCheckItemTypToImportPDF.Checked = True
        Me.BarCheckItemTypToImportPDF.Id = 24
        Me.BarCheckItemTypToImportPDF.Name = "BarCheckItemTypToImportPDF"
        '
        'BarCheckItemTypToImportWord
        '
        Me.BarCheckItemTypToImportWord.BindableChecked = True
        Me.BarCheckItemTypToImportWord.Caption = "Word"
        Me.BarCheckItemTypToImportWord.Checked = True
        Me.BarCheckItemTypToImportWord.Id = 25
        Me.BarCheckItemTypToImportWord.Name = "BarCheckItemTypToImportWord"
        '
        'BarCheckItemTypToImportExcel
        '
        Me.BarCheckItemTypToImportExcel.BindableChecked = True
        Me.BarCheckItemTypToImportExcel.Caption = "Excel"
        Me.BarCheckItemTypToImportExcel.Checked = True
        Me.BarCheckItemTypToImportExcel.Id = 26
        Me.BarCheckItemTypToImportExcel.Name = "BarCheckItemTypToImportExcel"
        '
        'BarCheckItemTypToImportDocuments
        '
        Me.BarCheckItemTypToImportDocuments.Caption = "Dokumente"
        Me.BarCheckItemTypToImportDocuments.Id = 27
        Me.BarCheckItemTypToImportDocuments.Name = "BarCheckItemTypToImportDocuments"
        '
        'GridControlMain
        '
        Me.GridControlMain.DataSource = Me.XpInstantFeedbackSourceEntry
        Me.GridControlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlMain.EmbeddedNavigator.Buttons.Append.Enabled = False
        Me.GridControlMain.EmbeddedNavigator.Buttons.Append.Visible = False
        Me.GridControlMain.EmbeddedNavigator.Buttons.Remove.Tag = "Remove"
        Me.GridControlMain.Location = New System.Drawing.Point(0, 158)
        Me.GridControlMain.MainView = Me.GridView1
        Me.GridControlMain.MenuManager = Me.RibbonControl
        Me.GridControlMain.Name = "GridControlMain"
        Me.GridControlMain.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.RepositoryItemDateEdit1, Me.RepositoryItemImageComboBoxEntryType, Me.RepositoryItemImageComboBoxDirection, Me.RepositoryItemRichTextEdit1, Me.RepositoryItemMemoEdit1, Me.RepositoryItemRichEditSearchEdit1})
        Me.GridControlMain.ShowOnlyPredefinedDetails = True
        Me.GridControlMain.Size = New System.Drawing.Size(878, 617)
        Me.GridControlMain.TabIndex = 2
        Me.GridControlMain.UseEmbeddedNavigator = True
        Me.GridControlMain.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1, Me.GridView2})
        '
        'XpInstantFeedbackSourceEntry
        '
        Me.XpInstantFeedbackSourceEntry.ObjectType = GetType(Elledex.Postbuch.Items.ActivityEntry)
        '
        'GridView1
        '
        Me.GridView1.ActiveFilterString = "[IsProtected] = False"
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colOid, Me.colCreateDate, Me.colEntryDate, Me.GridColumn1, Me.colEntryTyp, Me.colDirection, Me.colEntryIDNumber, Me.colOITaskID, Me.colFilePath, Me.colSubject, Me.colEntryText, Me.colDataContent, Me.colMailingType, Me.colSpecialFeature, Me.colIsProtected, Me.GridColumn3, Me.GridColumn9, Me.GridColumn2, Me.GridColumn5, Me.GridColumn6, Me.GridColumn7, Me.GridColumn8, Me.GridColumn11, Me.GridColumn13, Me.GridColumn14, Me.GridColumn15, Me.GridColumn16, Me.colIndex1MainForm, Me.colIndex2MainForm, Me.colIndex3MainForm, Me.colIndex4MainForm, Me.colIndex5MainForm, Me.colIndex6MainForm, Me.colSubjectTask, Me.colTaskPath, Me.GridColumn4, Me.GridColumn42, Me.GridColumn43, Me.GridColumn44, Me.GridColumn45, Me.GridColumn46, Me.GridColumn47, Me.GridColumn48, Me.GridColumn49, Me.GridColumn56, Me.GridColumn57, Me.GridColumn58, Me.GridColumn59, Me.GridColumn60, Me.GridColumn50})
        Me.GridView1.CustomizationFormBounds = New System.Drawing.Rectangle(852, 288, 216, 192)
        Me.GridView1.GridControl = Me.GridControlMain
        Me.GridView1.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Count, "Elements", Nothing, "({0})")})
        Me.GridView1.Images = Me.SharedImageCollection1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AutoExpandAllGroups = True
        Me.GridView1.OptionsCustomization.CustomizationFormSearchBoxVisible = True
        Me.GridView1.OptionsFilter.DefaultFilterEditorView = DevExpress.XtraEditors.FilterEditorViewMode.VisualAndText
        Me.GridView1.OptionsFilter.UseNewCustomFilterDialog = True
        Me.GridView1.OptionsMenu.ShowGroupSummaryEditorItem = True
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsView.AutoCalcPreviewLineCount = True
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.EnableAppearanceEvenRow = True
        Me.GridView1.OptionsView.EnableAppearanceOddRow = True
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.OptionsView.ShowGroupedColumns = True
        Me.GridView1.PreviewFieldName = "EntryText"
        Me.GridView1.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colEntryDate, DevExpress.Data.ColumnSortOrder.Descending)})
        '
        'colOid
        '
        Me.colOid.Caption = "OID"
        Me.colOid.FieldName = "Oid"
        Me.colOid.Name = "colOid"
        Me.colOid.OptionsColumn.AllowEdit = False
        Me.colOid.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colOid.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.colOid.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.colOid.ShowUnboundExpressionMenu = True
        '
        'colCreateDate
        '
        Me.colCreateDate.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.colCreateDate.FieldName = "CreateDate"
        Me.colCreateDate.Name = "colCreateDate"
        Me.colCreateDate.OptionsColumn.AllowEdit = False
        Me.colCreateDate.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCreateDate.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.colCreateDate.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.DateSmart
        Me.colCreateDate.ShowUnboundExpressionMenu = True
        Me.colCreateDate.Visible = True
        Me.colCreateDate.VisibleIndex = 9
        Me.colCreateDate.Width = 100
        '
        'colEntryDate
        '
        Me.colEntryDate.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.colEntryDate.FieldName = "EntryDate"
        Me.colEntryDate.Name = "colEntryDate"
        Me.colEntryDate.OptionsColumn.AllowEdit = False
        Me.colEntryDate.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[False]
        Me.colEntryDate.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.colEntryDate.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.DateSmart
        Me.colEntryDate.ShowUnboundExpressionMenu = True
        Me.colEntryDate.Visible = True
        Me.colEntryDate.VisibleIndex = 3
        Me.colEntryDate.Width = 100
        '
        'GridColumn1
        '
        Me.GridColumn1.Caption = "Benutzer"
        Me.GridColumn1.FieldName = "User.Name"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.OptionsColumn.AllowEdit = False
        Me.GridColumn1.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn1.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn1.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.GridColumn1.ShowUnboundExpressionMenu = True
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 4
        Me.GridColumn1.Width = 110
        '
        'colEntryTyp
        '
        Me.colEntryTyp.Caption = "Typ"
        Me.colEntryTyp.ColumnEdit = Me.RepositoryItemImageComboBoxEntryType
        Me.colEntryTyp.FieldName = "EntryType.Oid"
        Me.colEntryTyp.Name = "colEntryTyp"
        Me.colEntryTyp.OptionsColumn.AllowEdit = False
        Me.colEntryTyp.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colEntryTyp.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.colEntryTyp.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.colEntryTyp.ShowUnboundExpressionMenu = True
        Me.colEntryTyp.Visible = True
        Me.colEntryTyp.VisibleIndex = 2
        Me.colEntryTyp.Width = 36
        '
        'colDirection
        '
        Me.colDirection.Caption = "Richtung"
        Me.colDirection.ColumnEdit = Me.RepositoryItemImageComboBoxDirection
        Me.colDirection.FieldName = "Direction"
        Me.colDirection.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.colDirection.ImageOptions.ImageIndex = 16
        Me.colDirection.Name = "colDirection"
        Me.colDirection.OptionsColumn.AllowEdit = False
        Me.colDirection.OptionsFilter.AllowFilter = False
        Me.colDirection.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colDirection.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.colDirection.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.colDirection.ShowUnboundExpressionMenu = True
        Me.colDirection.Visible = True
        Me.colDirection.VisibleIndex = 1
        Me.colDirection.Width = 36
        '
        'colEntryIDNumber
        '
        Me.colEntryIDNumber.Caption = "ID-Nummer"
        Me.colEntryIDNumber.FieldName = "EntryIDNumber"
        Me.colEntryIDNumber.Name = "colEntryIDNumber"
        Me.colEntryIDNumber.OptionsColumn.AllowEdit = False
        Me.colEntryIDNumber.OptionsFilter.AllowFilter = False
        Me.colEntryIDNumber.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colEntryIDNumber.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.colEntryIDNumber.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.colEntryIDNumber.ShowUnboundExpressionMenu = True
        Me.colEntryIDNumber.Visible = True
        Me.colEntryIDNumber.VisibleIndex = 0
        Me.colEntryIDNumber.Width = 100
        '
        'colOITaskID
        '
        Me.colOITaskID.Caption = "OI-TaskID"
        Me.colOITaskID.FieldName = "OITaskID"
        Me.colOITaskID.Name = "colOITaskID"
        Me.colOITaskID.OptionsColumn.AllowEdit = False
        Me.colOITaskID.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colOITaskID.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.colOITaskID.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.colOITaskID.ShowUnboundExpressionMenu = True
        Me.colOITaskID.Width = 50
        '
        'colFilePath
        '
        Me.colFilePath.FieldName = "FilePath"
        Me.colFilePath.Name = "colFilePath"
        Me.colFilePath.OptionsColumn.AllowEdit = False
        Me.colFilePath.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colFilePath.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.colFilePath.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.colFilePath.ShowUnboundExpressionMenu = True
        Me.colFilePath.Width = 85
        '
        'colSubject
        '
        Me.colSubject.FieldName = "Subject"
        Me.colSubject.Name = "colSubject"
        Me.colSubject.OptionsColumn.AllowEdit = False
        Me.colSubject.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colSubject.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.colSubject.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.colSubject.ShowUnboundExpressionMenu = True
        Me.colSubject.Visible = True
        Me.colSubject.VisibleIndex = 5
        Me.colSubject.Width = 175
        '
        'colEntryText
        '
        Me.colEntryText.Caption = "Text"
        Me.colEntryText.ColumnEdit = Me.RepositoryItemRichEditSearchEdit1
        Me.colEntryText.FieldName = "EntryText"
        Me.colEntryText.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.colEntryText.Name = "colEntryText"
        Me.colEntryText.OptionsColumn.AllowEdit = False
        Me.colEntryText.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colEntryText.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.colEntryText.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.colEntryText.ShowUnboundExpressionMenu = True
        Me.colEntryText.Visible = True
        Me.colEntryText.VisibleIndex = 8
        Me.colEntryText.Width = 200
        '
        'RepositoryItemRichEditSearchEdit1
        '
        Me.RepositoryItemRichEditSearchEdit1.Name = "RepositoryItemRichEditSearchEdit1"
        Me.RepositoryItemRichEditSearchEdit1.ShowCaretInReadOnly = False
        '
        'colDataContent
        '
        Me.colDataContent.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.colDataContent.FieldName = "DataContent"
        Me.colDataContent.Name = "colDataContent"
        Me.colDataContent.OptionsColumn.AllowEdit = False
        Me.colDataContent.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colDataContent.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.colDataContent.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.colDataContent.ShowUnboundExpressionMenu = True
        Me.colDataContent.Visible = True
        Me.colDataContent.VisibleIndex = 10
        Me.colDataContent.Width = 150
        '
        'colMailingType
        '
        Me.colMailingType.Caption = "Versandart"
        Me.colMailingType.FieldName = "MailingType.Name"
        Me.colMailingType.Name = "colMailingType"
        Me.colMailingType.OptionsColumn.AllowEdit = False
        Me.colMailingType.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colMailingType.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.colMailingType.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.colMailingType.ShowUnboundExpressionMenu = True
        Me.colMailingType.Visible = True
        Me.colMailingType.VisibleIndex = 11
        Me.colMailingType.Width = 66
        '
        'colSpecialFeature
        '
        Me.colSpecialFeature.Caption = "Besonderheit"
        Me.colSpecialFeature.FieldName = "SpecialFeature.Feature"
        Me.colSpecialFeature.Name = "colSpecialFeature"
        Me.colSpecialFeature.OptionsColumn.AllowEdit = False
        Me.colSpecialFeature.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colSpecialFeature.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.colSpecialFeature.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.colSpecialFeature.ShowUnboundExpressionMenu = True
        Me.colSpecialFeature.Visible = True
        Me.colSpecialFeature.VisibleIndex = 12
        Me.colSpecialFeature.Width = 79
        '
        'colIsProtected
        '
        Me.colIsProtected.FieldName = "IsProtected"
        Me.colIsProtected.Name = "colIsProtected"
        Me.colIsProtected.OptionsColumn.AllowEdit = False
        Me.colIsProtected.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colIsProtected.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.colIsProtected.ShowUnboundExpressionMenu = True
        Me.colIsProtected.Visible = True
        Me.colIsProtected.VisibleIndex = 13
        Me.colIsProtected.Width = 65
        '
        'GridColumn3
        '
        Me.GridColumn3.FieldName = "MailInfo.ToAddress"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn3.ShowUnboundExpressionMenu = True
        Me.GridColumn3.Width = 130
        '
        'GridColumn9
        '
        Me.GridColumn9.Caption = "Von"
        Me.GridColumn9.FieldName = "MailInfo.SenderAddress"
        Me.GridColumn9.Name = "GridColumn9"
        Me.GridColumn9.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn9.ShowUnboundExpressionMenu = True
        Me.GridColumn9.Width = 130
        '
        'GridColumn2
        '
        Me.GridColumn2.FieldName = "MailInfo.SenderAddress"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn2.ShowUnboundExpressionMenu = True
        Me.GridColumn2.Width = 130
        '
        'GridColumn5
        '
        Me.GridColumn5.FieldName = "MailInfo.Subject"
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn5.ShowUnboundExpressionMenu = True
        Me.GridColumn5.Width = 150
        '
        'GridColumn6
        '
        Me.GridColumn6.FieldName = "MailInfo.CCAddress"
        Me.GridColumn6.Name = "GridColumn6"
        Me.GridColumn6.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn6.ShowUnboundExpressionMenu = True
        Me.GridColumn6.Width = 130
        '
        'GridColumn7
        '
        Me.GridColumn7.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.GridColumn7.FieldName = "MailInfo.ReceivedTime"
        Me.GridColumn7.Name = "GridColumn7"
        Me.GridColumn7.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn7.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn7.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.DateSmart
        Me.GridColumn7.ShowUnboundExpressionMenu = True
        Me.GridColumn7.Width = 100
        '
        'GridColumn8
        '
        Me.GridColumn8.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.GridColumn8.FieldName = "MailInfo.SentOn"
        Me.GridColumn8.Name = "GridColumn8"
        Me.GridColumn8.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn8.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn8.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.DateSmart
        Me.GridColumn8.ShowUnboundExpressionMenu = True
        Me.GridColumn8.Width = 100
        '
        'GridColumn11
        '
        Me.GridColumn11.FieldName = "ContactInfo.CompanyName"
        Me.GridColumn11.Name = "GridColumn11"
        Me.GridColumn11.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn11.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn11.ShowUnboundExpressionMenu = True
        Me.GridColumn11.Visible = True
        Me.GridColumn11.VisibleIndex = 6
        Me.GridColumn11.Width = 153
        '
        'GridColumn13
        '
        Me.GridColumn13.FieldName = "ContactInfo.LastName"
        Me.GridColumn13.Name = "GridColumn13"
        Me.GridColumn13.OptionsColumn.ReadOnly = True
        Me.GridColumn13.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn13.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn13.ShowUnboundExpressionMenu = True
        Me.GridColumn13.Visible = True
        Me.GridColumn13.VisibleIndex = 7
        Me.GridColumn13.Width = 154
        '
        'GridColumn14
        '
        Me.GridColumn14.Caption = "OI-ContactID"
        Me.GridColumn14.FieldName = "ContactInfo.OIContactID"
        Me.GridColumn14.Name = "GridColumn14"
        Me.GridColumn14.OptionsColumn.ReadOnly = True
        Me.GridColumn14.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn14.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn14.ShowUnboundExpressionMenu = True
        Me.GridColumn14.Width = 100
        '
        'GridColumn15
        '
        Me.GridColumn15.FieldName = "ContactInfo.FileAs"
        Me.GridColumn15.Name = "GridColumn15"
        Me.GridColumn15.OptionsColumn.ReadOnly = True
        Me.GridColumn15.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn15.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn15.ShowUnboundExpressionMenu = True
        Me.GridColumn15.Width = 100
        '
        'GridColumn16
        '
        Me.GridColumn16.FieldName = "ContactInfo.FirstName"
        Me.GridColumn16.Name = "GridColumn16"
        Me.GridColumn16.OptionsColumn.ReadOnly = True
        Me.GridColumn16.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn16.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn16.ShowUnboundExpressionMenu = True
        Me.GridColumn16.Width = 100
        '
        'colIndex1MainForm
        '
        Me.colIndex1MainForm.FieldName = "Index1"
        Me.colIndex1MainForm.Name = "colIndex1MainForm"
        Me.colIndex1MainForm.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colIndex1MainForm.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'colIndex2MainForm
        '
        Me.colIndex2MainForm.FieldName = "Index2"
        Me.colIndex2MainForm.Name = "colIndex2MainForm"
        Me.colIndex2MainForm.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colIndex2MainForm.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'colIndex3MainForm
        '
        Me.colIndex3MainForm.FieldName = "Index3"
        Me.colIndex3MainForm.Name = "colIndex3MainForm"
        Me.colIndex3MainForm.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colIndex3MainForm.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'colIndex4MainForm
        '
        Me.colIndex4MainForm.FieldName = "Index4"
        Me.colIndex4MainForm.Name = "colIndex4MainForm"
        Me.colIndex4MainForm.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colIndex4MainForm.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'colIndex5MainForm
        '
        Me.colIndex5MainForm.FieldName = "Index5"
        Me.colIndex5MainForm.Name = "colIndex5MainForm"
        Me.colIndex5MainForm.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colIndex5MainForm.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'colIndex6MainForm
        '
        Me.colIndex6MainForm.FieldName = "Index6"
        Me.colIndex6MainForm.Name = "colIndex6MainForm"
        Me.colIndex6MainForm.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.colIndex6MainForm.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'colSubjectTask
        '
        Me.colSubjectTask.Caption = "Vorgangsbetreff"
        Me.colSubjectTask.FieldName = "SubjectTask"
        Me.colSubjectTask.Name = "colSubjectTask"
        Me.colSubjectTask.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'colTaskPath
        '
        Me.colTaskPath.Caption = "Outlook Ordner-Pfad"
        Me.colTaskPath.FieldName = "TaskPath"
        Me.colTaskPath.Name = "colTaskPath"
        Me.colTaskPath.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn4
        '
        Me.GridColumn4.Caption = "Von (Name)"
        Me.GridColumn4.FieldName = "MailInfo.SenderName"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn42
        '
        Me.GridColumn42.Caption = "Datei-Inhalt"
        Me.GridColumn42.FieldName = "FileContent.ContentTXT"
        Me.GridColumn42.Name = "GridColumn42"
        Me.GridColumn42.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn43
        '
        Me.GridColumn43.Caption = "Anrede 2"
        Me.GridColumn43.FieldName = "ContactInfo.UPTitle"
        Me.GridColumn43.Name = "GridColumn43"
        Me.GridColumn43.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn44
        '
        Me.GridColumn44.Caption = "Nachname 2"
        Me.GridColumn44.FieldName = "ContactInfo.UPLastName"
        Me.GridColumn44.Name = "GridColumn44"
        Me.GridColumn44.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn45
        '
        Me.GridColumn45.Caption = "Vorname 2"
        Me.GridColumn45.FieldName = "ContactInfo.UPFirstName"
        Me.GridColumn45.Name = "GridColumn45"
        Me.GridColumn45.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn46
        '
        Me.GridColumn46.Caption = "UPABSOpend"
        Me.GridColumn46.FieldName = "ContactInfo.UPABSOpend"
        Me.GridColumn46.Name = "GridColumn46"
        Me.GridColumn46.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn47
        '
        Me.GridColumn47.Caption = "Anrede"
        Me.GridColumn47.FieldName = "ContactInfo.Title"
        Me.GridColumn47.Name = "GridColumn47"
        Me.GridColumn47.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn48
        '
        Me.GridColumn48.Caption = "Strasse"
        Me.GridColumn48.FieldName = "ContactInfo.Street"
        Me.GridColumn48.Name = "GridColumn48"
        Me.GridColumn48.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn49
        '
        Me.GridColumn49.Caption = "PLZ"
        Me.GridColumn49.FieldName = "ContactInfo.PostalCode"
        Me.GridColumn49.Name = "GridColumn49"
        Me.GridColumn49.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn56
        '
        Me.GridColumn56.Caption = "E-Mail 1"
        Me.GridColumn56.FieldName = "ContactInfo.Email1Address"
        Me.GridColumn56.Name = "GridColumn56"
        Me.GridColumn56.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn57
        '
        Me.GridColumn57.Caption = "Kundennummer"
        Me.GridColumn57.FieldName = "ContactInfo.CustomerID"
        Me.GridColumn57.Name = "GridColumn57"
        Me.GridColumn57.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn58
        '
        Me.GridColumn58.Caption = "Ort"
        Me.GridColumn58.FieldName = "ContactInfo.City"
        Me.GridColumn58.Name = "GridColumn58"
        Me.GridColumn58.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn59
        '
        Me.GridColumn59.Caption = "Notizen (Kontakt)"
        Me.GridColumn59.FieldName = "ContactInfo.Body"
        Me.GridColumn59.Name = "GridColumn59"
        Me.GridColumn59.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn60
        '
        Me.GridColumn60.Caption = "Zuständig (Kontakt)"
        Me.GridColumn60.FieldName = "ContactInfo.AdrZustaendig"
        Me.GridColumn60.Name = "GridColumn60"
        Me.GridColumn60.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        '
        'GridColumn50
        '
        Me.GridColumn50.Caption = "Kontakt (Vorgangseintrag)"
        Me.GridColumn50.FieldName = "ContactInfo.FileAs"
        Me.GridColumn50.Name = "GridColumn50"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'GridView2
        '
        Me.GridView2.ActiveFilterString = "[IsProtected] = False"
        Me.GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn10, Me.GridColumn12, Me.GridColumn17, Me.GridColumn18, Me.GridColumn19, Me.GridColumn20, Me.GridColumn21, Me.GridColumn22, Me.GridColumn23, Me.GridColumn24, Me.GridColumn25, Me.GridColumn26, Me.GridColumn27, Me.GridColumn28, Me.GridColumn29, Me.GridColumn30, Me.GridColumn31, Me.GridColumn32, Me.GridColumn33, Me.GridColumn34, Me.GridColumn35, Me.GridColumn36, Me.GridColumn37, Me.GridColumn38, Me.GridColumn39, Me.GridColumn40, Me.GridColumn41})
        Me.GridView2.GridControl = Me.GridControlMain
        Me.GridView2.Images = Me.SharedImageCollection1
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsFilter.UseNewCustomFilterDialog = True
        Me.GridView2.OptionsSelection.MultiSelect = True
        Me.GridView2.OptionsView.AutoCalcPreviewLineCount = True
        Me.GridView2.OptionsView.ColumnAutoWidth = False
        Me.GridView2.OptionsView.EnableAppearanceEvenRow = True
        Me.GridView2.OptionsView.EnableAppearanceOddRow = True
        Me.GridView2.OptionsView.ShowAutoFilterRow = True
        Me.GridView2.OptionsView.ShowGroupedColumns = True
        Me.GridView2.PreviewFieldName = "EntryText"
        Me.GridView2.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn17, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridColumn10
        '
        Me.GridColumn10.Caption = "OID"
        Me.GridColumn10.FieldName = "Oid"
        Me.GridColumn10.Name = "GridColumn10"
        Me.GridColumn10.OptionsColumn.AllowEdit = False
        Me.GridColumn10.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn10.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn10.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.GridColumn10.ShowUnboundExpressionMenu = True
        Me.GridColumn10.Visible = True
        Me.GridColumn10.VisibleIndex = 0
        '
        'GridColumn12
        '
        Me.GridColumn12.FieldName = "CreateDate"
        Me.GridColumn12.MaxWidth = 100
        Me.GridColumn12.Name = "GridColumn12"
        Me.GridColumn12.OptionsColumn.AllowEdit = False
        Me.GridColumn12.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn12.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn12.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.DateSmart
        Me.GridColumn12.ShowUnboundExpressionMenu = True
        Me.GridColumn12.Visible = True
        Me.GridColumn12.VisibleIndex = 1
        Me.GridColumn12.Width = 100
        '
        'GridColumn17
        '
        Me.GridColumn17.FieldName = "EntryDate"
        Me.GridColumn17.MaxWidth = 100
        Me.GridColumn17.Name = "GridColumn17"
        Me.GridColumn17.OptionsColumn.AllowEdit = False
        Me.GridColumn17.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn17.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn17.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.DateSmart
        Me.GridColumn17.ShowUnboundExpressionMenu = True
        Me.GridColumn17.Visible = True
        Me.GridColumn17.VisibleIndex = 2
        Me.GridColumn17.Width = 100
        '
        'GridColumn18
        '
        Me.GridColumn18.Caption = "Benutzer"
        Me.GridColumn18.FieldName = "User.Name"
        Me.GridColumn18.Name = "GridColumn18"
        Me.GridColumn18.OptionsColumn.AllowEdit = False
        Me.GridColumn18.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn18.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn18.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.GridColumn18.ShowUnboundExpressionMenu = True
        Me.GridColumn18.Visible = True
        Me.GridColumn18.VisibleIndex = 3
        Me.GridColumn18.Width = 110
        '
        'GridColumn19
        '
        Me.GridColumn19.FieldName = "EntryType!Key"
        Me.GridColumn19.MaxWidth = 36
        Me.GridColumn19.Name = "GridColumn19"
        Me.GridColumn19.OptionsColumn.AllowEdit = False
        Me.GridColumn19.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn19.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn19.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.GridColumn19.ShowUnboundExpressionMenu = True
        Me.GridColumn19.Visible = True
        Me.GridColumn19.VisibleIndex = 4
        Me.GridColumn19.Width = 36
        '
        'GridColumn20
        '
        Me.GridColumn20.Caption = "Richtung"
        Me.GridColumn20.FieldName = "Direction"
        Me.GridColumn20.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.GridColumn20.ImageOptions.ImageIndex = 16
        Me.GridColumn20.MaxWidth = 36
        Me.GridColumn20.Name = "GridColumn20"
        Me.GridColumn20.OptionsColumn.AllowEdit = False
        Me.GridColumn20.OptionsFilter.AllowFilter = False
        Me.GridColumn20.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn20.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn20.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.GridColumn20.ShowUnboundExpressionMenu = True
        Me.GridColumn20.Visible = True
        Me.GridColumn20.VisibleIndex = 5
        Me.GridColumn20.Width = 36
        '
        'GridColumn21
        '
        Me.GridColumn21.Caption = "ID-Nummer"
        Me.GridColumn21.FieldName = "EntryIDNumber"
        Me.GridColumn21.MaxWidth = 100
        Me.GridColumn21.Name = "GridColumn21"
        Me.GridColumn21.OptionsColumn.AllowEdit = False
        Me.GridColumn21.OptionsFilter.AllowFilter = False
        Me.GridColumn21.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn21.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn21.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.GridColumn21.ShowUnboundExpressionMenu = True
        Me.GridColumn21.Visible = True
        Me.GridColumn21.VisibleIndex = 6
        Me.GridColumn21.Width = 100
        '
        'GridColumn22
        '
        Me.GridColumn22.Caption = "OI-TaskID"
        Me.GridColumn22.FieldName = "OITaskID"
        Me.GridColumn22.MaxWidth = 50
        Me.GridColumn22.Name = "GridColumn22"
        Me.GridColumn22.OptionsColumn.AllowEdit = False
        Me.GridColumn22.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn22.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn22.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.GridColumn22.ShowUnboundExpressionMenu = True
        Me.GridColumn22.Visible = True
        Me.GridColumn22.VisibleIndex = 7
        Me.GridColumn22.Width = 50
        '
        'GridColumn23
        '
        Me.GridColumn23.FieldName = "FilePath"
        Me.GridColumn23.Name = "GridColumn23"
        Me.GridColumn23.OptionsColumn.AllowEdit = False
        Me.GridColumn23.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn23.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn23.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.GridColumn23.ShowUnboundExpressionMenu = True
        Me.GridColumn23.Visible = True
        Me.GridColumn23.VisibleIndex = 8
        Me.GridColumn23.Width = 85
        '
        'GridColumn24
        '
        Me.GridColumn24.FieldName = "Subject"
        Me.GridColumn24.Name = "GridColumn24"
        Me.GridColumn24.OptionsColumn.AllowEdit = False
        Me.GridColumn24.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn24.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn24.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.GridColumn24.ShowUnboundExpressionMenu = True
        Me.GridColumn24.Visible = True
        Me.GridColumn24.VisibleIndex = 9
        Me.GridColumn24.Width = 175
        '
        'GridColumn25
        '
        Me.GridColumn25.Caption = "Text"
        Me.GridColumn25.FieldName = "EntryText"
        Me.GridColumn25.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.GridColumn25.Name = "GridColumn25"
        Me.GridColumn25.OptionsColumn.AllowEdit = False
        Me.GridColumn25.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn25.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn25.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.GridColumn25.ShowUnboundExpressionMenu = True
        Me.GridColumn25.Visible = True
        Me.GridColumn25.VisibleIndex = 10
        Me.GridColumn25.Width = 200
        '
        'GridColumn26
        '
        Me.GridColumn26.FieldName = "DataContent"
        Me.GridColumn26.Name = "GridColumn26"
        Me.GridColumn26.OptionsColumn.AllowEdit = False
        Me.GridColumn26.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn26.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn26.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.GridColumn26.ShowUnboundExpressionMenu = True
        Me.GridColumn26.Visible = True
        Me.GridColumn26.VisibleIndex = 11
        Me.GridColumn26.Width = 150
        '
        'GridColumn27
        '
        Me.GridColumn27.Caption = "Versandart"
        Me.GridColumn27.FieldName = "MailingType.Name"
        Me.GridColumn27.Name = "GridColumn27"
        Me.GridColumn27.OptionsColumn.AllowEdit = False
        Me.GridColumn27.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn27.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn27.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.GridColumn27.ShowUnboundExpressionMenu = True
        Me.GridColumn27.Visible = True
        Me.GridColumn27.VisibleIndex = 12
        Me.GridColumn27.Width = 66
        '
        'GridColumn28
        '
        Me.GridColumn28.Caption = "Besonderheit"
        Me.GridColumn28.FieldName = "SpecialFeature.Feature"
        Me.GridColumn28.Name = "GridColumn28"
        Me.GridColumn28.OptionsColumn.AllowEdit = False
        Me.GridColumn28.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn28.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn28.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.GridColumn28.ShowUnboundExpressionMenu = True
        Me.GridColumn28.Visible = True
        Me.GridColumn28.VisibleIndex = 13
        Me.GridColumn28.Width = 79
        '
        'GridColumn29
        '
        Me.GridColumn29.FieldName = "IsProtected"
        Me.GridColumn29.MaxWidth = 65
        Me.GridColumn29.Name = "GridColumn29"
        Me.GridColumn29.OptionsColumn.AllowEdit = False
        Me.GridColumn29.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn29.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.GridColumn29.ShowUnboundExpressionMenu = True
        Me.GridColumn29.Visible = True
        Me.GridColumn29.VisibleIndex = 14
        Me.GridColumn29.Width = 65
        '
        'GridColumn30
        '
        Me.GridColumn30.FieldName = "MailInfo.ToAddress"
        Me.GridColumn30.Name = "GridColumn30"
        Me.GridColumn30.ShowUnboundExpressionMenu = True
        Me.GridColumn30.Visible = True
        Me.GridColumn30.VisibleIndex = 15
        Me.GridColumn30.Width = 130
        '
        'GridColumn31
        '
        Me.GridColumn31.FieldName = "MailInfo.SenderName"
        Me.GridColumn31.Name = "GridColumn31"
        Me.GridColumn31.ShowUnboundExpressionMenu = True
        Me.GridColumn31.Visible = True
        Me.GridColumn31.VisibleIndex = 16
        Me.GridColumn31.Width = 130
        '
        'GridColumn32
        '
        Me.GridColumn32.FieldName = "MailInfo.SenderAddress"
        Me.GridColumn32.Name = "GridColumn32"
        Me.GridColumn32.ShowUnboundExpressionMenu = True
        Me.GridColumn32.Visible = True
        Me.GridColumn32.VisibleIndex = 17
        Me.GridColumn32.Width = 130
        '
        'GridColumn33
        '
        Me.GridColumn33.FieldName = "MailInfo.Subject"
        Me.GridColumn33.Name = "GridColumn33"
        Me.GridColumn33.ShowUnboundExpressionMenu = True
        Me.GridColumn33.Visible = True
        Me.GridColumn33.VisibleIndex = 18
        Me.GridColumn33.Width = 150
        '
        'GridColumn34
        '
        Me.GridColumn34.FieldName = "MailInfo.CCAddress"
        Me.GridColumn34.Name = "GridColumn34"
        Me.GridColumn34.ShowUnboundExpressionMenu = True
        Me.GridColumn34.Visible = True
        Me.GridColumn34.VisibleIndex = 19
        Me.GridColumn34.Width = 130
        '
        'GridColumn35
        '
        Me.GridColumn35.FieldName = "MailInfo.ReceivedTime"
        Me.GridColumn35.MaxWidth = 100
        Me.GridColumn35.Name = "GridColumn35"
        Me.GridColumn35.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn35.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn35.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.DateSmart
        Me.GridColumn35.ShowUnboundExpressionMenu = True
        Me.GridColumn35.Visible = True
        Me.GridColumn35.VisibleIndex = 20
        Me.GridColumn35.Width = 100
        '
        'GridColumn36
        '
        Me.GridColumn36.FieldName = "MailInfo.SentOn"
        Me.GridColumn36.MaxWidth = 100
        Me.GridColumn36.Name = "GridColumn36"
        Me.GridColumn36.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn36.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn36.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.DateSmart
        Me.GridColumn36.ShowUnboundExpressionMenu = True
        Me.GridColumn36.Visible = True
        Me.GridColumn36.VisibleIndex = 21
        Me.GridColumn36.Width = 100
        '
        'GridColumn37
        '
        Me.GridColumn37.FieldName = "ContactInfo.CompanyName"
        Me.GridColumn37.Name = "GridColumn37"
        Me.GridColumn37.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn37.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn37.ShowUnboundExpressionMenu = True
        Me.GridColumn37.Visible = True
        Me.GridColumn37.VisibleIndex = 22
        Me.GridColumn37.Width = 153
        '
        'GridColumn38
        '
        Me.GridColumn38.FieldName = "ContactInfo.LastName"
        Me.GridColumn38.Name = "GridColumn38"
        Me.GridColumn38.OptionsColumn.ReadOnly = True
        Me.GridColumn38.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn38.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn38.ShowUnboundExpressionMenu = True
        Me.GridColumn38.Visible = True
        Me.GridColumn38.VisibleIndex = 23
        Me.GridColumn38.Width = 154
        '
        'GridColumn39
        '
        Me.GridColumn39.Caption = "OI-ContactID"
        Me.GridColumn39.FieldName = "ContactInfo.OIContactID"
        Me.GridColumn39.Name = "GridColumn39"
        Me.GridColumn39.OptionsColumn.ReadOnly = True
        Me.GridColumn39.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn39.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn39.ShowUnboundExpressionMenu = True
        Me.GridColumn39.Visible = True
        Me.GridColumn39.VisibleIndex = 24
        Me.GridColumn39.Width = 100
        '
        'GridColumn40
        '
        Me.GridColumn40.FieldName = "ContactInfo.FileAs"
        Me.GridColumn40.Name = "GridColumn40"
        Me.GridColumn40.OptionsColumn.ReadOnly = True
        Me.GridColumn40.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn40.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn40.ShowUnboundExpressionMenu = True
        Me.GridColumn40.Visible = True
        Me.GridColumn40.VisibleIndex = 25
        Me.GridColumn40.Width = 100
        '
        'GridColumn41
        '
        Me.GridColumn41.FieldName = "ContactInfo.FirstName"
        Me.GridColumn41.Name = "GridColumn41"
        Me.GridColumn41.OptionsColumn.ReadOnly = True
        Me.GridColumn41.OptionsFilter.AllowFilterModeChanging = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn41.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.GridColumn41.ShowUnboundExpressionMenu = True
        Me.GridColumn41.Visible = True
        Me.GridColumn41.VisibleIndex = 26
        Me.GridColumn41.Width = 100
        '
        'UnitOfWork1
        '
        Me.UnitOfWork1.AutoCreateOption = DevExpress.Xpo.DB.AutoCreateOption.None
        Me.UnitOfWork1.LockingOption = DevExpress.Xpo.LockingOption.None
        '
        'XpCollectionEntryType
        '
        Me.XpCollectionEntryType.ObjectType = GetType(Elledex.Postbuch.Items.ActivityEntryType)
        Me.XpCollectionEntryType.Session = Me.UnitOfWork1
        '
        'XpCollectionMailingType
        '
        Me.XpCollectionMailingType.ObjectType = GetType(Elledex.Postbuch.Items.MailingType)
        Me.XpCollectionMailingType.Session = Me.UnitOfWork1
        '
        'XpCollectionSpecialFeature
        '
        Me.XpCollectionSpecialFeature.ObjectType = GetType(Elledex.Postbuch.Items.SpecialFeature)
        Me.XpCollectionSpecialFeature.Session = Me.UnitOfWork1
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'DockManager1
        '
        Me.DockManager1.Controller = Me.BarAndDockingController1
        Me.DockManager1.Form = Me
        Me.DockManager1.RootPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.DockPanel1})
        Me.DockManager1.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "System.Windows.Forms.MenuStrip", "System.Windows.Forms.StatusStrip", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl"})
        '
        'DockPanel1
        '
        Me.DockPanel1.Controls.Add(Me.DockPanel1_Container)
        Me.DockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.DockPanel1.ID = New System.Guid("ddc11803-712f-4a84-b34d-827b617fabef")
        Me.DockPanel1.Location = New System.Drawing.Point(878, 158)
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.Options.AllowDockBottom = False
        Me.DockPanel1.Options.AllowDockTop = False
        Me.DockPanel1.Options.ShowCloseButton = False
        Me.DockPanel1.Options.ShowMaximizeButton = False
        Me.DockPanel1.OriginalSize = New System.Drawing.Size(400, 200)
        Me.DockPanel1.Size = New System.Drawing.Size(400, 617)
        Me.DockPanel1.Text = "Vorschau"
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.Controls.Add(Me.PreviewControl1)
        Me.DockPanel1_Container.Location = New System.Drawing.Point(4, 26)
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        Me.DockPanel1_Container.Size = New System.Drawing.Size(393, 588)
        Me.DockPanel1_Container.TabIndex = 0
        '
        'PreviewControl1
        '
        Me.PreviewControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreviewControl1.FilePath = Nothing
        Me.PreviewControl1.Location = New System.Drawing.Point(0, 0)
        Me.PreviewControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.PreviewControl1.Name = "PreviewControl1"
        Me.PreviewControl1.Size = New System.Drawing.Size(393, 588)
        Me.PreviewControl1.TabIndex = 0
        '
        'BarCheckItemActiveTasks
        '
        Me.BarCheckItemActiveTasks.BindableChecked = True
        Me.BarCheckItemActiveTasks.Caption = "Nur aktive Vorgänge"
        Me.BarCheckItemActiveTasks.Checked = True
        Me.BarCheckItemActiveTasks.Id = 46
        Me.BarCheckItemActiveTasks.Name = "BarCheckItemActiveTasks"
        '
        'UnitOfWorkEntry
        '
        Me.UnitOfWorkEntry.AutoCreateOption = DevExpress.Xpo.DB.AutoCreateOption.None
        Me.UnitOfWorkEntry.LockingOption = DevExpress.Xpo.LockingOption.None
        '
        'BarButtonItemCheckFiles
        '
        Me.BarButtonItemCheckFiles.Caption = "2. Prüfe Dokumente"
        Me.BarButtonItemCheckFiles.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarButtonItemCheckFiles.Id = 100
        Me.BarButtonItemCheckFiles.Name = "BarButtonItemCheckFiles"
        ToolTipTitleItem23.Text = "Prüfe Dokumente"
        ToolTipItem28.LeftIndent = 6
        ToolTipItem28.Text = "Löscht aus der Liste ""Indizierte / Fehlende Dokumente"" in Vorgängen und auf dem " &
    "Dateisystem vorhandenen Einträge heraus und erzeugt / erweitert die Liste ""Konsi" &
    "stente Dokumente"""
        SuperToolTip27.Items.Add(ToolTipTitleItem23)
        SuperToolTip27.Items.Add(ToolTipItem28)
        Me.BarButtonItemCheckFiles.SuperTip = SuperToolTip27
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Zeige Liste ""Indizierte / Fehlende Dokumente"""
        Me.BarButtonItem2.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarButtonItem2.Id = 99
        Me.BarButtonItem2.Name = "BarButtonItem2"
        ToolTipTitleItem24.Text = "Zeige Liste ""Indizierte / Fehlende Dokumente"""
        ToolTipItem29.LeftIndent = 6
        ToolTipItem29.Text = "Diese Liste wird durch die Indizierung gefüllt und mit ""Prüfe Dokumente"" auf die" &
    " Dokumente reduziert die im Dateisystem, aber nicht in den Vorgängen sind"
        SuperToolTip28.Items.Add(ToolTipTitleItem24)
        SuperToolTip28.Items.Add(ToolTipItem29)
        Me.BarButtonItem2.SuperTip = SuperToolTip28
        '
        'PopupMenu1
        '
        Me.PopupMenu1.ItemLinks.Add(Me.BarButtonItemEditEntry)
        Me.PopupMenu1.ItemLinks.Add(Me.BarButtonItemDeleteEntry)
        Me.PopupMenu1.ItemLinks.Add(Me.BarButtonItemOpenDocument, True)
        Me.PopupMenu1.ItemLinks.Add(Me.BarButtonItemOpenContact)
        Me.PopupMenu1.ItemLinks.Add(Me.BarButtonItemOpenActivity)
        Me.PopupMenu1.Name = "PopupMenu1"
        Me.PopupMenu1.Ribbon = Me.RibbonControl
        '
        'RibbonPageGroup6
        '
        Me.RibbonPageGroup6.ItemLinks.Add(Me.BarButtonItem4)
        Me.RibbonPageGroup6.Name = "RibbonPageGroup6"
        Me.RibbonPageGroup6.Text = "Vorbild"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "Vorbild"
        Me.BarButtonItem4.Id = 142
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'MainForm
        '
        Me.AllowFormGlass = DevExpress.Utils.DefaultBoolean.[True]
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1278, 799)
        Me.Controls.Add(Me.GridControlMain)
        Me.Controls.Add(Me.DockPanel1)
        Me.Controls.Add(Me.RibbonStatusBar)
        Me.Controls.Add(Me.RibbonControl)
        Me.IconOptions.Image = Global.Elledex.Postbuch.My.Resources.Resources.PB_32x32
        Me.Name = "MainForm"
        Me.Ribbon = Me.RibbonControl
        Me.StatusBar = Me.RibbonStatusBar
        Me.Text = "Elledex Postbuch"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageComboBoxEntryType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollectionEntryTypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageComboBoxDirection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SharedImageCollection1.ImageSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SharedImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRichTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit4.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit3.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit2.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRichEditSearchEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitOfWork1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XpCollectionEntryType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XpCollectionMailingType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XpCollectionSpecialFeature, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanel1.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        CType(Me.UnitOfWorkEntry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
