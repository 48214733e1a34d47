/*
 * Declares the controls and state of a ribbon form that edits master data in a grid. It holds a
 * ribbon with buttons grouped into pages, one grid control with its views, columns and in-cell
 * editors, and binding sources for the main data, users, states and six index lists. Alongside the
 * controls it keeps a few flags, a file reference and the view last chosen through the nested
 * ButtonSender enum. The partial class declares no behaviour of its own, so every field stays null
 * or false until something assigns it.
 */
using System.ComponentModel;
using System.IO;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.VisualStudioHelper;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms;

[DesignerGenerated]
public partial class MasterDataForm : RibbonForm
{
    /// <summary>
    ///     Wird vom Windows Form-Designer benötigt.
    /// </summary>
    private IContainer components;

    /// <summary>
    /// A RibbonForm pairs with a RibbonControl for its pages and groups and a RibbonStatusBar at
    /// the bottom, so these two fields work as a set.
    /// </summary>
    private RibbonControl _RibbonControl;

    private RibbonPage _RibbonPageStart;

    /// <summary>
    /// This group's eight address-field buttons, _btnAdrField1 to _btnAdrField8, are separate items
    /// with no collection tying them together.
    /// </summary>
    private RibbonPageGroup _RibbonPageGroupAdrFields;

    private RibbonStatusBar _RibbonStatusBar;

    private PanelControl _ClientPanel;

    /// <summary>
    /// A BindingSource sits between a data object and the controls bound to it, so giving it a new
    /// DataSource rebinds every control that uses it without touching those controls.
    /// </summary>
    private BindingSource _MasterDataBindingSource;

    private BarButtonItem _btnAdrField1;

    private BarButtonItem _btnAdrField2;

    private BarButtonItem _btnAdrField3;

    private BarButtonItem _btnAdrField4;

    private BarButtonItem _btnAdrField5;

    private BarButtonItem _btnAdrField6;

    private BarButtonItem _btnAdrField7;

    private BarButtonItem _btnAdrField8;

    private RibbonPageGroup _RibbonPageGroup2;

    private RibbonPageGroup _RibbonPageGroup3;

    /// <summary>
    /// These six index buttons match the members Index1 to Index6 of ButtonSender, the six index
    /// binding sources and the six grid look-up editors further down.
    /// </summary>
    private BarButtonItem _btnIndex1;

    private BarButtonItem _btnIndex2;

    private BarButtonItem _btnIndex3;

    private BarButtonItem _btnIndex4;

    private BarButtonItem _btnIndex5;

    private BarButtonItem _btnIndex6;

    private RibbonPageGroup _RibbonPageGroupTask;

    private BarButtonItem _btnUser;

    private BarButtonItem _btnSubject;

    private RibbonPageGroup _RibbonPageGroupOther;

    private BarButtonItem _btnWorkings;

    /// <summary>
    /// A GridControl shows its rows through a view, and a GridColumn does nothing until it is added
    /// to some view's Columns collection.
    /// </summary>
    private GridControl _MasterDataGridControl;

    private GridView _GridViewMain;

    private GridColumn _colName;

    private GridColumn _colDescription;

    private GridColumn _colCompanyName;

    private GridColumn _colCostIntern;

    private GridColumn _colCost;

    private GridColumn _colBody;

    private GridColumn _colTemplate;

    private GridColumn _colIndex1;

    private GridColumn _colIndex2;

    private GridColumn _colIndex3;

    private GridColumn _colIndex4;

    private GridColumn _colIndex5;

    private GridColumn _colIndex6;

    private GridColumn _colDepartment;

    private GridColumn _colTelephone;

    private GridColumn _colFax;

    private GridColumn _colMobil;

    private GridColumn _colEMail;

    private GridColumn _colStreet;

    private GridColumn _colPLZCity;

    private GridColumn _colShortSign;

    private GridColumn _colCostEmployee;

    private GridColumn _colElledexTime;

    private GridColumn _colSeminarverwaltung;

    private GridColumn _colImportance;

    private GridColumn _colStatusOI;

    private GridColumn _colUser;

    private GridColumn _colDueDate;

    private GridColumn _colReminder;

    /// <summary>
    /// Repository items are editor templates that grid columns take through ColumnEdit, and one
    /// item can serve several columns at once.
    /// </summary>
    private RepositoryItemLookUpEdit _RepositoryItemLookUpEditZuständigkeit;

    private RibbonPageGroup _RibbonPageGroupUsers;

    private BarButtonItem _btnClose;

    private RepositoryItemButtonEdit _RepositoryItemButtonEditIndex;

    private BindingSource _UsersBindingSource;

    private GridColumn _colIndex1Default;

    private BindingSource _Index1BindingSource;

    private BindingSource _Index2BindingSource;

    private BindingSource _Index3BindingSource;

    private BindingSource _Index4BindingSource;

    private BindingSource _Index5BindingSource;

    private BindingSource _Index6BindingSource;

    private GridColumn _colIndex2Default;

    private GridColumn _colIndex3Default;

    private GridColumn _colIndex4Default;

    private GridColumn _colIndex5Default;

