/*
 * Declares the state of one ribbon form: the controls, grid columns, in-cell editors, ribbon and
 * bar items, dock panels, menus and data sources it is built from, followed by plain fields that
 * hold selection, filter, view and search state. Most control fields carry an
 * AccessedThroughProperty attribute that names the property meant to reach them, so each field
 * name and its attribute string must change together. Fields with no initializer start at their
 * language defaults: null for references and strings, false for bools, the zero value for enums.
 * The two readonly fields have no initializer, so only a constructor can give them a value.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Reactive.Disposables;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.Utils.Behaviors;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraNavBar;
using DevExpress.Xpo;
using Elledex.Core;
using Elledex.Core.Configuration;
using static Elledex.Core.Documents;
using Elledex.Forms.FSXtraGrid;
using Elledex.SearchEngine;
using Elledex.VisualStudioHelper;

namespace Elledex.Forms
{
    /// <summary>
    /// Base form for acitivy showing
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        /// <summary>
        /// An IContainer disposes every component added to it when it is itself disposed. It is
        /// null until assigned, so any dispose path that uses it has to allow for null.
        /// </summary>
        private IContainer components;

        /// <summary>
        /// AccessedThroughPropertyAttribute records that this field is meant to be reached through
        /// the property whose name is the string argument. Renaming either the field or the
        /// property without updating this string leaves the two out of step. The same rule applies
        /// to every attributed field below.
        /// </summary>
        [AccessedThroughProperty("BarButtonItemNewContact")]
        private BarButtonItem _BarButtonItemNewContact;
        [AccessedThroughProperty("BarButtonItemNewMail")]
        private BarButtonItem _BarButtonItemNewMail;
        /// <summary>
        /// A BarStaticItem only displays text through its Caption and takes no input, so anything
        /// it shows must be written into it explicitly.
        /// </summary>
        [AccessedThroughProperty("BarStaticItemCount")]
        private BarStaticItem _BarStaticItemCount;
        /// <summary>
        /// A BarAndDockingController holds look-and-feel and paint settings that bar and dock
        /// managers can share when they reference it.
        /// </summary>
        [AccessedThroughProperty("BarAndDockingController1")]
        private BarAndDockingController _BarAndDockingController1;
        /// <summary>
        /// The DockManager owns the dock panels hosted on the form; a panel's docking, floating and
        /// auto-hide state is managed through it.
        /// </summary>
        [AccessedThroughProperty("DockManager1")]
        private DockManager _DockManager1;
        /// <summary>
        /// A DockPanel does not hold child controls directly; it holds them in a ControlContainer,
        /// which is why each panel field below is declared with a container field.
        /// </summary>
        [AccessedThroughProperty("DockPanelAnsichten")]
        private DockPanel _DockPanelAnsichten;
        /// <summary>
        /// This container's name does not follow the name of the panel before it, so the panel it
        /// belongs to cannot be read from the name.
        /// </summary>
        [AccessedThroughProperty("DockPanel1_Container")]
        private ControlContainer _DockPanel1_Container;
        [AccessedThroughProperty("DockPanelLesebereich")]
        private DockPanel _DockPanelLesebereich;
        [AccessedThroughProperty("ControlContainer1")]
        private ControlContainer _ControlContainer1;
        /// <summary>
        /// A NavBarControl shows its content as groups; the two groups that follow are separate
        /// NavBarGroup instances with their own item links.
        /// </summary>
        [AccessedThroughProperty("NavBarControl1")]
        private NavBarControl _NavBarControl1;
        [AccessedThroughProperty("NavBarGroupAnsichten")]
        private NavBarGroup _NavBarGroupAnsichten;
        [AccessedThroughProperty("NavBarGroupAnsichtenUser")]
        private NavBarGroup _NavBarGroupAnsichtenUser;
        /// <summary>
        /// The identifier and the attribute string have to match exactly, spelling included, for
        /// the property lookup to name the right field.
        /// </summary>
        [AccessedThroughProperty("cmdAnsichtLoeschen")]
        private SimpleButton _cmdAnsichtLoeschen;
        [AccessedThroughProperty("cmdAnsichtUmbennen")]
        private SimpleButton _cmdAnsichtUmbennen;
        [AccessedThroughProperty("cmdAktuelleAnsichSpeichern")]
        private SimpleButton _cmdAktuelleAnsichSpeichern;
        [AccessedThroughProperty("cmdNeueAnsicht")]
        private SimpleButton _cmdNeueAnsicht;
        [AccessedThroughProperty("BarButtonItemRefresh")]
        private BarButtonItem _BarButtonItemRefresh;
        [AccessedThroughProperty("BarButtonItemNewCall")]
        private BarButtonItem _BarButtonItemNewCall;
        [AccessedThroughProperty("BarButtonItemClearFilter")]
        private BarButtonItem _BarButtonItemClearFilter;
        [AccessedThroughProperty("DockPanelTasksCompany")]
        private DockPanel _DockPanelTasksCompany;
        [AccessedThroughProperty("ControlContainer3")]
        private ControlContainer _ControlContainer3;
        [AccessedThroughProperty("DockPanelTasksAP")]
        private DockPanel _DockPanelTasksAP;
        [AccessedThroughProperty("ControlContainer4")]
        private ControlContainer _ControlContainer4;
        /// <summary>
        /// These two are declared with the FSGridControl and FSGridView types from
        /// Elledex.Forms.FSXtraGrid, not the plain DevExpress GridControl and GridView used by the
        /// other grids in this form.
        /// </summary>
        [AccessedThroughProperty("GridControlMain")]
        private FSGridControl _GridControlMain;
        /// <summary>
        /// A grid control shows its data through a view; this view and the control above are
        /// separate objects that must both be set up before rows appear.
        /// </summary>
        [AccessedThroughProperty("GridViewMain")]
        private FSGridView _GridViewMain;
        [AccessedThroughProperty("BarBtnContactsToMail")]
        private BarButtonItem _BarBtnContactsToMail;
        [AccessedThroughProperty("BarBtnFensterWiederherstellen")]
        private BarButtonItem _BarBtnFensterWiederherstellen;
        /// <summary>
        /// A BarEditItem stores its value in EditValue and draws it with the repository item
        /// assigned to its Edit property, so the item and its repository editor work as a pair.
        /// </summary>
        [AccessedThroughProperty("BarEditItemMarquee")]
        private BarEditItem _BarEditItemMarquee;
        [AccessedThroughProperty("BarButtonItemExport")]
        private BarButtonItem _BarButtonItemExport;
        /// <summary>
        /// A SaveFileDialog's FileName only holds a user choice after ShowDialog returns
        /// DialogResult.OK; after Cancel it must not be used.
        /// </summary>
        [AccessedThroughProperty("SaveFileDialog1")]
        private SaveFileDialog _SaveFileDialog1;
        [AccessedThroughProperty("colFirstName")]
        private GridColumn _colFirstName;
        [AccessedThroughProperty("colLastName")]
        private GridColumn _colLastName;
        [AccessedThroughProperty("colCompanyName")]
        private GridColumn _colCompanyName;
        [AccessedThroughProperty("colConversationTopic")]
        private GridColumn _colConversationTopic;
        [AccessedThroughProperty("colCategories")]
        private GridColumn _colCategories;
        [AccessedThroughProperty("colFileAs")]
        private GridColumn _colFileAs;
        [AccessedThroughProperty("colFullName")]
        private GridColumn _colFullName;
        /// <summary>
        /// A memo-ex editor shows a single line in the cell and opens the full text in a popup, so
        /// long values stay readable without taller rows.
        /// </summary>
        [AccessedThroughProperty("RepositoryItemMemoExEdit1")]
        private RepositoryItemMemoExEdit _RepositoryItemMemoExEdit1;
        [AccessedThroughProperty("RepositoryItemHyperLinkEdit1")]
        private RepositoryItemHyperLinkEdit _RepositoryItemHyperLinkEdit1;
        /// <summary>
        /// The six numbered index columns line up with six BarEditItemIndex items, six IndexN
        /// binding sources and six IndexN grid lookup editors, so a change to one index usually
        /// means touching every group of six.
        /// </summary>
        [AccessedThroughProperty("colIndex1")]
        private GridColumn _colIndex1;
        [AccessedThroughProperty("colIndex2")]
        private GridColumn _colIndex2;
        [AccessedThroughProperty("colIndex3")]
        private GridColumn _colIndex3;
        [AccessedThroughProperty("colIndex4")]
        private GridColumn _colIndex4;
        [AccessedThroughProperty("colIndex5")]
        private GridColumn _colIndex5;
        [AccessedThroughProperty("colIndex6")]
        private GridColumn _colIndex6;
        [AccessedThroughProperty("colFolderName")]
        private GridColumn _colFolderName;
        [AccessedThroughProperty("colCreationTime")]
        private GridColumn _colCreationTime;
        [AccessedThroughProperty("colLastModificationTime")]
        private GridColumn _colLastModificationTime;
        /// <summary>
        /// An AutoHideContainer collects the dock panels that are auto-hidden along one edge of the
        /// form; a second one is declared for the right edge further down.
        /// </summary>
        [AccessedThroughProperty("hideContainerBottom")]
        private AutoHideContainer _hideContainerBottom;
        [AccessedThroughProperty("colDepartment")]
        private GridColumn _colDepartment;
        /// <summary>
        /// A marquee progress bar animates continuously and has no position value, so it can only
        /// show that work is running, not how far along it is.
        /// </summary>
        [AccessedThroughProperty("RepositoryItemMarqueeProgressBar1")]
        private RepositoryItemMarqueeProgressBar _RepositoryItemMarqueeProgressBar1;
        /// <summary>
        /// The RibbonControl owns the bar items; each page, page group, status bar and popup menu
        /// refers to items through links that belong to it.
        /// </summary>
        [AccessedThroughProperty("RibbonControl1")]
        private RibbonControl _RibbonControl1;
        [AccessedThroughProperty("RibbonPageStandard")]
        private RibbonPage _RibbonPageStandard;
        /// <summary>
        /// A RibbonStatusBar shows item links from the ribbon's item collection, so an item added
        /// only to the status bar still has to belong to the ribbon.
        /// </summary>
        [AccessedThroughProperty("RibbonStatusBar1")]
        private RibbonStatusBar _RibbonStatusBar1;
        [AccessedThroughProperty("RibbonPageGroupFilterTask")]
        private RibbonPageGroup _RibbonPageGroupFilterTask;
        [AccessedThroughProperty("BarEditItemFirmaAP")]
        private BarEditItem _BarEditItemFirmaAP;
        [AccessedThroughProperty("RibbonPageGroupShow")]
        private RibbonPageGroup _RibbonPageGroupShow;
        [AccessedThroughProperty("RibbonPageGroupRefresh")]
        private RibbonPageGroup _RibbonPageGroupRefresh;
        [AccessedThroughProperty("RibbonPageGroupKommunikation")]
        private RibbonPageGroup _RibbonPageGroupKommunikation;
        [AccessedThroughProperty("BarButtonItemMailMerge")]
        private BarButtonItem _BarButtonItemMailMerge;
        [AccessedThroughProperty("BarEditItemKategorien")]
        private BarEditItem _BarEditItemKategorien;
        /// <summary>
        /// A RepositoryItemComboBox offers a fixed Items list but still accepts typed text unless
        /// its TextEditStyle is restricted.
        /// </summary>
        [AccessedThroughProperty("RepositoryItemComboBoxKategorien")]
        private RepositoryItemComboBox _RepositoryItemComboBoxKategorien;
        [AccessedThroughProperty("RibbonPageSeminar")]
        private RibbonPage _RibbonPageSeminar;
        [AccessedThroughProperty("BarEditItemIndex1")]
        private BarEditItem _BarEditItemIndex1;
        [AccessedThroughProperty("BarEditItemIndex2")]
        private BarEditItem _BarEditItemIndex2;
        [AccessedThroughProperty("BarEditItemIndex3")]
        private BarEditItem _BarEditItemIndex3;
        [AccessedThroughProperty("BarEditItemIndex4")]
        private BarEditItem _BarEditItemIndex4;
        [AccessedThroughProperty("BarEditItemIndex5")]
        private BarEditItem _BarEditItemIndex5;
        [AccessedThroughProperty("BarEditItemIndex6")]
        private BarEditItem _BarEditItemIndex6;
        [AccessedThroughProperty("BarEditItemBetreff")]
        private BarEditItem _BarEditItemBetreff;
        /// <summary>
        /// A BindingSource sits between a data source and the controls bound to it, keeping a
        /// current position and passing list change notifications on to those controls.
        /// </summary>
        [AccessedThroughProperty("SearchPathFilterBindingSource")]
        private BindingSource _SearchPathFilterBindingSource;
        /// <summary>
        /// C# identifiers may contain letters such as ä; the field name and the attribute string
        /// both depend on the file staying in an encoding that keeps them intact.
        /// </summary>
        [AccessedThroughProperty("BarEditItemVorgangZuständig")]
        private BarEditItem _BarEditItemVorgangZuständig;
        [AccessedThroughProperty("RibbonPageGroupDataFilterTask")]
        private RibbonPageGroup _RibbonPageGroupDataFilterTask;
        [AccessedThroughProperty("RibbonPageGroupDataRefresh")]
        private RibbonPageGroup _RibbonPageGroupDataRefresh;
        [AccessedThroughProperty("colStartDate")]
        private GridColumn _colStartDate;
        [AccessedThroughProperty("colDueDate")]
        private GridColumn _colDueDate;
        [AccessedThroughProperty("colSubject")]
        private GridColumn _colSubject;
        [AccessedThroughProperty("colImportance")]
        private GridColumn _colImportance;
        [AccessedThroughProperty("colVorgangZustaendig")]
        private GridColumn _colVorgangZustaendig;
        [AccessedThroughProperty("colStatus")]
        private GridColumn _colStatus;
        /// <summary>
        /// An image combo box pairs each stored value with a description and an image index; a cell
        /// shows the item whose Value equals the cell value.
        /// </summary>
        [AccessedThroughProperty("RepositoryItemImageComboBoxStatusOI")]
        private RepositoryItemImageComboBox _RepositoryItemImageComboBoxStatusOI;
        [AccessedThroughProperty("colSeminarNr")]
        private GridColumn _colSeminarNr;
        /// <summary>
        /// The name is used as spelled in both the field and the attribute string; correcting one
        /// without the other breaks the link between them.
        /// </summary>
        [AccessedThroughProperty("RepositoryItemImageComboBoxImortance")]
        private RepositoryItemImageComboBox _RepositoryItemImageComboBoxImortance;
        /// <summary>
        /// The start and end date edit items each have their own date editor, so their formats and
        /// ranges are set separately.
        /// </summary>
        [AccessedThroughProperty("BarEditItemStartDate")]
        private BarEditItem _BarEditItemStartDate;
        [AccessedThroughProperty("RepositoryItemDateEditStartDate")]
        private RepositoryItemDateEdit _RepositoryItemDateEditStartDate;
        [AccessedThroughProperty("BarEditItemEndDate")]
        private BarEditItem _BarEditItemEndDate;
        [AccessedThroughProperty("RepositoryItemDateEditEndDate")]
        private RepositoryItemDateEdit _RepositoryItemDateEditEndDate;
        [AccessedThroughProperty("RibbonPageGroupWV")]
        private RibbonPageGroup _RibbonPageGroupWV;
        [AccessedThroughProperty("RibbonPageGroupDataWV")]
        private RibbonPageGroup _RibbonPageGroupDataWV;
        /// <summary>
        /// A BarCheckItem flips its Checked state on every click and raises CheckedChanged, so
        /// handlers see both turning on and turning off.
        /// </summary>
        [AccessedThroughProperty("BarCheckItemActiveTasks")]
        private BarCheckItem _BarCheckItemActiveTasks;
        [AccessedThroughProperty("BarButtonItemWVAlleBisHeute")]
        private BarButtonItem _BarButtonItemWVAlleBisHeute;
        [AccessedThroughProperty("BarButtonItemDieseWoche")]
        private BarButtonItem _BarButtonItemDieseWoche;
        [AccessedThroughProperty("BarButtonItemNächsten4Wochen")]
        private BarButtonItem _BarButtonItemNächsten4Wochen;
        [AccessedThroughProperty("BarButtonItemDateFilterClear")]
        private BarButtonItem _BarButtonItemDateFilterClear;
        [AccessedThroughProperty("colVorgangID")]
        private GridColumn _colVorgangID;
        [AccessedThroughProperty("DockPanelSearch")]
        private DockPanel _DockPanelSearch;
        [AccessedThroughProperty("ControlContainer2")]
        private ControlContainer _ControlContainer2;
        /// <summary>
        /// Unlike the main grid, the search grid and its view use the plain DevExpress GridControl
        /// and GridView types.
        /// </summary>
        [AccessedThroughProperty("GridControlSearch")]
        private GridControl _GridControlSearch;
        [AccessedThroughProperty("GridViewSearch")]
        private GridView _GridViewSearch;
        [AccessedThroughProperty("colDocTypeIcon")]
        private GridColumn _colDocTypeIcon;
        [AccessedThroughProperty("RepositoryItemImageComboBoxSearch")]
        private RepositoryItemImageComboBox _RepositoryItemImageComboBoxSearch;
        [AccessedThroughProperty("colFileExtension")]
        private GridColumn _colFileExtension;
        [AccessedThroughProperty("colName")]
        private GridColumn _colName;
        [AccessedThroughProperty("colPath")]
        private GridColumn _colPath;
        [AccessedThroughProperty("colDateCreated")]
        private GridColumn _colDateCreated;
        [AccessedThroughProperty("RepositoryItemDateEdit1")]
        private RepositoryItemDateEdit _RepositoryItemDateEdit1;
        /// <summary>
        /// Each date column here has a second column whose name ends in Expression; the two are
        /// distinct GridColumn objects, each with its own field name and formatting.
        /// </summary>
        [AccessedThroughProperty("colDateCreatedExpression")]
        private GridColumn _colDateCreatedExpression;
        [AccessedThroughProperty("colDateModified")]
        private GridColumn _colDateModified;
        [AccessedThroughProperty("colDateModifiedExpression")]
        private GridColumn _colDateModifiedExpression;
        [AccessedThroughProperty("colMsgClass")]
        private GridColumn _colMsgClass;
        [AccessedThroughProperty("colDateReceivedExpression")]
        private GridColumn _colDateReceivedExpression;
        [AccessedThroughProperty("colDateSentExpression")]
        private GridColumn _colDateSentExpression;
        [AccessedThroughProperty("colDateReceived")]
        private GridColumn _colDateReceived;
        [AccessedThroughProperty("colDateSent")]
        private GridColumn _colDateSent;
        /// <summary>
        /// The GroupControl frames the search input controls that follow it.
        /// </summary>
        [AccessedThroughProperty("gpSearch")]
        private GroupControl _gpSearch;
        /// <summary>
        /// A DropDownButton raises Click for its main part and opens its DropDownControl from the
        /// arrow part, so those two actions are handled separately.
        /// </summary>
        [AccessedThroughProperty("btnSearch")]
        private DropDownButton _btnSearch;
        /// <summary>
        /// A CheckedComboBoxEdit allows several checked items; by default its EditValue joins the
        /// checked items' values into one string using the editor's separator character.
        /// </summary>
        [AccessedThroughProperty("cboSearchPathFilter")]
        private CheckedComboBoxEdit _cboSearchPathFilter;
        [AccessedThroughProperty("txtSearch")]
        private TextEdit _txtSearch;
        [AccessedThroughProperty("ImageListSearch")]
        private ImageList _ImageListSearch;
        /// <summary>
        /// A ContextMenuStrip only appears for a control whose ContextMenuStrip property points to
        /// it, or when it is shown explicitly.
        /// </summary>
        [AccessedThroughProperty("ContextMenuStripSearch")]
        private ContextMenuStrip _ContextMenuStripSearch;
        [AccessedThroughProperty("ToolStripMenuItemTask")]
        private ToolStripMenuItem _ToolStripMenuItemTask;
        [AccessedThroughProperty("ToolStripMenuItemTaskOpen")]
        private ToolStripMenuItem _ToolStripMenuItemTaskOpen;
        [AccessedThroughProperty("ToolStripSeparator5")]
        private ToolStripSeparator _ToolStripSeparator5;
        [AccessedThroughProperty("ToolStripMenuItemNewTask")]
        private ToolStripMenuItem _ToolStripMenuItemNewTask;
        [AccessedThroughProperty("ToolStripSeparatorTaskFindOpen")]
        private ToolStripSeparator _ToolStripSeparatorTaskFindOpen;
        [AccessedThroughProperty("ToolStripMenuItemTaskFindOpen")]
        private ToolStripMenuItem _ToolStripMenuItemTaskFindOpen;
        /// <summary>
        /// Six numbered binding sources plus a master data and a Zustaendig source each sit between
        /// a data list and the editors bound to it.
        /// </summary>
        [AccessedThroughProperty("Index6BindingSource")]
        private BindingSource _Index6BindingSource;
        [AccessedThroughProperty("MasterDataBindingSource")]
        private BindingSource _MasterDataBindingSource;
        [AccessedThroughProperty("Index1BindingSource")]
        private BindingSource _Index1BindingSource;
        [AccessedThroughProperty("Index2BindingSource")]
        private BindingSource _Index2BindingSource;
        [AccessedThroughProperty("Index3BindingSource")]
        private BindingSource _Index3BindingSource;
        [AccessedThroughProperty("ZustaendigBindingSource")]
        private BindingSource _ZustaendigBindingSource;
        [AccessedThroughProperty("Index5BindingSource")]
        private BindingSource _Index5BindingSource;
        [AccessedThroughProperty("Index4BindingSource")]
        private BindingSource _Index4BindingSource;
        /// <summary>
        /// A grid lookup editor shows its dropdown list through the GridView stored in its View
        /// property; the next field is that view for index 1.
        /// </summary>
        [AccessedThroughProperty("RepositoryItemGridLookUpEditIndex1")]
        private RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditIndex1;
        /// <summary>
        /// Setting columns or filters on this view changes the dropdown list of its lookup editor,
        /// not the main grid.
        /// </summary>
        [AccessedThroughProperty("RepositoryItemGridLookUpEdit1View")]
        private GridView _RepositoryItemGridLookUpEdit1View;
        [AccessedThroughProperty("RepositoryItemGridLookUpEditIndex2")]
        private RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditIndex2;
        [AccessedThroughProperty("RepositoryItemGridLookUpEdit2View")]
        private GridView _RepositoryItemGridLookUpEdit2View;
        [AccessedThroughProperty("RepositoryItemGridLookUpEditIndex3")]
        private RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditIndex3;
        [AccessedThroughProperty("RepositoryItemGridLookUpEdit3View")]
        private GridView _RepositoryItemGridLookUpEdit3View;
        [AccessedThroughProperty("RepositoryItemGridLookUpEditIndex4")]
        private RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditIndex4;
        [AccessedThroughProperty("RepositoryItemGridLookUpEdit4View")]
        private GridView _RepositoryItemGridLookUpEdit4View;
        [AccessedThroughProperty("RepositoryItemGridLookUpEditIndex5")]
        private RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditIndex5;
        [AccessedThroughProperty("RepositoryItemGridLookUpEdit5View")]
        private GridView _RepositoryItemGridLookUpEdit5View;
        [AccessedThroughProperty("RepositoryItemGridLookUpEditIndex6")]
        private RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditIndex6;
        [AccessedThroughProperty("RepositoryItemGridLookUpEdit6View")]
        private GridView _RepositoryItemGridLookUpEdit6View;
        /// <summary>
        /// The lookup editor and its view both carry an umlaut in their names; the attribute
        /// strings must keep the same characters.
        /// </summary>
        [AccessedThroughProperty("RepositoryItemGridLookUpEditZuständig")]
        private RepositoryItemGridLookUpEdit _RepositoryItemGridLookUpEditZuständig;
        [AccessedThroughProperty("RepositoryItemGridLookUpEditZuständigView")]
        private GridView _RepositoryItemGridLookUpEditZuständigView;
        /// <summary>
        /// The activity entries grid further down can take its rows from this binding source, which
        /// tracks the current entry.
        /// </summary>
        [AccessedThroughProperty("ActivityEntriesBindingSource")]
        private BindingSource _ActivityEntriesBindingSource;
        /// <summary>
        /// Setting a RichTextBox's Rtf property to text that is not valid RTF throws
        /// ArgumentException, whereas Text accepts any string.
        /// </summary>
        [AccessedThroughProperty("RichTextBoxLesebereich")]
        private RichTextBox _RichTextBoxLesebereich;
        [AccessedThroughProperty("BarButtonItemShowContacts")]
        private BarButtonItem _BarButtonItemShowContacts;
        [AccessedThroughProperty("BarButtonItemShowActivities")]
        private BarButtonItem _BarButtonItemShowActivities;
        [AccessedThroughProperty("RibbonPageGroupNew")]
        private RibbonPageGroup _RibbonPageGroupNew;
        /// <summary>
        /// This second grid and its view are separate from the main grid, so columns, filters and
        /// selection on one do not affect the other.
        /// </summary>
        [AccessedThroughProperty("ActivityEntriesGridControl")]
        private GridControl _ActivityEntriesGridControl;
        [AccessedThroughProperty("ActivityEntriesGridView")]
        private GridView _ActivityEntriesGridView;
        [AccessedThroughProperty("colSendAsAttachment")]
        private GridColumn _colSendAsAttachment;
        [AccessedThroughProperty("colEntryCreationTime")]
        private GridColumn _colEntryCreationTime;
        [AccessedThroughProperty("colDirection")]
        private GridColumn _colDirection;
        [AccessedThroughProperty("RepositoryItemImageComboBoxDirection")]
        private RepositoryItemImageComboBox _RepositoryItemImageComboBoxDirection;
        [AccessedThroughProperty("colType")]
        private GridColumn _colType;
        [AccessedThroughProperty("RepositoryItemImageComboBoxType")]
        private RepositoryItemImageComboBox _RepositoryItemImageComboBoxType;
        [AccessedThroughProperty("colUser")]
        private GridColumn _colUser;
        [AccessedThroughProperty("colText")]
        private GridColumn _colText;
        /// <summary>
        /// A rich text repository item renders formatted text inside a grid cell; the same kind of
        /// editor is declared for the export file path column.
        /// </summary>
        [AccessedThroughProperty("RepositoryItemRichTextEditText")]
        private RepositoryItemRichTextEdit _RepositoryItemRichTextEditText;
        [AccessedThroughProperty("colEntrySubject")]
        private GridColumn _colEntrySubject;
        /// <summary>
        /// This memo editor is an in-place editor like the others: a column or bar item only uses
        /// it when assigned to it.
        /// </summary>
        [AccessedThroughProperty("RepositoryItemMemoEditTemp")]
        private RepositoryItemMemoEdit _RepositoryItemMemoEditTemp;
        [AccessedThroughProperty("colFilePathExport")]
        private GridColumn _colFilePathExport;
        [AccessedThroughProperty("RepositoryItemRichTextEditFilePathExport")]
        private RepositoryItemRichTextEdit _RepositoryItemRichTextEditFilePathExport;
        [AccessedThroughProperty("colEntryMailTo")]
        private GridColumn _colEntryMailTo;
        [AccessedThroughProperty("colFrom")]
        private GridColumn _colFrom;
        /// <summary>
        /// The column and its date editor keep their spellings as declared; attribute strings must
        /// match them exactly.
        /// </summary>
        [AccessedThroughProperty("colRecieveDate")]
        private GridColumn _colRecieveDate;
        [AccessedThroughProperty("RepositoryItemDateEditReciveDate")]
        private RepositoryItemDateEdit _RepositoryItemDateEditReciveDate;
        [AccessedThroughProperty("colFilePath")]
        private GridColumn _colFilePath;
        [AccessedThroughProperty("colEntryMailBCC")]
        private GridColumn _colEntryMailBCC;
        [AccessedThroughProperty("colEntryMailCC")]
        private GridColumn _colEntryMailCC;
        [AccessedThroughProperty("colBirthday")]
        private GridColumn _colBirthday;
        [AccessedThroughProperty("colMessageToAddress")]
        private GridColumn _colMessageToAddress;
        [AccessedThroughProperty("colMessageToName")]
        private GridColumn _colMessageToName;
        [AccessedThroughProperty("colMessageFromAddress")]
        private GridColumn _colMessageFromAddress;
        [AccessedThroughProperty("colMessageFromName")]
        private GridColumn _colMessageFromName;
        [AccessedThroughProperty("RibbonPageAddressbook")]
        private RibbonPage _RibbonPageAddressbook;
        [AccessedThroughProperty("RibbonPageGroupAddressbookActions")]
        private RibbonPageGroup _RibbonPageGroupAddressbookActions;
        /// <summary>
        /// Numbered columns carry no meaning in their names; the data a grid column shows comes
        /// from its FieldName, not from the field's name.
        /// </summary>
        [AccessedThroughProperty("GridColumn6")]
        private GridColumn _GridColumn6;
        [AccessedThroughProperty("GridColumn7")]
        private GridColumn _GridColumn7;
        [AccessedThroughProperty("GridColumn8")]
        private GridColumn _GridColumn8;
        [AccessedThroughProperty("GridColumn9")]
        private GridColumn _GridColumn9;
        [AccessedThroughProperty("GridColumn10")]
        private GridColumn _GridColumn10;
        [AccessedThroughProperty("GridColumn11")]
        private GridColumn _GridColumn11;
        /// <summary>
        /// The preview dock panel holds its content in ControlContainer5, like the other panels
        /// hold theirs in their own containers.
        /// </summary>
        [AccessedThroughProperty("DockPanelPreview")]
        private DockPanel _DockPanelPreview;
        [AccessedThroughProperty("ControlContainer5")]
        private ControlContainer _ControlContainer5;
        [AccessedThroughProperty("GridColumn12")]
        private GridColumn _GridColumn12;
        [AccessedThroughProperty("colElledexID")]
        private GridColumn _colElledexID;
        [AccessedThroughProperty("colEntryDate")]
        private GridColumn _colEntryDate;
        [AccessedThroughProperty("RepositoryItemDateEditGridMainDueDate")]
        private RepositoryItemDateEdit _RepositoryItemDateEditGridMainDueDate;
        /// <summary>
        /// An ApplicationMenu is the dropdown opened from the ribbon's application button and lists
        /// item links like any popup menu.
        /// </summary>
        [AccessedThroughProperty("ApplicationMenu1")]
        private ApplicationMenu _ApplicationMenu1;
        [AccessedThroughProperty("colBusiness2TelephoneNumber")]
        private GridColumn _colBusiness2TelephoneNumber;
        [AccessedThroughProperty("PreviewControl1")]
        private PreviewControl _PreviewControl1;
        [AccessedThroughProperty("PopupMenuTemplatesMailMerge")]
        private PopupMenuTemplates _PopupMenuTemplatesMailMerge;
        [AccessedThroughProperty("ToolStripMenuItemNewEMail")]
        private ToolStripMenuItem _ToolStripMenuItemNewEMail;
        [AccessedThroughProperty("colSeminarName")]
        private GridColumn _colSeminarName;
        [AccessedThroughProperty("colSeminarDatum")]
        private GridColumn _colSeminarDatum;
        [AccessedThroughProperty("colSeminarBeginn")]
        private GridColumn _colSeminarBeginn;
        [AccessedThroughProperty("colSeminarEnde")]
        private GridColumn _colSeminarEnde;
        [AccessedThroughProperty("colSeminarOrt")]
        private GridColumn _colSeminarOrt;
        [AccessedThroughProperty("colSeminarTrainer")]
        private GridColumn _colSeminarTrainer;
        [AccessedThroughProperty("colSeminarZugesagt")]
        private GridColumn _colSeminarZugesagt;
        [AccessedThroughProperty("colSeminarZugesagtAm")]
        private GridColumn _colSeminarZugesagtAm;
        [AccessedThroughProperty("colSeminarStornoBis")]
        private GridColumn _colSeminarStornoBis;
        [AccessedThroughProperty("colSeminarTeilnehmerliste")]
        private GridColumn _colSeminarTeilnehmerliste;
        [AccessedThroughProperty("colSeminarTeilgenommen")]
        private GridColumn _colSeminarTeilgenommen;
        [AccessedThroughProperty("colSeminarRechnungFaellig")]
        private GridColumn _colSeminarRechnungFaellig;
        [AccessedThroughProperty("colSeminarRechnungsdatum")]
        private GridColumn _colSeminarRechnungsdatum;
        [AccessedThroughProperty("colSeminarBezahlt")]
        private GridColumn _colSeminarBezahlt;
        [AccessedThroughProperty("colSeminarRechnungBezahltAm")]
        private GridColumn _colSeminarRechnungBezahltAm;
        [AccessedThroughProperty("colIsConferenceMaster")]
        private GridColumn _colIsConferenceMaster;
        [AccessedThroughProperty("BarButtonItemTeilnehmerliste")]
        private BarButtonItem _BarButtonItemTeilnehmerliste;
        [AccessedThroughProperty("BarButtonItemTeilgenommen")]
        private BarButtonItem _BarButtonItemTeilgenommen;
        [AccessedThroughProperty("BarEditItemSeminarNr")]
        private BarEditItem _BarEditItemSeminarNr;
        [AccessedThroughProperty("RepositoryItemTextEditSeminarNr")]
        private RepositoryItemTextEdit _RepositoryItemTextEditSeminarNr;
        [AccessedThroughProperty("RibbonPageGroupSeminar")]
        private RibbonPageGroup _RibbonPageGroupSeminar;
        [AccessedThroughProperty("BarButtonItemZusage")]
        private BarButtonItem _BarButtonItemZusage;
        [AccessedThroughProperty("colSeminarDauer")]
        private GridColumn _colSeminarDauer;
        [AccessedThroughProperty("colSeminarGebuehr")]
        private GridColumn _colSeminarGebuehr;
        [AccessedThroughProperty("colSeminarKurzBeschr")]
        private GridColumn _colSeminarKurzBeschr;
        [AccessedThroughProperty("colSeminarStornoGebuehr")]
        private GridColumn _colSeminarStornoGebuehr;
        [AccessedThroughProperty("colSeminarNotiz")]
        private GridColumn _colSeminarNotiz;
        /// <summary>
        /// A RepositoryItemCheckEdit shows boolean or three-state values as check boxes inside grid
        /// cells.
        /// </summary>
        [AccessedThroughProperty("RepositoryItemCheckEdit1")]
        private RepositoryItemCheckEdit _RepositoryItemCheckEdit1;
        /// <summary>
        /// Declared as a text repository item; any currency display has to come from its format
        /// settings, since a text editor has no built-in currency mode.
        /// </summary>
        [AccessedThroughProperty("RepositoryItemTextEditCurrency")]
        private RepositoryItemTextEdit _RepositoryItemTextEditCurrency;
        [AccessedThroughProperty("colFolderPath")]
        private GridColumn _colFolderPath;
        [AccessedThroughProperty("colOIContactID")]
        private GridColumn _colOIContactID;
        [AccessedThroughProperty("colOITaskID")]
        private GridColumn _colOITaskID;
        [AccessedThroughProperty("ToolStripSeparator2")]
        private ToolStripSeparator _ToolStripSeparator2;
        /// <summary>
        /// A RepositoryItemButtonEdit raises ButtonClick with the clicked button, so one handler
        /// can tell several buttons apart.
        /// </summary>
        [AccessedThroughProperty("RepositoryItemButtonEditBetreff")]
        private RepositoryItemButtonEdit _RepositoryItemButtonEditBetreff;
        /// <summary>
        /// A NavBarGroupControlContainer lets a nav bar group host ordinary controls instead of
        /// item links.
        /// </summary>
        [AccessedThroughProperty("NavBarGroupControlContainer1")]
        private NavBarGroupControlContainer _NavBarGroupControlContainer1;
        [AccessedThroughProperty("NavBarGroupActions")]
        private NavBarGroup _NavBarGroupActions;
        /// <summary>
        /// A UnitOfWork is an XPO session that collects changes to persistent objects in memory
        /// until CommitChanges writes them; it is not meant to be shared between threads.
        /// </summary>
        [AccessedThroughProperty("UnitOfWork1")]
        private UnitOfWork _UnitOfWork1;
        /// <summary>
        /// An XPInstantFeedbackSource loads rows on background threads and gets its sessions
        /// through its ResolveSession and DismissSession events, so those events must be handled
        /// for it to load anything.
        /// </summary>
        [AccessedThroughProperty("XpInstantFeedbackSourceTask")]
        private XPInstantFeedbackSource _XpInstantFeedbackSourceTask;
        [AccessedThroughProperty("colEntryID")]
        private GridColumn _colEntryID;
        [AccessedThroughProperty("colOid")]
        private GridColumn _colOid;
        [AccessedThroughProperty("RibbonPageView")]
        private RibbonPage _RibbonPageView;
        [AccessedThroughProperty("BarEditItemMarqueeSearch")]
        private BarEditItem _BarEditItemMarqueeSearch;
        [AccessedThroughProperty("RepositoryItemMarqueeProgressBarSearch")]
        private RepositoryItemMarqueeProgressBar _RepositoryItemMarqueeProgressBarSearch;
        /// <summary>
        /// The format condition button belongs to the view settings group declared next.
        /// </summary>
        [AccessedThroughProperty("BarButtonItemFormatCondition")]
        private BarButtonItem _BarButtonItemFormatCondition;
        [AccessedThroughProperty("RibbonPageGroupViewSettings")]
        private RibbonPageGroup _RibbonPageGroupViewSettings;
        [AccessedThroughProperty("LabelControlSearchPathFilter")]
        private LabelControl _LabelControlSearchPathFilter;
        [AccessedThroughProperty("colKeyword")]
        private GridColumn _colKeyword;
        [AccessedThroughProperty("colComment")]
        private GridColumn _colComment;
        /// <summary>
        /// A CheckEdit's Checked value is read directly by whatever code uses it; it raises
        /// CheckedChanged on each change.
        /// </summary>
        [AccessedThroughProperty("CheckEditSearchOnlyOIDocs")]
        private CheckEdit _CheckEditSearchOnlyOIDocs;
        [AccessedThroughProperty("GridColumn1")]
        private GridColumn _GridColumn1;
        [AccessedThroughProperty("colSelection")]
        private GridColumn _colSelection;
        /// <summary>
        /// An XPCollection loads its objects through its session the first time its contents are
        /// accessed, not when it is created.
        /// </summary>
        [AccessedThroughProperty("XpCollectionContacts")]
        private XPCollection _XpCollectionContacts;
        /// <summary>
        /// The selection count and the selection clear button work on the check mark selection held
        /// in the selection field below.
        /// </summary>
        [AccessedThroughProperty("BarStaticItemSelectionCount")]
        private BarStaticItem _BarStaticItemSelectionCount;
        [AccessedThroughProperty("BarButtonItemSelectionClear")]
        private BarButtonItem _BarButtonItemSelectionClear;
        [AccessedThroughProperty("RibbonPageGroupSelection")]
        private RibbonPageGroup _RibbonPageGroupSelection;
        /// <summary>
        /// A PopupMenu is shown with ShowPopup and lists bar item links; it needs a bar manager or
        /// ribbon to supply its items.
        /// </summary>
        [AccessedThroughProperty("PopupMenuNewMail")]
        private PopupMenu _PopupMenuNewMail;
        [AccessedThroughProperty("BarButtonItemNewMailBCC")]
        private BarButtonItem _BarButtonItemNewMailBCC;
        /// <summary>
        /// Spelled NewMaiCC in both the identifier and the attribute string; both have to stay the
        /// same.
        /// </summary>
        [AccessedThroughProperty("BarButtonItemNewMaiCC")]
        private BarButtonItem _BarButtonItemNewMaiCC;
        [AccessedThroughProperty("RibbonPageGroup1")]
        private RibbonPageGroup _RibbonPageGroup1;
        [AccessedThroughProperty("colHasAttachment")]
        private GridColumn _colHasAttachment;
        [AccessedThroughProperty("RepositoryItemImageComboBoxHasAttachment")]
        private RepositoryItemImageComboBox _RepositoryItemImageComboBoxHasAttachment;
        /// <summary>
        /// The six Verteiler columns are separate GridColumn objects; each one's data comes from
        /// its own FieldName.
        /// </summary>
        [AccessedThroughProperty("colVerteilerCompanyNames")]
        private GridColumn _colVerteilerCompanyNames;
        [AccessedThroughProperty("colVerteilerNames")]
        private GridColumn _colVerteilerNames;
        [AccessedThroughProperty("colVerteilerEmailAddresses")]
        private GridColumn _colVerteilerEmailAddresses;
        [AccessedThroughProperty("colVerteilerFileAs")]
        private GridColumn _colVerteilerFileAs;
        [AccessedThroughProperty("colVerteilerContactIDs")]
        private GridColumn _colVerteilerContactIDs;
        [AccessedThroughProperty("colVerteilerCategories")]
        private GridColumn _colVerteilerCategories;
        [AccessedThroughProperty("BarButtonItemPrintActivities")]
        private BarButtonItem _BarButtonItemPrintActivities;
        [AccessedThroughProperty("BarButtonItemShowOutlook")]
        private BarButtonItem _BarButtonItemShowOutlook;
        [AccessedThroughProperty("DockPanelTasksFolge")]
        private DockPanel _DockPanelTasksFolge;
        [AccessedThroughProperty("ControlContainer6")]
        private ControlContainer _ControlContainer6;
        [AccessedThroughProperty("BarButtonItemContactSyncSaveFilter")]
        private BarButtonItem _BarButtonItemContactSyncSaveFilter;
        [AccessedThroughProperty("BarButtonItemContactSyncStart")]
        private BarButtonItem _BarButtonItemContactSyncStart;
        [AccessedThroughProperty("RibbonPageGroupContactSync")]
        private RibbonPageGroup _RibbonPageGroupContactSync;
        /// <summary>
        /// A RepositoryItemProgressBar defaults to a 0 to 100 range, so a position value only reads
        /// as a percentage if that range is left in place.
        /// </summary>
        [AccessedThroughProperty("BarEditItemProgress")]
        private BarEditItem _BarEditItemProgress;
        [AccessedThroughProperty("RepositoryItemProgressBar1")]
        private RepositoryItemProgressBar _RepositoryItemProgressBar1;
        [AccessedThroughProperty("PopupMenuContacts")]
        private PopupMenu _PopupMenuContacts;
        [AccessedThroughProperty("BarButtonItemNewTask")]
        private BarButtonItem _BarButtonItemNewTask;
        [AccessedThroughProperty("BarButtonItemSetOIContactIDsAndLetterProperties")]
        private BarButtonItem _BarButtonItemSetOIContactIDsAndLetterProperties;
        [AccessedThroughProperty("BarButtonItemSyncAllContacts")]
        private BarButtonItem _BarButtonItemSyncAllContacts;
        [AccessedThroughProperty("BarButtonItemSyncClearFilter")]
        private BarButtonItem _BarButtonItemSyncClearFilter;
        [AccessedThroughProperty("BarButtonItemArchiveExport")]
        private BarButtonItem _BarButtonItemArchiveExport;
        [AccessedThroughProperty("RibbonPageGroupArchiveTool")]
        private RibbonPageGroup _RibbonPageGroupArchiveTool;
        /// <summary>
        /// Two PopupMenuOutlookFolderConfig instances serve the archive export and archive move
        /// buttons; two more are declared later for tasks and contacts.
        /// </summary>
        [AccessedThroughProperty("ArchiveExportFoldersPopupMenu")]
        private PopupMenuOutlookFolderConfig _ArchiveExportFoldersPopupMenu;
        [AccessedThroughProperty("BarButtonItemMoveActivities")]
        private BarButtonItem _BarButtonItemMoveActivities;
        [AccessedThroughProperty("RibbonPageArchiveTool")]
        private RibbonPage _RibbonPageArchiveTool;
        [AccessedThroughProperty("RibbonPageGroupArchiveToolFilterTask")]
        private RibbonPageGroup _RibbonPageGroupArchiveToolFilterTask;
        [AccessedThroughProperty("ArchiveMoveActivitiesPopupMenu")]
        private PopupMenuOutlookFolderConfig _ArchiveMoveActivitiesPopupMenu;
        [AccessedThroughProperty("RibbonPageGroupArchiveToolRefresh")]
        private RibbonPageGroup _RibbonPageGroupArchiveToolRefresh;
        [AccessedThroughProperty("BarButtonItemLoadArchiveFolder")]
        private BarButtonItem _BarButtonItemLoadArchiveFolder;
        [AccessedThroughProperty("BarButtonItemExportExcel")]
        private BarButtonItem _BarButtonItemExportExcel;
        [AccessedThroughProperty("PopupMenuDailer1")]
        private PopupMenuDailer _PopupMenuDailer1;
        [AccessedThroughProperty("BarButtonItemNewDocument")]
        private BarButtonItem _BarButtonItemNewDocument;
        [AccessedThroughProperty("PopupMenuTemplatesDocs")]
        private PopupMenuTemplates _PopupMenuTemplatesDocs;
        [AccessedThroughProperty("RibbonPageOutlookSync")]
        private RibbonPage _RibbonPageOutlookSync;
        [AccessedThroughProperty("BarButtonItemShowWV")]
        private BarButtonItem _BarButtonItemShowWV;
        [AccessedThroughProperty("PopupMenuShowWV")]
        private PopupMenu _PopupMenuShowWV;
        [AccessedThroughProperty("BarButtonItemOpenContact")]
        private BarButtonItem _BarButtonItemOpenContact;
        [AccessedThroughProperty("PopupMenuActivities")]
        private PopupMenu _PopupMenuActivities;
        [AccessedThroughProperty("BarButtonItemExportFiles")]
        private BarButtonItem _BarButtonItemExportFiles;
        [AccessedThroughProperty("RxGridViewHelperComponent1")]
        private RxGridViewHelperComponent _RxGridViewHelperComponent1;
        [AccessedThroughProperty("BarEditItemChangeDueDate")]
        private BarEditItem _BarEditItemChangeDueDate;
        [AccessedThroughProperty("RepositoryItemDateEditChangeDueDate")]
        private RepositoryItemDateEdit _RepositoryItemDateEditChangeDueDate;
        [AccessedThroughProperty("BarButtonItemTouchMode")]
        private BarButtonItem _BarButtonItemTouchMode;
        [AccessedThroughProperty("BarButtonItemMouseMode")]
        private BarButtonItem _BarButtonItemMouseMode;
        [AccessedThroughProperty("RibbonPageGroupTouchMouseMode")]
        private RibbonPageGroup _RibbonPageGroupTouchMouseMode;
        [AccessedThroughProperty("IndexerConnector1")]
        private IndexerConnector _IndexerConnector1;
        [AccessedThroughProperty("BarEditItemProgressIndexer")]
        private BarEditItem _BarEditItemProgressIndexer;
        [AccessedThroughProperty("RepositoryItemProgressBarIndexer")]
        private RepositoryItemProgressBar _RepositoryItemProgressBarIndexer;
        [AccessedThroughProperty("PopupMenuRefresh")]
        private PopupMenu _PopupMenuRefresh;
        [AccessedThroughProperty("BarButtonItemRefreshClearIndex")]
        private BarButtonItem _BarButtonItemRefreshClearIndex;
        [AccessedThroughProperty("BarButtonItemRefeshContacts")]
        private BarButtonItem _BarButtonItemRefeshContacts;
        [AccessedThroughProperty("BarButtonItemRefeshTasks")]
        private BarButtonItem _BarButtonItemRefeshTasks;
        /// <summary>
        /// A BarSubItem opens its child links as a submenu; the refresh index entries live inside
        /// it, not at the top of the refresh popup.
        /// </summary>
        [AccessedThroughProperty("BarSubItemRefreshIndex")]
        private BarSubItem _BarSubItemRefreshIndex;
        [AccessedThroughProperty("BarButtonItemRefreshAllContacts")]
        private BarButtonItem _BarButtonItemRefreshAllContacts;
        [AccessedThroughProperty("BarButtonItemRefreshAllTasks")]
        private BarButtonItem _BarButtonItemRefreshAllTasks;
        [AccessedThroughProperty("BarButtonItemRefreshCheckDeletedItems")]
        private BarButtonItem _BarButtonItemRefreshCheckDeletedItems;
        [AccessedThroughProperty("BarButtonItemRefreshSelectedItems")]
        private BarButtonItem _BarButtonItemRefreshSelectedItems;
        [AccessedThroughProperty("BarButtonItemStartMailMerge")]
        private BarButtonItem _BarButtonItemStartMailMerge;
        [AccessedThroughProperty("BarButtonItemChangeFilteredContacts")]
        private BarButtonItem _BarButtonItemChangeFilteredContacts;
        [AccessedThroughProperty("colCustomerID")]
        private GridColumn _colCustomerID;
        [AccessedThroughProperty("colReminderTime")]
        private GridColumn _colReminderTime;
        [AccessedThroughProperty("colOICreationTime")]
        private GridColumn _colOICreationTime;
        [AccessedThroughProperty("colOICreator")]
        private GridColumn _colOICreator;
        [AccessedThroughProperty("colOIChangedBy")]
        private GridColumn _colOIChangedBy;
        [AccessedThroughProperty("colOIChangedTime")]
        private GridColumn _colOIChangedTime;
        [AccessedThroughProperty("colLastContactTime")]
        private GridColumn _colLastContactTime;
        [AccessedThroughProperty("colHobby")]
        private GridColumn _colHobby;
        [AccessedThroughProperty("BarButtonItemAddUnboundCollumn")]
        private BarButtonItem _BarButtonItemAddUnboundCollumn;
        [AccessedThroughProperty("BarButtonItemSetOIContactIDsAndLetterPropertiesOverwrite")]
        private BarButtonItem _BarButtonItemSetOIContactIDsAndLetterPropertiesOverwrite;
        /// <summary>
        /// The right auto-hide container holds panels hidden against the right edge; the bottom one
        /// was declared earlier.
        /// </summary>
        [AccessedThroughProperty("hideContainerRight")]
        private AutoHideContainer _hideContainerRight;
        [AccessedThroughProperty("BarButtonItemResetDataSource")]
        private BarButtonItem _BarButtonItemResetDataSource;
        [AccessedThroughProperty("colFromName")]
        private GridColumn _colFromName;
        [AccessedThroughProperty("colStatusOL")]
        private GridColumn _colStatusOL;
        [AccessedThroughProperty("RepositoryItemImageComboBoxStatusOL")]
        private RepositoryItemImageComboBox _RepositoryItemImageComboBoxStatusOL;
        [AccessedThroughProperty("RibbonPageGroupProcessStart")]
        private RibbonPageGroup _RibbonPageGroupProcessStart;
        [AccessedThroughProperty("BarButtonItemProcessStart")]
        private BarButtonItem _BarButtonItemProcessStart;
        [AccessedThroughProperty("BarButtonItemCloseApp")]
        private BarButtonItem _BarButtonItemCloseApp;
        [AccessedThroughProperty("BarButtonItemShowMainForm")]
        private BarButtonItem _BarButtonItemShowMainForm;
        [AccessedThroughProperty("BarButtonItemSupportanfrage")]
        private BarButtonItem _BarButtonItemSupportanfrage;
        [AccessedThroughProperty("BarButtonItemFernwartung")]
        private BarButtonItem _BarButtonItemFernwartung;
        [AccessedThroughProperty("BarButtonItemInfo")]
        private BarButtonItem _BarButtonItemInfo;
        [AccessedThroughProperty("BarButtonItemClose")]
        private BarButtonItem _BarButtonItemClose;
        [AccessedThroughProperty("BarButtonItemSupport")]
        private BarButtonItem _BarButtonItemSupport;
        [AccessedThroughProperty("BarButtonItemShowMasterData")]
        private BarButtonItem _BarButtonItemShowMasterData;
        [AccessedThroughProperty("PopupMenuOther")]
        private PopupMenu _PopupMenuOther;
        /// <summary>
        /// Two separate NewItemController instances are held, one named for tasks and one for
        /// contacts.
        /// </summary>
        [AccessedThroughProperty("NewTaskItemController")]
        private NewItemController _NewTaskItemController;
        [AccessedThroughProperty("PopupMenuOutlookFolderConfigTasks")]
        private PopupMenuOutlookFolderConfig _PopupMenuOutlookFolderConfigTasks;
        [AccessedThroughProperty("NewContactItemController")]
        private NewItemController _NewContactItemController;
        [AccessedThroughProperty("PopupMenuOutlookFolderConfigContacts")]
        private PopupMenuOutlookFolderConfig _PopupMenuOutlookFolderConfigContacts;
        [AccessedThroughProperty("colVerteilerIntern")]
        private GridColumn _colVerteilerIntern;
        [AccessedThroughProperty("colIsUnderage")]
        private GridColumn _colIsUnderage;
        [AccessedThroughProperty("colNickname")]
        private GridColumn _colNickname;
        [AccessedThroughProperty("colDateCompleted")]
        private GridColumn _colDateCompleted;
        [AccessedThroughProperty("colLastDateAppointment")]
        private GridColumn _colLastDateAppointment;
        [AccessedThroughProperty("colLastDateDocument")]
        private GridColumn _colLastDateDocument;
        [AccessedThroughProperty("colLastDatePhoneCall")]
        private GridColumn _colLastDatePhoneCall;
        [AccessedThroughProperty("BarStaticItemAdvancedSearch")]
        private BarStaticItem _BarStaticItemAdvancedSearch;
        /// <summary>
        /// An XPServerCollectionSource runs sorting, filtering and grouping on the database and
        /// loads only the rows the grid needs.
        /// </summary>
        [AccessedThroughProperty("XpServerCollectionSourceTasks")]
        private XPServerCollectionSource _XpServerCollectionSourceTasks;
        [AccessedThroughProperty("colSelectedMailingAddress")]
        private GridColumn _colSelectedMailingAddress;
        [AccessedThroughProperty("colMailMergeType")]
        private GridColumn _colMailMergeType;
        [AccessedThroughProperty("colReferredBy")]
        private GridColumn _colReferredBy;
        [AccessedThroughProperty("ContainerFixComponent1")]
        private ContainerFixComponent _ContainerFixComponent1;
        /// <summary>
        /// A BehaviorManager attaches behaviors, such as drag and drop, to controls without
        /// subclassing them.
        /// </summary>
        [AccessedThroughProperty("BehaviorManager1")]
        private BehaviorManager _BehaviorManager1;
        /// <summary>
        /// A DocumentManager shows one view at a time through its View property; a NoDocumentsView
        /// and a TabbedView are both declared, so switching between them means replacing that
        /// property value.
        /// </summary>
        [AccessedThroughProperty("DocumentManager1")]
        private DevExpress.XtraBars.Docking2010.DocumentManager _DocumentManager1;
        [AccessedThroughProperty("NoDocumentsView1")]
        private DevExpress.XtraBars.Docking2010.Views.NoDocuments.NoDocumentsView _NoDocumentsView1;
        [AccessedThroughProperty("TabbedView1")]
        private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView _TabbedView1;
        /// <summary>
        /// The seven APIView columns are ordinary GridColumn objects; whichever grid view lists
        /// them decides where they appear.
        /// </summary>
        [AccessedThroughProperty("GridColumnAPIViewExtensionIcon")]
        private GridColumn _GridColumnAPIViewExtensionIcon;
        [AccessedThroughProperty("GridColumnAPIViewExtension")]
        private GridColumn _GridColumnAPIViewExtension;
        [AccessedThroughProperty("GridColumnAPIViewFileName")]
        private GridColumn _GridColumnAPIViewFileName;
        [AccessedThroughProperty("GridColumnAPIViewFolderName")]
        private GridColumn _GridColumnAPIViewFolderName;
        [AccessedThroughProperty("GridColumnAPIViewDateCreated")]
        private GridColumn _GridColumnAPIViewDateCreated;
        [AccessedThroughProperty("GridColumnAPIViewDateModified")]
        private GridColumn _GridColumnAPIViewDateModified;
        [AccessedThroughProperty("GridColumnAPIViewFilePath")]
        private GridColumn _GridColumnAPIViewFilePath;
        [AccessedThroughProperty("ToolStripSeparator1")]
        private ToolStripSeparator _ToolStripSeparator1;
        /// <summary>
        /// Three TaskViewControl instances are held, each inside its own task dock panel container.
        /// </summary>
        [AccessedThroughProperty("TaskViewFolge")]
        private TaskViewControl _TaskViewFolge;
        [AccessedThroughProperty("TaskViewAp")]
        private TaskViewControl _TaskViewAp;
        [AccessedThroughProperty("TaskViewCompany")]
        private TaskViewControl _TaskViewCompany;
        [AccessedThroughProperty("colDeadline")]
        private GridColumn _colDeadline;
        [AccessedThroughProperty("RepositoryItemImageComboBoxOutlookStatus")]
        private RepositoryItemImageComboBox _RepositoryItemImageComboBoxOutlookStatus;
        /// <summary>
        /// The identifier starts with a capital C unlike the other column fields; the attribute
        /// string follows that spelling.
        /// </summary>
        [AccessedThroughProperty("ColMarked")]
        private GridColumn _ColMarked;
        [AccessedThroughProperty("BarButtonItemAddEnriesToSelectedActivities")]
        private BarButtonItem _BarButtonItemAddEnriesToSelectedActivities;
        [AccessedThroughProperty("colDeadlineCompositor")]
        private GridColumn _colDeadlineCompositor;
        [AccessedThroughProperty("BarButtonItemSendStatusMails")]
        private BarButtonItem _BarButtonItemSendStatusMails;
        [AccessedThroughProperty("colInitials")]
        private GridColumn _colInitials;
        [AccessedThroughProperty("RepositoryItemDateEditdateAndTime")]
        private RepositoryItemDateEdit _RepositoryItemDateEditdateAndTime;
        [AccessedThroughProperty("PopupMenuAppointments")]
        private PopupMenu _PopupMenuAppointments;
        [AccessedThroughProperty("BarButtonItemShowActivityAppointments")]
        private BarButtonItem _BarButtonItemShowActivityAppointments;
        [AccessedThroughProperty("BarButtonItemPrint")]
        private BarButtonItem _BarButtonItemPrint;
        [AccessedThroughProperty("BarButtonItemOpenRessourcePlaning")]
        private BarButtonItem _BarButtonItemOpenRessourcePlaning;
        [AccessedThroughProperty("colResourcesPlanned")]
        private GridColumn _colResourcesPlanned;
        /// <summary>
        /// An SvgImageCollection hands out vector images by index or name to the controls and
        /// repository items that reference it.
        /// </summary>
        [AccessedThroughProperty("SvgImageCollectionActivityEntries")]
        private SvgImageCollection _SvgImageCollectionActivityEntries;
        [AccessedThroughProperty("SvgImageCollectionImportanceAndStatus")]
        private SvgImageCollection _SvgImageCollectionImportanceAndStatus;
        [AccessedThroughProperty("BarEditItemSearch")]
        private BarEditItem _BarEditItemSearch;
        /// <summary>
        /// A SearchControl filters the control set in its Client property, so the search box has no
        /// effect until a client grid is assigned.
        /// </summary>
        [AccessedThroughProperty("RepositoryItemSearchControl1")]
        private RepositoryItemSearchControl _RepositoryItemSearchControl1;
        /// <summary>
        /// Being a BarCheckItem, this toggles on each click; whatever it turns on in the grid has
        /// to be applied in response to its state change.
        /// </summary>
        [AccessedThroughProperty("BarCheckItemGridBandedRows")]
        private BarCheckItem _BarCheckItemGridBandedRows;
        [AccessedThroughProperty("SimpleButtonSearchResetFilter")]
        private SimpleButton _SimpleButtonSearchResetFilter;

        /// <summary>
        /// These string fields have no initializer and start as null, so null means "not set" for
        /// each of them.
        /// </summary>
        private string _ElledexNewTaskContactEntryID;
        /// <summary>
        /// Bool fields without an initializer start as false.
        /// </summary>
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
        /// Starts as null; a null array and an empty one are different states for any code that
        /// reads it.
        /// </summary>
        private string[] _TaskSelectionEntryIDs;

        /// <summary>
        /// Both flags start false because they have no initializer.
        /// </summary>
        private bool flagDialog;
        private bool flagElledexContactsFind;

        /// <summary>
        /// These are private delegate fields, not C# events; each is null until a handler is
        /// assigned, and calling a null delegate throws NullReferenceException, so calls need a
        /// null check or ?.Invoke.
        /// </summary>
        private ElledexFindContactEventHandler ElledexFindContactEvent;
        private ElledexOpenContactEventHandler ElledexOpenContactEvent;
        private ElledexNewCallEventHandler ElledexNewCallEvent;
        private ElledexNewMailEventHandler ElledexNewMailEvent;
        private ElledexOpenTaskEventHandler ElledexOpenTaskEvent;

        /// <summary>
        /// The progress form reference is null until a form is created and assigned.
        /// </summary>
        [AccessedThroughProperty("frmProgressBar")]
        private ProgressForm _frmProgressBar;

        /// <summary>
        /// Holds one ElledexViewEventArgs instance; null until assigned.
        /// </summary>
        private ElledexViewEventArgs _ElledexViewEventArgsValue;

        /// <summary>
        /// Views.View is a nested type, so currentView and contactExportView are single views while
        /// viewsAllUsers and viewsUser are two separate Views instances.
        /// </summary>
        private Views.View currentView;
        private Views.View contactExportView;
        private Views viewsAllUsers;
        private Views viewsUser;
        /// <summary>
        /// A view name string, null until assigned.
        /// </summary>
        private string _LastCurrentViewName;
        /// <summary>
        /// Starts false; as a plain bool it keeps its value until code clears it again.
        /// </summary>
        private bool _DoNotResetFilterNextViewSet;
        private bool flagFirstActivate;
        private bool _IsEventRegistered;
        /// <summary>
        /// An enum field with no initializer starts at the enum's zero value, which need not be a
        /// named member.
        /// </summary>
        private ViewType _FormViewType;
        private MailMergeOptions _MailMergeOptions;

        /// <summary>
        /// The check mark selection helper is null until created.
        /// </summary>
        [AccessedThroughProperty("selection")]
        private GridCheckMarksSelection _selection;

        /// <summary>
        /// A CompositeDisposable disposes every disposable in it when it is disposed, and a
        /// disposable added after that is disposed at once. Being readonly with no initializer, it
        /// can only be set in a constructor.
        /// </summary>
        private readonly CompositeDisposable dispColl;

        /// <summary>
        /// Declared as object and starting at null, so it can hold any value; code reading it has
        /// to check the runtime type.
        /// </summary>
        object restoreGridControlSearchDone = null;

        private DateEditDueDateController _DueDateController;

        private bool isResizeRibbonItemsNeeded;

        /// <summary>
        /// Stores a TouchUIMode value; with no initializer it starts at the enum's zero value.
        /// </summary>
        private DevExpress.LookAndFeel.TouchUIMode lastTouchMode;

        private bool _FilterVorgangIDIsNull;

        private bool _IsShown;

        /// <summary>
        /// The explicit false is the same value a bool gets by default.
        /// </summary>
        bool dontSaveFormsettings = false;

        /// <summary>
        /// The contact properties helper is null until created.
        /// </summary>
        [AccessedThroughProperty("contactPropertiesChanger")]
        private ContactPropertiesHelper _contactPropertiesChanger;

        /// <summary>
        /// A plain bool flag; it gives no protection against access from several threads at once.
        /// </summary>
        bool isGridViewUpdating = false;

        /// <summary>
        /// Being const, this text can be used in switch case labels; changing it changes every
        /// comparison made against it.
        /// </summary>
        const string STR_ErweiterteSuche = "Erweiterte Suche";

        /// <summary>
        /// Readonly only stops the reference from being replaced after construction; the list's
        /// items can still be added and removed. It must be created in a constructor, or it stays
        /// null.
        /// </summary>
        readonly List<string> entryIDsToChange;

        /// <summary>
        /// The WindowsSearch field is null until an instance is assigned.
        /// </summary>
        [AccessedThroughProperty("search")]
        private WindowsSearch _search;

        // ReSharper disable once InconsistentNaming
        bool flagSearchComplete = true;
        // ReSharper disable once InconsistentNaming
        object flagfirstStartSearch = false;

        /// <summary>
        /// die Namen der Buttons in der Suchseite der Mainform
        /// </summary>
        const string txtbtnSearch1 = "Suche";
        /// <summary>
        /// Both button texts are const strings; a comparison with a caption only matches if the
        /// text is identical, case included.
        /// </summary>
        const string txtbtnSearch2 = "Abbruch";

        /// <summary>
        /// Null until assigned. With the default comparer, string keys are matched
        /// case-sensitively, so "a" and "A" are different entries.
        /// </summary>
        Dictionary<string, Icon> icons;

        /// <summary>
        /// Throttle&lt;Action&gt; is a generic type closed over Action; the field is null until
        /// assigned.
        /// </summary>
        [AccessedThroughProperty("throttlePreview")]
        private Throttle<Action> _throttlePreview;

        /// <summary>
        /// The mail merge form reference is null until a form is created and assigned.
        /// </summary>
        [AccessedThroughProperty("frmMailMerge")]
        private MailMergeForm _frmMailMerge;

        // Zur Vermeidung von Problemen beim Drag and Drop müssen bei Vertretungen die Pfadinformationen über ActivityEntryfilenames übergeben werden.
        List<string> filenamesDragAndDrop;
        /// <summary>
        /// Starts false; it holds the move-or-copy choice for a drag operation next to the file
        /// name list above.
        /// </summary>
        bool fileMoveDragAndDrop;

        // Bei verschieben von mehreren eMail Vertretungen muss das über den EntryID's erfolgen, die auserhalb des Drag and Drop Prozesses abgerufen werden müssen.
        List<string> entryIDsDragAndDrop;

        // True if form in addressbook selection mode
        private bool _AddressbookSelection;

        // Selected Oids from customer db
        private IEnumerable<int> _SelectedOids;

        // Selected Contact IDs from outlook
        private IEnumerable<string> _SelectedContactIDs;
        /// <summary>
        /// Unlike most control fields, this one has no AccessedThroughProperty attribute, so no
        /// property name is recorded for it.
        /// </summary>
        private DashboardControl DashboardControl1;
    }

}
