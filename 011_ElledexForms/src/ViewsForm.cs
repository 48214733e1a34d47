/*
 * Declares the state of a DevExpress ribbon window in a partial class. It holds component fields
 * for a main data grid with its columns and in-cell editors, docking panels, a navigation bar, a
 * file search grid, and ribbon pages, groups and popup menus, followed by plain runtime fields.
 * DevExpress arranges such components in parent trees: bar items under the ribbon, grid columns
 * under a view, and dock panels under a dock manager. Each component field is a direct handle into
 * one of those trees. XPO sources and binding sources carry the data, while the later string,
 * flag, view-configuration and collection fields hold per-window state. Every field is private, so
 * only members of this partial class can read or write them.
 */
namespace Elledex.Forms
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        /// <summary>
        /// Standard component container. Disposing a System.ComponentModel.Container disposes each
        /// component that was added to it, so components registered here share the form's lifetime.
        /// </summary>
        private System.ComponentModel.IContainer components;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemNewContact;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemNewMail;
        /// <summary>
        /// A BarStaticItem only shows text and has no edit value. Whatever it displays has to be
        /// written into its Caption.
        /// </summary>
        private DevExpress.XtraBars.BarStaticItem _BarStaticItemCount;
        /// <summary>
        /// A BarAndDockingController shares look-and-feel and paint settings among the bar, ribbon
        /// and dock managers that reference it. Changing one of its settings affects all of them
        /// together.
        /// </summary>
        private DevExpress.XtraBars.BarAndDockingController _BarAndDockingController1;
        /// <summary>
        /// The dock manager owns the dock panels declared with it, and their docking, floating,
        /// tabbing and auto-hide layout is managed through it.
        /// </summary>
        private DevExpress.XtraBars.Docking.DockManager _DockManager1;
        /// <summary>
        /// Content does not go into a DevExpress DockPanel directly. It goes into the panel's
        /// ControlContainer, which is why each panel field below is paired with a container field.
        /// </summary>
        private DevExpress.XtraBars.Docking.DockPanel _DockPanelAnsichten;
        private DevExpress.XtraBars.Docking.ControlContainer _DockPanel1_Container;
        private DevExpress.XtraBars.Docking.DockPanel _DockPanelLesebereich;
        private DevExpress.XtraBars.Docking.ControlContainer _ControlContainer1;
        /// <summary>
        /// The navigation bar organises items into NavBarGroups, and a group can hold either links
        /// or a NavBarGroupControlContainer that hosts ordinary controls.
        /// </summary>
        private DevExpress.XtraNavBar.NavBarControl _NavBarControl1;
        private DevExpress.XtraNavBar.NavBarGroup _NavBarGroupAnsichten;
        private DevExpress.XtraNavBar.NavBarGroup _NavBarGroupAnsichtenUser;
        private DevExpress.XtraEditors.SimpleButton _cmdAnsichtLoeschen;
        private DevExpress.XtraEditors.SimpleButton _cmdAnsichtUmbennen;
        private DevExpress.XtraEditors.SimpleButton _cmdAktuelleAnsichSpeichern;
        private DevExpress.XtraEditors.SimpleButton _cmdNeueAnsicht;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemRefresh;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemNewCall;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemClearFilter;
        private DevExpress.XtraBars.Docking.DockPanel _DockPanelTasksCompany;
        private DevExpress.XtraBars.Docking.ControlContainer _ControlContainer3;
        private DevExpress.XtraBars.Docking.DockPanel _DockPanelTasksAP;
        private DevExpress.XtraBars.Docking.ControlContainer _ControlContainer4;
        /// <summary>
        /// The main grid uses the FSXtraGrid control and view types, while the search grid and the
        /// activity entries grid use the stock GridControl and GridView. A cast to FSGridView is
        /// therefore valid only for the main grid's view.
        /// </summary>
        private Elledex.Forms.FSXtraGrid.FSGridControl _GridControlMain;
        private Elledex.Forms.FSXtraGrid.FSGridView _GridViewMain;
        private DevExpress.XtraBars.BarButtonItem _BarBtnContactsToMail;
        private DevExpress.XtraBars.BarButtonItem _BarBtnFensterWiederherstellen;
        /// <summary>
        /// A BarEditItem has no editor of its own. It shows whichever repository item is set as its
        /// Edit property, such as the marquee progress bar template declared below.
        /// </summary>
        private DevExpress.XtraBars.BarEditItem _BarEditItemMarquee;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemExport;
        private System.Windows.Forms.SaveFileDialog _SaveFileDialog1;
        /// <summary>
        /// A GridColumn finds its data through its FieldName property. The C# identifier of the
        /// field and the FieldName are independent, so renaming one leaves the other unchanged.
        /// </summary>
        private DevExpress.XtraGrid.Columns.GridColumn _colFirstName;
        private DevExpress.XtraGrid.Columns.GridColumn _colLastName;
        private DevExpress.XtraGrid.Columns.GridColumn _colCompanyName;
        private DevExpress.XtraGrid.Columns.GridColumn _colConversationTopic;
        private DevExpress.XtraGrid.Columns.GridColumn _colCategories;
        private DevExpress.XtraGrid.Columns.GridColumn _colFileAs;
        private DevExpress.XtraGrid.Columns.GridColumn _colFullName;
        /// <summary>
        /// Repository items are editor templates. One instance can be assigned to many columns or
        /// bar items, and a change to its properties reaches every place that uses it.
        /// </summary>
        private DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit _RepositoryItemMemoExEdit1;
        private DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit _RepositoryItemHyperLinkEdit1;
        private DevExpress.XtraGrid.Columns.GridColumn _colIndex1;
        private DevExpress.XtraGrid.Columns.GridColumn _colIndex2;
        private DevExpress.XtraGrid.Columns.GridColumn _colIndex3;
        private DevExpress.XtraGrid.Columns.GridColumn _colIndex4;
        private DevExpress.XtraGrid.Columns.GridColumn _colIndex5;
        private DevExpress.XtraGrid.Columns.GridColumn _colIndex6;
        private DevExpress.XtraGrid.Columns.GridColumn _colFolderName;
        private DevExpress.XtraGrid.Columns.GridColumn _colCreationTime;
        private DevExpress.XtraGrid.Columns.GridColumn _colLastModificationTime;
        /// <summary>
        /// AutoHideContainers hold panels that are collapsed against one edge of the form. Panels
        /// can move between these containers and normal docking at runtime.
        /// </summary>
        private DevExpress.XtraBars.Docking.AutoHideContainer _hideContainerBottom;
        private DevExpress.XtraGrid.Columns.GridColumn _colDepartment;
        private DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar _RepositoryItemMarqueeProgressBar1;
        private DevExpress.XtraBars.Ribbon.RibbonControl _RibbonControl1;
        private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPageStandard;
        private DevExpress.XtraBars.Ribbon.RibbonStatusBar _RibbonStatusBar1;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupFilterTask;
        private DevExpress.XtraBars.BarEditItem _BarEditItemFirmaAP;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupShow;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupRefresh;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupKommunikation;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemMailMerge;
        private DevExpress.XtraBars.BarEditItem _BarEditItemKategorien;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox _RepositoryItemComboBoxKategorien;
        private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPageSeminar;
        private DevExpress.XtraBars.BarEditItem _BarEditItemIndex1;
        private DevExpress.XtraBars.BarEditItem _BarEditItemIndex2;
        private DevExpress.XtraBars.BarEditItem _BarEditItemIndex3;
        private DevExpress.XtraBars.BarEditItem _BarEditItemIndex4;
        private DevExpress.XtraBars.BarEditItem _BarEditItemIndex5;
        private DevExpress.XtraBars.BarEditItem _BarEditItemIndex6;
        private DevExpress.XtraBars.BarEditItem _BarEditItemBetreff;
        /// <summary>
        /// A BindingSource sits between controls and their data. Replacing its DataSource rebinds
        /// every control attached to it in one step.
        /// </summary>
        private System.Windows.Forms.BindingSource _SearchPathFilterBindingSource;
        private DevExpress.XtraBars.BarEditItem _BarEditItemVorgangZuständig;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupDataFilterTask;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupDataRefresh;
        private DevExpress.XtraGrid.Columns.GridColumn _colStartDate;
        private DevExpress.XtraGrid.Columns.GridColumn _colDueDate;
        private DevExpress.XtraGrid.Columns.GridColumn _colSubject;
        private DevExpress.XtraGrid.Columns.GridColumn _colImportance;
        private DevExpress.XtraGrid.Columns.GridColumn _colVorgangZustaendig;
        private DevExpress.XtraGrid.Columns.GridColumn _colStatus;
        /// <summary>
        /// A RepositoryItemImageComboBox maps each stored cell value to a caption and an image
        /// through its Items list. Matching uses Equals, so an int value 1 does not match an item
        /// whose Value is the string "1".
        /// </summary>
        private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox _RepositoryItemImageComboBoxStatusOI;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarNr;
        private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox _RepositoryItemImageComboBoxImortance;
        private DevExpress.XtraBars.BarEditItem _BarEditItemStartDate;
        private DevExpress.XtraEditors.Repository.RepositoryItemDateEdit _RepositoryItemDateEditStartDate;
        private DevExpress.XtraBars.BarEditItem _BarEditItemEndDate;
        private DevExpress.XtraEditors.Repository.RepositoryItemDateEdit _RepositoryItemDateEditEndDate;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupWV;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupDataWV;
        /// <summary>
        /// A BarCheckItem keeps a Checked state that flips on each click, unlike the plain
        /// BarButtonItems around it.
        /// </summary>
        private DevExpress.XtraBars.BarCheckItem _BarCheckItemActiveTasks;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemWVAlleBisHeute;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemDieseWoche;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemNächsten4Wochen;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemDateFilterClear;
        private DevExpress.XtraGrid.Columns.GridColumn _colVorgangID;
        private DevExpress.XtraBars.Docking.DockPanel _DockPanelSearch;
        private DevExpress.XtraBars.Docking.ControlContainer _ControlContainer2;
        /// <summary>
        /// The search grid uses the stock GridControl rather than the FSXtraGrid types, so it has
        /// its own view and its own column set.
        /// </summary>
        private DevExpress.XtraGrid.GridControl _GridControlSearch;
        private DevExpress.XtraGrid.Views.Grid.GridView _GridViewSearch;
        private DevExpress.XtraGrid.Columns.GridColumn _colDocTypeIcon;
        private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox _RepositoryItemImageComboBoxSearch;
        private DevExpress.XtraGrid.Columns.GridColumn _colFileExtension;
        private DevExpress.XtraGrid.Columns.GridColumn _colName;
        private DevExpress.XtraGrid.Columns.GridColumn _colPath;
        private DevExpress.XtraGrid.Columns.GridColumn _colDateCreated;
        /// <summary>
        /// There are separate date-edit templates here and further down. Each can carry its own
        /// mask, format and range, and changing one leaves the columns or bar items bound to the
        /// others unchanged.
        /// </summary>
        private DevExpress.XtraEditors.Repository.RepositoryItemDateEdit _RepositoryItemDateEdit1;
        private DevExpress.XtraGrid.Columns.GridColumn _colDateCreatedExpression;
        private DevExpress.XtraGrid.Columns.GridColumn _colDateModified;
        private DevExpress.XtraGrid.Columns.GridColumn _colDateModifiedExpression;
        private DevExpress.XtraGrid.Columns.GridColumn _colMsgClass;
        private DevExpress.XtraGrid.Columns.GridColumn _colDateReceivedExpression;
        private DevExpress.XtraGrid.Columns.GridColumn _colDateSentExpression;
        private DevExpress.XtraGrid.Columns.GridColumn _colDateReceived;
        private DevExpress.XtraGrid.Columns.GridColumn _colDateSent;
        private DevExpress.XtraEditors.GroupControl _gpSearch;
        private DevExpress.XtraEditors.DropDownButton _btnSearch;
        /// <summary>
        /// A CheckedComboBoxEdit stores all checked values as one string in EditValue, joined by
        /// its SeparatorChar, which defaults to a comma. Code that reads it has to split that
        /// string rather than expect a list.
        /// </summary>
        private DevExpress.XtraEditors.CheckedComboBoxEdit _cboSearchPathFilter;
        private DevExpress.XtraEditors.TextEdit _txtSearch;
        /// <summary>
        /// A WinForms ImageList addresses images by index or key. An index past the end of the list
        /// shows no image.
        /// </summary>
        private System.Windows.Forms.ImageList _ImageListSearch;
        /// <summary>
        /// The context menu's items are WinForms ToolStrip items, not DevExpress bar items. They
        /// raise their own Click events and are not managed by the ribbon.
        /// </summary>
        private System.Windows.Forms.ContextMenuStrip _ContextMenuStripSearch;
        private System.Windows.Forms.ToolStripMenuItem _ToolStripMenuItemTask;
        private System.Windows.Forms.ToolStripMenuItem _ToolStripMenuItemTaskOpen;
        private System.Windows.Forms.ToolStripSeparator _ToolStripSeparator5;
        private System.Windows.Forms.ToolStripMenuItem _ToolStripMenuItemNewTask;
        private System.Windows.Forms.ToolStripSeparator _ToolStripSeparatorTaskFindOpen;
        private System.Windows.Forms.ToolStripMenuItem _ToolStripMenuItemTaskFindOpen;
        private System.Windows.Forms.BindingSource _Index6BindingSource;
        private System.Windows.Forms.BindingSource _MasterDataBindingSource;
        private System.Windows.Forms.BindingSource _Index1BindingSource;
        private System.Windows.Forms.BindingSource _Index2BindingSource;
        private System.Windows.Forms.BindingSource _Index3BindingSource;
        private System.Windows.Forms.BindingSource _ZustaendigBindingSource;
        private System.Windows.Forms.BindingSource _Index5BindingSource;
        private System.Windows.Forms.BindingSource _Index4BindingSource;
        /// <summary>
        /// Each RepositoryItemGridLookUpEdit is paired with the GridView declared right after it,
        /// and that view lays out the lookup's drop-down list. The six Index lookups and the
        /// Zuständig lookup all follow this same editor-and-view pairing.
        /// </summary>
        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditIndex1;
        private DevExpress.XtraGrid.Views.Grid.GridView _RepositoryItemGridLookUpEdit1View;
        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditIndex2;
        private DevExpress.XtraGrid.Views.Grid.GridView _RepositoryItemGridLookUpEdit2View;
        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditIndex3;
        private DevExpress.XtraGrid.Views.Grid.GridView _RepositoryItemGridLookUpEdit3View;
        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditIndex4;
        private DevExpress.XtraGrid.Views.Grid.GridView _RepositoryItemGridLookUpEdit4View;
        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditIndex5;
        private DevExpress.XtraGrid.Views.Grid.GridView _RepositoryItemGridLookUpEdit5View;
        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditIndex6;
        private DevExpress.XtraGrid.Views.Grid.GridView _RepositoryItemGridLookUpEdit6View;
        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditZuständig;
        private DevExpress.XtraGrid.Views.Grid.GridView _RepositoryItemGridLookUpEditZuständigView;
        private System.Windows.Forms.BindingSource _ActivityEntriesBindingSource;
        /// <summary>
        /// A RichTextBox keeps formatting only through its Rtf property. Assigning plain text
        /// through Text replaces the whole content and drops any existing formatting.
        /// </summary>
        private System.Windows.Forms.RichTextBox _RichTextBoxLesebereich;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowContacts;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowActivities;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupNew;
        /// <summary>
        /// The activity entries grid is a separate GridControl with its own view and columns, and
        /// it is fed by _ActivityEntriesBindingSource rather than by the main grid's data source.
        /// </summary>
        private DevExpress.XtraGrid.GridControl _ActivityEntriesGridControl;
        private DevExpress.XtraGrid.Views.Grid.GridView _ActivityEntriesGridView;
        private DevExpress.XtraGrid.Columns.GridColumn _colSendAsAttachment;
        private DevExpress.XtraGrid.Columns.GridColumn _colEntryCreationTime;
        private DevExpress.XtraGrid.Columns.GridColumn _colDirection;
        private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox _RepositoryItemImageComboBoxDirection;
        private DevExpress.XtraGrid.Columns.GridColumn _colType;
        private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox _RepositoryItemImageComboBoxType;
        private DevExpress.XtraGrid.Columns.GridColumn _colUser;
        private DevExpress.XtraGrid.Columns.GridColumn _colText;
        /// <summary>
        /// A RepositoryItemRichTextEdit renders formatted text inside a grid cell. The same
        /// template type is used twice here, for the text column and the export file path column.
        /// </summary>
        private DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit _RepositoryItemRichTextEditText;
        private DevExpress.XtraGrid.Columns.GridColumn _colEntrySubject;
        private DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit _RepositoryItemMemoEditTemp;
        private DevExpress.XtraGrid.Columns.GridColumn _colFilePathExport;
        private DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit _RepositoryItemRichTextEditFilePathExport;
        private DevExpress.XtraGrid.Columns.GridColumn _colEntryMailTo;
        private DevExpress.XtraGrid.Columns.GridColumn _colFrom;
        private DevExpress.XtraGrid.Columns.GridColumn _colRecieveDate;
        private DevExpress.XtraEditors.Repository.RepositoryItemDateEdit _RepositoryItemDateEditReciveDate;
        private DevExpress.XtraGrid.Columns.GridColumn _colFilePath;
        private DevExpress.XtraGrid.Columns.GridColumn _colEntryMailBCC;
        private DevExpress.XtraGrid.Columns.GridColumn _colEntryMailCC;
        private DevExpress.XtraGrid.Columns.GridColumn _colBirthday;
        private DevExpress.XtraGrid.Columns.GridColumn _colMessageToAddress;
        private DevExpress.XtraGrid.Columns.GridColumn _colMessageToName;
        private DevExpress.XtraGrid.Columns.GridColumn _colMessageFromAddress;
        private DevExpress.XtraGrid.Columns.GridColumn _colMessageFromName;
        private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPageAddressbook;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupAddressbookActions;
        private DevExpress.XtraGrid.Columns.GridColumn _GridColumn6;
        private DevExpress.XtraGrid.Columns.GridColumn _GridColumn7;
        private DevExpress.XtraGrid.Columns.GridColumn _GridColumn8;
        private DevExpress.XtraGrid.Columns.GridColumn _GridColumn9;
        private DevExpress.XtraGrid.Columns.GridColumn _GridColumn10;
        private DevExpress.XtraGrid.Columns.GridColumn _GridColumn11;
        private DevExpress.XtraBars.Docking.DockPanel _DockPanelPreview;
        private DevExpress.XtraBars.Docking.ControlContainer _ControlContainer5;
        private DevExpress.XtraGrid.Columns.GridColumn _GridColumn12;
        private DevExpress.XtraGrid.Columns.GridColumn _colElledexID;
        private DevExpress.XtraGrid.Columns.GridColumn _colEntryDate;
        private DevExpress.XtraEditors.Repository.RepositoryItemDateEdit _RepositoryItemDateEditGridMainDueDate;
        /// <summary>
        /// The ApplicationMenu is the drop-down opened from the ribbon's application button, and it
        /// holds its own item links apart from the ribbon pages.
        /// </summary>
        private DevExpress.XtraBars.Ribbon.ApplicationMenu _ApplicationMenu1;
        private DevExpress.XtraGrid.Columns.GridColumn _colBusiness2TelephoneNumber;
        private PreviewControl _PreviewControl1;
        private PopupMenuTemplates _PopupMenuTemplatesMailMerge;
        private System.Windows.Forms.ToolStripMenuItem _ToolStripMenuItemNewEMail;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarName;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarDatum;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarBeginn;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarEnde;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarOrt;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarTrainer;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarZugesagt;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarZugesagtAm;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarStornoBis;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarTeilnehmerliste;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarTeilgenommen;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarRechnungFaellig;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarRechnungsdatum;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarBezahlt;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarRechnungBezahltAm;
        private DevExpress.XtraGrid.Columns.GridColumn _colIsConferenceMaster;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemTeilnehmerliste;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemTeilgenommen;
        private DevExpress.XtraBars.BarEditItem _BarEditItemSeminarNr;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit _RepositoryItemTextEditSeminarNr;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupSeminar;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemZusage;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarDauer;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarGebuehr;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarKurzBeschr;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarStornoGebuehr;
        private DevExpress.XtraGrid.Columns.GridColumn _colSeminarNotiz;
        /// <summary>
        /// A check-edit template renders boolean cell values as check boxes, and a single instance
        /// can be shared by several boolean columns.
        /// </summary>
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit _RepositoryItemCheckEdit1;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit _RepositoryItemTextEditCurrency;
        private DevExpress.XtraGrid.Columns.GridColumn _colFolderPath;
        private DevExpress.XtraGrid.Columns.GridColumn _colOIContactID;
        private DevExpress.XtraGrid.Columns.GridColumn _colOITaskID;
        private System.Windows.Forms.ToolStripSeparator _ToolStripSeparator2;
        private DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit _RepositoryItemButtonEditBetreff;
        private DevExpress.XtraNavBar.NavBarGroupControlContainer _NavBarGroupControlContainer1;
        private DevExpress.XtraNavBar.NavBarGroup _NavBarGroupActions;
        /// <summary>
        /// An XPO UnitOfWork tracks changes to persistent objects in memory and writes them to the
        /// data store only when CommitChanges runs. Edits made before that point are not saved.
        /// </summary>
        private DevExpress.Xpo.UnitOfWork _UnitOfWork1;
        /// <summary>
        /// An XPInstantFeedbackSource loads rows on a background thread and gets its sessions
        /// through its ResolveSession event, not from _UnitOfWork1. The grid shows placeholder rows
        /// until the data arrives.
        /// </summary>
        private DevExpress.Xpo.XPInstantFeedbackSource _XpInstantFeedbackSourceTask;
        private DevExpress.XtraGrid.Columns.GridColumn _colEntryID;
        private DevExpress.XtraGrid.Columns.GridColumn _colOid;
        private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPageView;
        private DevExpress.XtraBars.BarEditItem _BarEditItemMarqueeSearch;
        private DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar _RepositoryItemMarqueeProgressBarSearch;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemFormatCondition;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupViewSettings;
        private DevExpress.XtraEditors.LabelControl _LabelControlSearchPathFilter;
        private DevExpress.XtraGrid.Columns.GridColumn _colKeyword;
        private DevExpress.XtraGrid.Columns.GridColumn _colComment;
        private DevExpress.XtraEditors.CheckEdit _CheckEditSearchOnlyOIDocs;
        private DevExpress.XtraGrid.Columns.GridColumn _GridColumn1;
        private DevExpress.XtraGrid.Columns.GridColumn _colSelection;
        /// <summary>
        /// An XPCollection loads every matching object into memory when it is first accessed. It
        /// does not hand sorting and filtering to the database the way server-mode sources do.
        /// </summary>
        private DevExpress.Xpo.XPCollection _XpCollectionContacts;
        private DevExpress.XtraBars.BarStaticItem _BarStaticItemSelectionCount;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemSelectionClear;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupSelection;
        /// <summary>
        /// A DevExpress PopupMenu lists BarItemLinks and opens through ShowPopup. One BarItem can
        /// appear in several menus and ribbon groups, each time as a separate link that shares the
        /// item's click handler and enabled state.
        /// </summary>
        private DevExpress.XtraBars.PopupMenu _PopupMenuNewMail;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemNewMailBCC;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemNewMaiCC;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroup1;
        private DevExpress.XtraGrid.Columns.GridColumn _colHasAttachment;
        private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox _RepositoryItemImageComboBoxHasAttachment;
        private DevExpress.XtraGrid.Columns.GridColumn _colVerteilerCompanyNames;
        private DevExpress.XtraGrid.Columns.GridColumn _colVerteilerNames;
        private DevExpress.XtraGrid.Columns.GridColumn _colVerteilerEmailAddresses;
        private DevExpress.XtraGrid.Columns.GridColumn _colVerteilerFileAs;
        private DevExpress.XtraGrid.Columns.GridColumn _colVerteilerContactIDs;
        private DevExpress.XtraGrid.Columns.GridColumn _colVerteilerCategories;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemPrintActivities;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowOutlook;
        private DevExpress.XtraBars.Docking.DockPanel _DockPanelTasksFolge;
        private DevExpress.XtraBars.Docking.ControlContainer _ControlContainer6;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemContactSyncSaveFilter;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemContactSyncStart;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupContactSync;
        private DevExpress.XtraBars.BarEditItem _BarEditItemProgress;
        /// <summary>
        /// A progress bar template shows EditValue against its Minimum and Maximum, which default
        /// to 0 and 100. A raw count has to be scaled first, so 37 of 74 items becomes 50.
        /// </summary>
        private DevExpress.XtraEditors.Repository.RepositoryItemProgressBar _RepositoryItemProgressBar1;
        private DevExpress.XtraBars.PopupMenu _PopupMenuContacts;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemNewTask;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemSetOIContactIDsAndLetterProperties;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemSyncAllContacts;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemSyncClearFilter;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemArchiveExport;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupArchiveTool;
        /// <summary>
        /// Several fields share the PopupMenuOutlookFolderConfig and PopupMenuTemplates types. Each
        /// is a separate instance with its own state.
        /// </summary>
        private PopupMenuOutlookFolderConfig _ArchiveExportFoldersPopupMenu;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemMoveActivities;
        private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPageArchiveTool;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupArchiveToolFilterTask;
        private PopupMenuOutlookFolderConfig _ArchiveMoveActivitiesPopupMenu;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupArchiveToolRefresh;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemLoadArchiveFolder;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemExportExcel;
        private PopupMenuDailer _PopupMenuDailer1;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemNewDocument;
        private PopupMenuTemplates _PopupMenuTemplatesDocs;
        private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPageOutlookSync;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowWV;
        private DevExpress.XtraBars.PopupMenu _PopupMenuShowWV;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemOpenContact;
        private DevExpress.XtraBars.PopupMenu _PopupMenuActivities;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemExportFiles;
        private RxGridViewHelperComponent _RxGridViewHelperComponent1;
        private DevExpress.XtraBars.BarEditItem _BarEditItemChangeDueDate;
        private DevExpress.XtraEditors.Repository.RepositoryItemDateEdit _RepositoryItemDateEditChangeDueDate;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemTouchMode;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemMouseMode;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupTouchMouseMode;
        private IndexerConnector _IndexerConnector1;
        private DevExpress.XtraBars.BarEditItem _BarEditItemProgressIndexer;
        private DevExpress.XtraEditors.Repository.RepositoryItemProgressBar _RepositoryItemProgressBarIndexer;
        private DevExpress.XtraBars.PopupMenu _PopupMenuRefresh;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemRefreshClearIndex;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemRefeshContacts;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemRefeshTasks;
        /// <summary>
        /// A BarSubItem groups further bar items into a nested menu. Its own links only open that
        /// menu.
        /// </summary>
        private DevExpress.XtraBars.BarSubItem _BarSubItemRefreshIndex;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemRefreshAllContacts;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemRefreshAllTasks;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemRefreshCheckDeletedItems;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemRefreshSelectedItems;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemStartMailMerge;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemChangeFilteredContacts;
        private DevExpress.XtraGrid.Columns.GridColumn _colCustomerID;
        private DevExpress.XtraGrid.Columns.GridColumn _colReminderTime;
        private DevExpress.XtraGrid.Columns.GridColumn _colOICreationTime;
        private DevExpress.XtraGrid.Columns.GridColumn _colOICreator;
        private DevExpress.XtraGrid.Columns.GridColumn _colOIChangedBy;
        private DevExpress.XtraGrid.Columns.GridColumn _colOIChangedTime;
        private DevExpress.XtraGrid.Columns.GridColumn _colLastContactTime;
        private DevExpress.XtraGrid.Columns.GridColumn _colHobby;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemAddUnboundCollumn;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemSetOIContactIDsAndLetterPropertiesOverwrite;
        private DevExpress.XtraBars.Docking.AutoHideContainer _hideContainerRight;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemResetDataSource;
        private DevExpress.XtraGrid.Columns.GridColumn _colFromName;
        private DevExpress.XtraGrid.Columns.GridColumn _colStatusOL;
        private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox _RepositoryItemImageComboBoxStatusOL;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupProcessStart;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemProcessStart;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemCloseApp;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowMainForm;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemSupportanfrage;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemFernwartung;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemInfo;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemClose;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemSupport;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowMasterData;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowUserConfig;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowConfig;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemCheckUpdate;
        private DevExpress.XtraBars.PopupMenu _PopupMenuOther;
        private NewItemController _NewTaskItemController;
        private PopupMenuOutlookFolderConfig _PopupMenuOutlookFolderConfigTasks;
        private NewItemController _NewContactItemController;
        private PopupMenuOutlookFolderConfig _PopupMenuOutlookFolderConfigContacts;
        private DevExpress.XtraGrid.Columns.GridColumn _colVerteilerIntern;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemMultiDocument;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemAppointment;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemChangeActivities;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemCleanUPContactIDs;
        private DevExpress.XtraGrid.Columns.GridColumn _colIsUnderage;
        private DevExpress.XtraGrid.Columns.GridColumn _colNickname;
        private DevExpress.XtraGrid.Columns.GridColumn _colDateCompleted;
        private DevExpress.XtraGrid.Columns.GridColumn _colLastDateAppointment;
        private DevExpress.XtraGrid.Columns.GridColumn _colLastDateDocument;
        private DevExpress.XtraGrid.Columns.GridColumn _colLastDatePhoneCall;
        private DevExpress.XtraBars.BarStaticItem _BarStaticItemAdvancedSearch;
        /// <summary>
        /// An XPServerCollectionSource runs in server mode: the grid's sorting, grouping and
        /// filtering become database queries, and only the rows currently needed are fetched.
        /// </summary>
        private DevExpress.Xpo.XPServerCollectionSource _XpServerCollectionSourceTasks;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowMailMergeContacts;
        private DevExpress.XtraGrid.Columns.GridColumn _colSelectedMailingAddress;
        private DevExpress.XtraGrid.Columns.GridColumn _colMailMergeType;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemAddressbookSelectionApply;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemRefreshAndMDBRefresh;
        private DevExpress.XtraGrid.Columns.GridColumn _colReferredBy;
        private Elledex.VisualStudioHelper.ContainerFixComponent _ContainerFixComponent1;
        /// <summary>
        /// A BehaviorManager attaches behaviors, such as drag-and-drop, to existing controls
        /// without subclassing them.
        /// </summary>
        private DevExpress.Utils.Behaviors.BehaviorManager _BehaviorManager1;
        /// <summary>
        /// A DocumentManager shows one View at a time. Assigning its View property switches between
        /// the tabbed layout and the no-documents layout declared below.
        /// </summary>
        private DevExpress.XtraBars.Docking2010.DocumentManager _DocumentManager1;
        private DevExpress.XtraBars.Docking2010.Views.NoDocuments.NoDocumentsView _NoDocumentsView1;
        private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView _TabbedView1;
        /// <summary>
        /// This second GridView has its own column set, separate from _GridViewSearch. Only one
        /// view can be a grid control's MainView at a time.
        /// </summary>
        private DevExpress.XtraGrid.Views.Grid.GridView _GridViewAPI;
        private DevExpress.XtraGrid.Columns.GridColumn _GridColumnAPIViewExtensionIcon;
        private DevExpress.XtraGrid.Columns.GridColumn _GridColumnAPIViewExtension;
        private DevExpress.XtraGrid.Columns.GridColumn _GridColumnAPIViewFileName;
        private DevExpress.XtraGrid.Columns.GridColumn _GridColumnAPIViewFolderName;
        private DevExpress.XtraGrid.Columns.GridColumn _GridColumnAPIViewDateCreated;
        private DevExpress.XtraGrid.Columns.GridColumn _GridColumnAPIViewDateModified;
        private DevExpress.XtraGrid.Columns.GridColumn _GridColumnAPIViewFilePath;
        private DevExpress.XtraEditors.CheckEdit _CheckEditSearchFulltext;
        private DevExpress.XtraEditors.CheckEdit _CheckEditSearchAdditionalProterties;
        private System.Windows.Forms.ToolStripMenuItem _ToolStripMenuItemOrdnerÖffnen;
        private System.Windows.Forms.ToolStripSeparator _ToolStripSeparator1;
        private TaskViewControl _TaskViewFolge;
        private TaskViewControl _TaskViewAp;
        private TaskViewControl _TaskViewCompany;
        private DevExpress.XtraGrid.Columns.GridColumn _colDeadline;
        private System.Windows.Forms.ToolStripMenuItem _ToolStripMenuItemOpenWithAPI;
        private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox _RepositoryItemImageComboBoxOutlookStatus;
        private DevExpress.XtraGrid.Columns.GridColumn _ColMarked;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemAddEnriesToSelectedActivities;
        private DevExpress.XtraGrid.Columns.GridColumn _colDeadlineCompositor;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemSendStatusMails;
        private DevExpress.XtraGrid.Columns.GridColumn _colInitials;
        private DevExpress.XtraEditors.Repository.RepositoryItemDateEdit _RepositoryItemDateEditdateAndTime;
        private DevExpress.XtraBars.PopupMenu _PopupMenuAppointments;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowActivityAppointments;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemPrint;
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemOpenRessourcePlaning;
        private DevExpress.XtraGrid.Columns.GridColumn _colResourcesPlanned;
        /// <summary>
        /// SvgImageCollections hold vector images that are scaled per DPI. Editors and columns
        /// refer to their entries by index or by name.
        /// </summary>
        private DevExpress.Utils.SvgImageCollection _SvgImageCollectionActivityEntries;
        private DevExpress.Utils.SvgImageCollection _SvgImageCollectionImportanceAndStatus;
        private DevExpress.XtraBars.BarEditItem _BarEditItemSearch;
        /// <summary>
        /// A RepositoryItemSearchControl is a search box that filters whichever control is set as
        /// its Client. Without a Client set, it filters nothing.
        /// </summary>
        private DevExpress.XtraEditors.Repository.RepositoryItemSearchControl _RepositoryItemSearchControl1;
        private DevExpress.XtraBars.BarCheckItem _BarCheckItemGridBandedRows;
        private DevExpress.XtraEditors.SimpleButton _SimpleButtonSearchResetFilter;
        /// <summary>
        /// The following _Elledex string and bool fields have no initializers. They start as null
        /// and false, so code that reads them has to treat null as "not provided".
        /// </summary>
        private string _ElledexNewTaskContactEntryID;
        private bool _ElledexNewTaskFlag;
        private string _ElledexTaskEntryID;
        private string _ElledexTaskStoreID;
        private bool _ElledexCloseFormAfterSelection;
        private string _ElledexNewCompanyName;
        private bool _ElledexDoNotOpenItem;
        private string _ElledexAP;
        private string _ElledexFirma;
        private string _ElledexFirmaAP;
        private string _ElledexOIContactIDs;
        private string _GridViewMainFilterString;
        private string _ElledexSeminarNr;
        /// <summary>
        /// This array is null until it is assigned. A Length check on it without a null check
        /// throws a NullReferenceException.
        /// </summary>
        private string[] _TaskSelectionEntryIDs;
        private bool flagDialog;
        private bool flagElledexContactsFind;
        /// <summary>
        /// These delegate-typed fields stay null until a handler is combined in. Invoking one
        /// directly with no subscriber throws, while ?.Invoke does not. When several handlers are
        /// combined with +=, they run in the order they were added.
        /// </summary>
        private ElledexFindContactEventHandler ElledexFindContactEvent;
        private ElledexOpenContactEventHandler ElledexOpenContactEvent;
        private ElledexNewCallEventHandler ElledexNewCallEvent;
        private ElledexNewMailEventHandler ElledexNewMailEvent;
        private ElledexOpenTaskEventHandler ElledexOpenTaskEvent;
        /// <summary>
        /// A form opened with Show is disposed when it closes and cannot be shown again, whereas
        /// one opened with ShowDialog is only hidden. The same holds for _frmMailMerge.
        /// </summary>
        private ProgressForm _frmProgressBar;
        private ViewsForm.ElledexViewEventArgs _ElledexViewEventArgsValue;
        /// <summary>
        /// currentView and contactExportView are two references. If both point to the same View
        /// object, a change made through one is visible through the other.
        /// </summary>
        private Elledex.Core.Configuration.Views.View currentView;
        private Elledex.Core.Configuration.Views.View contactExportView;
        private Elledex.Core.Configuration.Views viewsAllUsers;
        private Elledex.Core.Configuration.Views viewsUser;
        private string _LastCurrentViewName;
        private bool _DoNotResetFilterNextViewSet;
        private bool flagFirstActivate;
        private bool _IsEventRegistered;
        /// <summary>
        /// An enum field without an initializer holds 0. It therefore starts as whichever ViewType
        /// member has the value 0, or as an unnamed value if no member has it.
        /// </summary>
        private ViewsForm.ViewType _FormViewType;
        private Elledex.Core.Documents.MailMergeOptions _MailMergeOptions;
        private GridCheckMarksSelection _selection;
        /// <summary>
        /// Disposing a CompositeDisposable disposes every item added to it so far, and anything
        /// added afterwards is disposed as soon as it is added. readonly fixes the reference once
        /// construction ends, but items can still be added and removed.
        /// </summary>
        private readonly System.Reactive.Disposables.CompositeDisposable dispColl;
        /// <summary>
        /// This field is typed as object, so any bool stored in it is boxed. Without a cast, the
        /// only test that works on it is a null check.
        /// </summary>
        private object restoreGridControlSearchDone;
        private DateEditDueDateController _DueDateController;
        private bool isResizeRibbonItemsNeeded;
        /// <summary>
        /// This holds a DevExpress TouchUIMode value. It starts at the enum's zero value until
        /// something is assigned.
        /// </summary>
        private DevExpress.LookAndFeel.TouchUIMode lastTouchMode;
        private bool _FilterVorgangIDIsNull;
        private bool _IsShown;
        private bool dontSaveFormsettings;
        private Elledex.Core.ContactPropertiesHelper _contactPropertiesChanger;
        private bool isGridViewUpdating;
        /// <summary>
        /// Private constants are inlined at each use inside this class, so editing the literal
        /// changes every place that refers to the constant.
        /// </summary>
        private const string STR_ErweiterteSuche = "Erweiterte Suche";
        /// <summary>
        /// readonly protects only the reference, and the list's contents can still change.
        /// List&lt;string&gt; keeps duplicates, so an entry ID added twice appears twice and is
        /// processed twice by any loop over it.
        /// </summary>
        private readonly System.Collections.Generic.List<string> entryIDsToChange;
        private Elledex.SearchEngine.WindowsSearch _search;
        private bool flagSearchComplete;
        private object flagfirstStartSearch;
        /// <summary>
        /// The search button's two caption strings are kept as constants. Comparing the button text
        /// against them stays consistent only if the captions are assigned from these same
        /// constants.
        /// </summary>
        private const string txtbtnSearch1 = "Suche";
        private const string txtbtnSearch2 = "Abbruch";
        /// <summary>
        /// The key comparison in this dictionary uses the default string comparer, which is ordinal
        /// and case-sensitive, so "A" and "a" are separate entries. The stored Icon objects are
        /// IDisposable.
        /// </summary>
        private System.Collections.Generic.Dictionary<string, System.Drawing.Icon> icons;
        private Elledex.Core.Throttle<System.Action> _throttlePreview;
        private MailMergeForm _frmMailMerge;
        /// <summary>
        /// The drag-and-drop lists are null until they are assigned, and List allows duplicate
        /// entries. A file dragged in twice yields two identical paths.
        /// </summary>
        private System.Collections.Generic.List<string> filenamesDragAndDrop;
        private bool fileMoveDragAndDrop;
        private System.Collections.Generic.List<string> entryIDsDragAndDrop;
        private bool _AddressbookSelection;
        /// <summary>
        /// If a deferred LINQ query is stored in either of these IEnumerable fields, each
        /// enumeration runs the query again. It sees the source as it is at that moment, not as it
        /// was when the query was assigned.
        /// </summary>
        private System.Collections.Generic.IEnumerable<int> _SelectedOids;
        private System.Collections.Generic.IEnumerable<string> _SelectedContactIDs;
        /// <summary>
        /// A DashboardControl renders a dashboard supplied through its Dashboard property or loaded
        /// from a file.
        /// </summary>
        private DevExpress.DashboardWin.DashboardControl DashboardControl1;
    }
}