    private GridColumn _colIndex6Default;

    /// <summary>
    /// A grid look-up editor opens a drop-down grid. Each of the six declared here has its own
    /// popup GridView, each with a name column and a description column.
    /// </summary>
    private RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEdit1;

    private GridView _RepositoryItemGridLookUpEdit1View;

    private GridColumn _colName1;

    private GridColumn _colDescription1;

    private RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEdit2;

    private GridView _RepositoryItemGridLookUpEdit2View;

    private GridColumn _colName2;

    private GridColumn _colDescription2;

    private RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEdit3;

    private GridView _RepositoryItemGridLookUpEdit3View;

    private GridColumn _colName3;

    private GridColumn _colDescription3;

    private RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEdit4;

    private GridView _RepositoryItemGridLookUpEdit4View;

    private GridColumn _colName4;

    private GridColumn _colDescription4;

    private RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEdit5;

    private GridView _RepositoryItemGridLookUpEdit5View;

    private GridColumn _colName5;

    private GridColumn _colDescription5;

    private RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEdit6;

    private GridView _RepositoryItemGridLookUpEdit6View;

    private GridColumn _colName6;

    private GridColumn _colDescription6;

    /// <summary>
    /// This editor comes from the scheduler library and edits a time span rather than plain text.
    /// </summary>
    private DevExpress.XtraScheduler.UI.RepositoryItemDuration _RepositoryItemDurationEdit;

    private RepositoryItemMemoEdit _RepositoryItemMemoEdit1;

    private GridColumn _colAdminModus;

    private RepositoryItemLookUpEdit _RepositoryItemLookUpEditTemplates;

    private RepositoryItemImageComboBox _RepositoryItemImageComboBoxStatusOL;

    private RepositoryItemImageComboBox _RepositoryItemImageComboBoxImportance;

    private GridColumn _colComment;

    private BarStaticItem _BarStaticItemCount;

    private BarButtonItem _btnUserImportActiveDirectory;

    private GridColumn _colID;

    private GridColumn _colStandort;

    private GridColumn _colInaktiv;

    private BarButtonItem _btnSalutions;

    private BarButtonItem _btnPosition;

    private BarButtonItem _btnProfession;

    private BarButtonItem _btnTitlePredicate;

    private BarButtonItem _btnTitleAcademic;

    private BarButtonItem _btnLetterSalution;

    private BarButtonItem _btnLetterEnding;

    private BarButtonItem _btnSuffix;

    private GridColumn _colFirstname;

    private GridColumn _colLastName;

    private GridColumn _colTitle;

    private GridColumn _colWithOutPreSelectionInvisible;

    private GridColumn _colPosition;

    private GridColumn _colMasterDataUser;

    private GridColumn _colDummyUser;

    private GridColumn _colStartElledexTimer;

    private BarButtonItem _btnCategories;

    private RibbonPageGroup _RibbonPageGroupCategorien;

    private GridColumn _colColour;

    /// <summary>
    /// An image combo box item pairs a value, a caption and an index into an ImageCollection. The
    /// colour and shortcut combo boxes therefore show images only when their items' indexes fall
    /// inside the collection.
    /// </summary>
    private DevExpress.Utils.ImageCollection _ImageCollectionColors;

    private RepositoryItemImageComboBox _RepositoryItemImageComboBoxCatColor;

    private BarButtonItem _btnCategoriesReadFromOL;

    private GridColumn _colIsDeleted;

    private GridColumn _colShortCut;

    private RepositoryItemImageComboBox _RepositoryItemImageComboBoxShortcutKeys;

    private RepositoryItemImageComboBox _RepositoryItemImageComboBoxCatShortcutKey;

    private GridColumn _colDeleteLocalCategories;

    private BarButtonItem _btnDeleteCategories;

    /// <summary>
    /// A PopupMenu holds bar items and opens only when shown, for example as the drop-down of a
    /// button.
    /// </summary>
    private PopupMenu _PopupMenuCategories;

    /// <summary>
    /// This is a second GridView, kept apart from _GridViewMain, with eighteen generically named
    /// columns, _GridColumn1 to _GridColumn18.
    /// </summary>
    private GridView _GridViewAdrFields;

    private GridColumn _GridColumn1;

    private GridColumn _GridColumn2;

    private GridColumn _GridColumn3;

    private GridColumn _GridColumn4;

    private GridColumn _GridColumn5;

    private GridColumn _GridColumn6;

    private GridColumn _GridColumn7;

    private GridColumn _GridColumn8;

    private GridColumn _GridColumn9;

    private GridColumn _GridColumn10;

    private GridColumn _GridColumn11;

    private GridColumn _GridColumn12;

    private GridColumn _GridColumn13;

    private GridColumn _GridColumn14;

    private GridColumn _GridColumn15;

    private GridColumn _GridColumn16;

    private GridColumn _GridColumn17;

    private GridColumn _GridColumn18;

    private GridColumn _colSQLConnectionString;

    private GridColumn _colCanStartIndexer;

    private RepositoryItemTextEdit _RepositoryItemTextEditFilePath;

    private GridColumn _colCategoriesMasterDataUserOnly;

    private GridColumn _colTaskViewXMLFileName;

    private RepositoryItemComboBox _RepositoryItemComboBoxTaskViewXMLFileNames;

    private GridColumn _colContactViewXMLFileName;

    private RepositoryItemComboBox _RepositoryItemComboBoxContactViewXMLFileNames;

    private GridColumn _colAccountName;

    private GridColumn _colOutlookFolderPathFilter;

    private GridColumn _colAdrFieldsOutlookFolderPathFilter;

    private BarButtonItem _btnStates;

    private GridColumn _colStatusOL;

    private BindingSource _StatesBindingSource;

    /// <summary>
    /// A status look-up with its own popup view. Its two columns, _GridColumn19 and _GridColumn20,
    /// follow the same two-column pattern as the six index look-ups.
    /// </summary>
    private RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditStatusOI;

    private GridView _RepositoryItemGridLookUpEdit7View;

    private GridColumn _GridColumn19;

    private GridColumn _GridColumn20;

    private GridColumn _colTKName;

    private GridColumn _colNebenstelle;

    private GridColumn _colDashboardXMLFileName;

    /// <summary>
    /// A checked combo box keeps several ticked items in one edit value instead of a single choice.
    /// </summary>
    private RepositoryItemCheckedComboBoxEdit _RepositoryItemCheckedComboBoxEditDashboardXMLFileNames;

    private GridColumn _colSignature;

    private RepositoryItemComboBox _RepositoryItemComboBoxSignature;

    private GridColumn _colPicture;

    private RepositoryItemComboBox _RepositoryItemComboBoxPicture;

    /// <summary>
    /// A colour-pick editor stores a Color as the cell value, not text.
    /// </summary>
    private RepositoryItemColorPickEdit _RepositoryItemColorPickEdit1;

    private GridColumn _colActivityBtnColor;

    private BarButtonItem _BarButtonItemActivityBtnColor;

    private ContainerFixComponent _ContainerFixComponent1;

    private GridColumn _colLongText;

    private RepositoryItemMemoEdit _RepositoryItemMemoEdit2;

    private GridColumn _colShortCutSTRG;

    /// <summary>
    /// A spin editor restricts a cell to numbers stepped by its increment.
    /// </summary>
    private RepositoryItemSpinEdit _RepositoryItemSpinEditShortCut;

    private GridColumn _colIsContactModulTaskUser;

    private GridColumn _colUseActualWorkTimer;

    private GridColumn _colNumberToAddDialingDisplay;

    /// <summary>
    /// These four buttons act on the grid's data as a whole: save, save and close, new and delete.
    /// </summary>
    private BarButtonItem _BarButtonItemSaveAndClose;

    private BarButtonItem _BarButtonItemSave;

    private BarButtonItem _BarButtonItemNew;

    private BarButtonItem _BarButtonItemDelete;

    private RibbonPageGroup _RibbonPageGroupActions;

    private GridColumn _colModuleResources;

    private GridColumn _colReadOnlyUser;

    private BarButtonItem _BarButtonItemTimerBtns;

    private GridColumn _colTotalWorkTarget;

    /// <summary>
    /// This holds the master data object as a single typed reference. It is null until assigned.
    /// </summary>
    private Elledex.Core.Items.MasterData _MasterData;

    /// <summary>
    /// lastView starts as ButtonSender.None, because a field of enum type defaults to 0 and None is
    /// the first member.
    /// </summary>
    private ButtonSender lastView;

    /// <summary>The table that LoadLayout shows, by the ribbon button that asked for it.</summary>
    internal enum ButtonSender
    {
        /// <summary>
        /// The members take the implicit values 0 to 15, None = 0 through Categories = 15.
        /// Inserting a member in the middle shifts every later value, which matters anywhere a
        /// value is cast to or from int or saved as a number.
        /// </summary>
        None, Subject, AdrField, Index1, Index2, Index3, Index4, Index5, Index6, States, TimerBtn, ActivityBtn, Users, Workings, Misc, Categories
    }

    /// <summary>
    /// A FileInfo caches the file's attributes when they are first read, so its Exists and Length
    /// can go stale unless Refresh is called.
    /// </summary>
    private FileInfo mdbFile;

    /// <summary>
    /// isInitialized defaults to false, so any check on it reads as "not ready" until it is set.
    /// </summary>
    private bool isInitialized;

    /// <summary>
    /// This single MemoEdit reference is separate from the two memo repository items, which are
    /// templates rather than live editors.
    /// </summary>
    private DevExpress.XtraEditors.MemoEdit edit;

    /// <summary>
    /// isShownEditor defaults to false, which reads as "no in-cell editor shown".
    /// </summary>
    private bool isShownEditor;

    /// <summary>
    /// refreshingGrid is typed object, so it starts as null, and a null check on it is the only
    /// test its type gives.
    /// </summary>
    private object refreshingGrid;

    /// <summary>
    /// flagSaveAndClose defaults to false. It is the only field whose name ties it to the
    /// save-and-close button.
    /// </summary>
    private bool flagSaveAndClose;
}
