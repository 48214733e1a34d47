/*
 * Declares the contact form's fields: the ribbon, docking, layout, editor and data-binding
 * components, then hand-added flags and references that the form's methods read and set. Alongside
 * the editors are LayoutControlItem, EmptySpaceItem and SimpleSeparator fields for the layout, and
 * BindingSource fields for data and lookup lists. The filing-name methods share tmpFileAs and
 * cboFilled. FillFileAsComboxEdit sets both, and FileAsComboxEdit_Validated replaces tmpFileAs
 * with the typed text. FileAsAddItems changes the combo's text only while tmpFileAs is empty or
 * whitespace.
 */
using Elledex.Core;
using PGK.Extensions;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraBars.Docking;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraLayout;
using System.ComponentModel;
using DevExpress.XtraEditors.DXErrorProvider;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    [DesignerGenerated()]
    public partial class ContactForm : RibbonForm, IValidateChildrenWorkaround
    {
        /// <summary>
        /// Disposing a System.ComponentModel.Container disposes every component that was added to
        /// it, so non-visual components registered here share one lifetime with it.
        /// </summary>
        private IContainer components;
        /// <summary>
        /// A RibbonControl hosts pages, each page hosts groups, and the groups show links to bar
        /// items. A RibbonStatusBar is tied to a ribbon and shows items along the bottom of the
        /// form.
        /// </summary>
        private RibbonControl _RibbonControl1;
        private RibbonPage _RibbonPageContact;
        private RibbonPageGroup _RibbonPageGroupActions;
        private RibbonStatusBar _RibbonStatusBar;
        /// <summary>
        /// A DockManager owns dock panels. A DockPanel places its child controls in a
        /// ControlContainer, which is why each DockPanel field here is followed by a container
        /// field.
        /// </summary>
        private DockManager _DockManager1;
        private DockPanel _DockPanelLetterTitle;
        private ControlContainer _DockPanel1_Container;
        /// <summary>
        /// The letter fields come in sets by number. The 3 and 2 sets each declare a close combo, a
        /// title combo, a refresh button and a company-name memo. The unnumbered set declares its
        /// button and memo here, and its close and title combos further down as
        /// _LetterCloseComboBoxEdit and _LetterTitleComboBoxEdit.
        /// </summary>
        private GroupControl _gpBriefWeitere3;
        private ComboBoxEditMultiLine _LetterClose3ComboBoxEdit;
        private ComboBoxEditMultiLine _LetterTitle3ComboBoxEdit;
        private SimpleButton _btnRefreshCompanyNameTotal3;
        private MemoEdit _CompanyNameTotal3MemoEdit;
        private GroupControl _gpBriefStandard;
        private SimpleButton _btnRefreshCompanyNameTotal;
        private MemoEdit _CompanyNameTotalMemoEdit;
        private GroupControl _gpBriefWeitere2;
        private ComboBoxEditMultiLine _LetterClose2ComboBoxEdit;
        private ComboBoxEditMultiLine _LetterTitle2ComboBoxEdit;
        private SimpleButton _btnRefreshCompanyNameTotal2;
        private MemoEdit _CompanyNameTotal2MemoEdit;
        /// <summary>
        /// A LayoutControl sizes and places controls through LayoutControlItem entries arranged in
        /// LayoutControlGroup trees. The many LayoutControlItem fields below are such entries.
        /// </summary>
        private LayoutControl _ElledexItemFormLayoutControl;
        private TextEdit _OfficeTextEdit;
        private TextEdit _DepartmentTextEdit;
        private TextEdit _CompanyNameTextEdit;
        private TextEdit _MiddleNameTextEdit;
        private TextEdit _SpouseTextEdit;
        private TextEdit _LastNameTextEdit;
        private TextEdit _FirstNameTextEdit;
        private LayoutControlGroup _LayoutControlGroup1;
        private PictureEdit _PictureEdit1;
        private TextEdit _NickNameTextEdit;
        private TextEdit _CustomerIDTextEdit;
        private TextEdit _AssistantNameTextEdit;
        private TextEdit _AssistantTelephoneNumberTextEdit;
        private TextEdit _Business2TelephoneNumberTextEdit;
        private TextEdit _BusinessFaxNumberTextEdit;
        private TextEdit _BusinessTelephoneNumberTextEdit;
        private TextEdit _CallbackTelephoneNumberTextEdit;
        private TextEdit _CarTelephoneNumberTextEdit;
        private TextEdit _CompanyMainTelephoneNumberTextEdit;
        private TextEdit _Home2TelephoneNumberTextEdit;
        private TextEdit _HomeFaxNumberTextEdit;
        private TextEdit _HomeTelephoneNumberTextEdit;
        private TextEdit _ISDNNumberTextEdit;
        private TextEdit _MobileTelephoneNumberTextEdit;
        private TextEdit _OtherFaxNumberTextEdit;
        private TextEdit _OtherTelephoneNumberTextEdit;
        private TextEdit _PagerNumberTextEdit;
        private TextEdit _PrimaryTelephoneNumberTextEdit;
        private TextEdit _RadioTelephoneNumberTextEdit;
        private TextEdit _TelexNumberTextEdit;
        private TextEdit _TTYTDDTelephoneNumberTextEdit;
        private TextEdit _ManagerNameTextEdit;
        /// <summary>
        /// A DateEdit's EditValue can be null when no date is entered, so code that reads a
        /// birthday from it has to allow for that.
        /// </summary>
        private DateEdit _BirthdayDateEdit;
        /// <summary>
        /// A ComboBoxEdit accepts typed text that is not one of its Items, so its Text can differ
        /// from every listed choice.
        /// </summary>
        private ComboBoxEdit _FileAsComboxEdit;
        /// <summary>
        /// A BindingSource sits between a data object and the controls bound to it. Its Current
        /// item follows Position, so all controls bound through one source show the same record.
        /// </summary>
        private BindingSource _ContactItemBindingSource;
        private TextEdit _EmailAddressTextEdit2;
        private TextEdit _EmailAddressTextEdit1;
        private TextEdit _EmailAddressTextEdit;
        private TextEdit _WebPageTextEdit;
        private TextEdit _User4TextEdit;
        private TextEdit _User3TextEdit;
        private TextEdit _User2TextEdit;
        private TextEdit _User1TextEdit;
        private TextEdit _TerminFahrzeitTextEdit;
        private TextEdit _TerminKmTextEdit;
        private TextEdit _TerminKostenhTextEdit;
        private TextEdit _TerminKostenKmTextEdit;
        private TextEdit _TerminRabattTextEdit;
        /// <summary>
        /// A GridLookUpEdit drops down a grid to pick a value from. Of the eight AdrField editors,
        /// only AdrField1 has its popup GridView declared among these fields.
        /// </summary>
        private GridLookUpEdit _AdrField8GridLookUpEdit;
        private GridLookUpEdit _AdrField7GridLookUpEdit;
        private GridLookUpEdit _AdrField6GridLookUpEdit;
        private GridLookUpEdit _AdrField5GridLookUpEdit;
        private GridLookUpEdit _AdrField4GridLookUpEdit;
        private GridLookUpEdit _AdrField3GridLookUpEdit;
        private GridLookUpEdit _AdrField2GridLookUpEdit;
        private GridLookUpEdit _AdrField1GridLookUpEdit;
        private DevExpress.XtraGrid.Views.Grid.GridView _AdrField1GridLookUpEditView;
        /// <summary>
        /// The Zustaendig editor and the six Index editors are GridLookUpEdits, like the AdrField
        /// editors above.
        /// </summary>
        private GridLookUpEdit _AdrZustaendigGridLookUpEdit;
        private GridLookUpEdit _Index1GridLookUpEdit;
        private GridLookUpEdit _Index2GridLookUpEdit;
        private GridLookUpEdit _Index3GridLookUpEdit;
        private GridLookUpEdit _Index4GridLookUpEdit;
        private GridLookUpEdit _Index5GridLookUpEdit;
        private GridLookUpEdit _Index6GridLookUpEdit;
        /// <summary>
        /// A PopupMenu shows links to bar items as a drop-down or context menu. Because it holds
        /// links rather than the items themselves, one BarButtonItem can appear both on the ribbon
        /// and in a menu.
        /// </summary>
        private PopupMenu _PopupMenuSelectedAddress;
        /// <summary>
        /// A BarButtonItem reports clicks through ItemClick with ItemClickEventArgs, the signature
        /// the form's BarButtonItem…_ItemClick handlers use.
        /// </summary>
        private BarButtonItem _BarButtonItemSaveAndClose;
        private BarButtonItem _BarButtonItemDelete;
        private BarButtonItem _BarButtonItemNewAP;
        private BarButtonItem _BarButtonItemNewActivity;
        private BarButtonItem _BarButtonItemNewCall;
        private BarButtonItem _BarButtonItemWebsite;
        private BarButtonItem _BarButtonItemLandscape;
        private RibbonPageGroup _RibbonPageGroupCommunicate;
        private BarButtonItem _BarButtonItemShowOlContact;
        /// <summary>
        /// An AutoHideContainer holds dock panels that are collapsed against a form edge and slide
        /// out when the user points at their tab.
        /// </summary>
        private AutoHideContainer _hideContainerBottom;
        private SimpleButton _SimpleButtonNewText;
        private DockPanel _DockPanelTasksCompany;
        private ControlContainer _ControlContainer1;
        private BarButtonItem _BarButtonItemSave;
        private BarButtonItem _BarButtonItemNewMail;
        /// <summary>
        /// These are one BindingSource per lookup list. There are six Index sources, eight AdrField
        /// sources and one Zustaendig source, the same counts as the Index, AdrField and Zustaendig
        /// GridLookUpEdit fields above. MasterDataBindingSource sits among them.
        /// </summary>
        private BindingSource _Index1BindingSource;
        private BindingSource _MasterDataBindingSource;
        private BindingSource _Index2BindingSource;
        private BindingSource _Index3BindingSource;
        private BindingSource _Index4BindingSource;
        private BindingSource _Index5BindingSource;
        private BindingSource _Index6BindingSource;
        private BindingSource _AdrField7BindingSource;
        private BindingSource _AdrField6BindingSource;
        private BindingSource _AdrField5BindingSource;
        private BindingSource _AdrField4BindingSource;
        private BindingSource _AdrField8BindingSource;
        private BindingSource _AdrField3BindingSource;
        private BindingSource _AdrField2BindingSource;
        private BindingSource _AdrField1BindingSource;
        private BindingSource _ZustaendigBindingSource;
        private RibbonPage _RibbonPageActivityContact;
        private RibbonPageGroup _RibbonPageGroupActionActivityContact;
        private BarButtonItem _BarButtonItemApply;
        private BarButtonItem _BarButtonItemCancel;
        /// <summary>
        /// A RibbonPageCategory groups pages as contextual tabs under a shared caption, and its
        /// pages appear only while the category is visible.
        /// </summary>
        private RibbonPageCategory _RibbonPageCategoryActivityContact;
        private System.Windows.Forms.Button _cmdClose;
        /// <summary>
        /// A BarStaticItem shows text in a bar or status bar rather than acting as a command
        /// button.
        /// </summary>
        private BarStaticItem _BarStaticItemLizenz;
        private BarButtonItem _BarButtonItemNewAppointment;
        private PopupMenu _PopupMenuAppointment;
        private BarButtonItem _BarButtonItemNewMeetingRequest;
        /// <summary>
        /// These are the customize category, page and groups, with their design items. The form's
        /// design methods include ItemClick handlers named for PublishForm, CustomizeUndo and
        /// CustomizeOrgDesign.
        /// </summary>
        private RibbonPageCategory _RibbonPageCategoryCustomize;
        private RibbonPage _RibbonPageCustomize;
        private RibbonPageGroup _RibbonPageGroupcustomizeActions;
        private RibbonPageGroup _RibbonPageGroupForm;
        private BarButtonItem _BarButtonItemSaveAs;
        private BarButtonItem _BarButtonItemCustomizeClose;
        private BarButtonItem _BarButtonItemdesignForm;
        private BarButtonItem _BarButtonItemPublishForm;
        private BarButtonItem _BarButtonItemCustomizeUndo;
        private BarButtonItem _BarButtonItemCustomizeOrgDesign;
        /// <summary>
        /// This is a second dock panel with its own container, LayoutControl and root group,
        /// separate from the main ElledexItemFormLayoutControl.
        /// </summary>
        private DockPanel _DockPanelUserProperties;
        private ControlContainer _ControlContainer2;
        private LayoutControl _LayoutControlUserProperties;
        private LayoutControlGroup _LayoutControlGroupUserProperties;
        private AutoHideContainer _hideContainerRight;
        private LayoutControlItem _MiddleNameTextEdititem;
        private LayoutControlItem _SpouseTextEdititem;
        private LayoutControlGroup _LayoutControlGroupCompany;
        private LayoutControlItem _CompanyNameTextEdititem;
        private LayoutControlItem _DepartmentTextEdititem;
        private LayoutControlItem _OfficeTextEdititem;
        /// <summary>
        /// A TabbedControlGroup turns each child LayoutControlGroup into a tab page, and shows only
        /// the selected page's items.
        /// </summary>
        private TabbedControlGroup _TabbedControlGroupMain;
        private LayoutControlGroup _LayoutControlGroupDetails;
        private LayoutControlItem _LayoutControlItem9;
        private LayoutControlGroup _LayoutControlGroupVorbelegung;
        private LayoutControlItem _LayoutControlItemIndex1;
        private LayoutControlItem _LayoutControlItemIndex2;
        private LayoutControlItem _LayoutControlItemIndex3;
        private LayoutControlItem _LayoutControlItemIndex4;
        private LayoutControlItem _LayoutControlItemIndex5;
        private LayoutControlItem _LayoutControlItemIndex6;
        /// <summary>
        /// The identifier contains a non-ASCII letter, which C# allows; renaming it means changing
        /// every reference by hand.
        /// </summary>
        private LayoutControlItem _LayoutControlItemZuständig;
        /// <summary>
        /// An EmptySpaceItem reserves space in the layout and a SimpleSeparator draws a line.
        /// Neither hosts a control, so they only shape the arrangement.
        /// </summary>
        private EmptySpaceItem _item8;
        private LayoutControlItem _LayoutControlItemAdrUser4;
        private LayoutControlItem _LayoutControlItemAdrUser3;
        private LayoutControlItem _LayoutControlItem8;
        private LayoutControlItem _LayoutControlItemAdrUser1;
        private LayoutControlItem _LayoutControlItemAdrUser2;
        private LayoutControlItem _LayoutControlItemProfession;
        private LayoutControlItem _LayoutControlItem7;
        private LayoutControlItem _LayoutControlItemTitlePredicate;
        private LayoutControlItem _LayoutControlItem6;
        private LayoutControlItem _LayoutControlItemSuffix;
        private LayoutControlItem _LayoutControlItem5;
        private EmptySpaceItem _EmptySpaceItem5;
        private EmptySpaceItem _item0;
        private EmptySpaceItem _Leerraum;
        private SimpleSeparator _item1;
        private EmptySpaceItem _item2;
        private EmptySpaceItem _item4;
        private EmptySpaceItem _item6;
        private EmptySpaceItem _item7;
        private LayoutControlGroup _GroupControlAnsprechpartner;
        private LayoutControlItem _LayoutControlItemTitle;
        private LayoutControlItem _LayoutControlItemFirstName;
        private LayoutControlItem _LayoutControlItemLastName;
        private LayoutControlItem _LayoutControlItem13;
        private LayoutControlItem _LayoutControlItem17;
        private LayoutControlItem _LayoutControlItem19;
        private LayoutControlItem _LayoutControlItem21;
        private LayoutControlItem _LayoutControlItem31;
        private LayoutControlItem _LayoutControlItem32;
        private EmptySpaceItem _EmptySpaceItem3;
        private LayoutControlItem _LayoutControlItem11;
        private LayoutControlItem _LayoutControlItem12;
        private LayoutControlItem _LayoutControlItem33;
        private LayoutControlItem _LayoutControlItem51;
        private SimpleSeparator _SimpleSeparator2;
        private SimpleSeparator _SimpleSeparator3;
        private LayoutControlItem _LayoutControlItemTitleAcademic;
        private LayoutControlItem _LayoutControlItemJobTitle;
        private EmptySpaceItem _item10;
        private EmptySpaceItem _item9;
        private LayoutControlGroup _LayoutControlGroupPhoneDetails;
        private LayoutControlItem _LayoutControlItem24;
        private LayoutControlItem _LayoutControlItem20;
        private LayoutControlItem _LayoutControlItem23;
        private LayoutControlItem _LayoutControlItem29;
        private LayoutControlItem _LayoutControlItem28;
        private LayoutControlItem _LayoutControlItem22;
        private LayoutControlItem _LayoutControlItem15;
        private LayoutControlItem _LayoutControlItem26;
        private LayoutControlItem _LayoutControlItem27;
        private LayoutControlItem _LayoutControlItem30;
        private LayoutControlItem _LayoutControlItem25;
        private LayoutControlItem _LayoutControlItem16;
        private LayoutControlItem _LayoutControlItem18;
        private LayoutControlItem _LayoutControlItem14;
        private SimpleSeparator _item3;
        private SimpleSeparator _item5;
        private EmptySpaceItem _item11;
        private EmptySpaceItem _item12;
        private LayoutControlGroup _LayoutControlGroupAppointmentInfo;
        private LayoutControlItem _LayoutControlItem53;
        private LayoutControlItem _LayoutControlItem55;
        private LayoutControlItem _LayoutControlItem59;
        private LayoutControlItem _LayoutControlItem61;
        private LayoutControlItem _LayoutControlItem57;
        private LayoutControlItem _LayoutControlItem54;
        private EmptySpaceItem _EmptySpaceItem1;
        private SimpleSeparator _SimpleSeparator11;
        private EmptySpaceItem _item13;
        private LayoutControlItem _LayoutControlItemFileAs;
        private SimpleSeparator _SimpleSeparator5;
        private LayoutControlGroup _LayoutControlGroupBody;
        private EmptySpaceItem _EmptySpaceItem8;
        private LayoutControlItem _LayoutControlItemNewTextButton;
        private LayoutControlGroup _LayoutControlGroupAdrFields;
        private LayoutControlItem _LayoutControlItemAdrField2;
        private LayoutControlItem _LayoutControlItemAdrField1;
        private LayoutControlItem _LayoutControlItemAdrField3;
        private LayoutControlItem _LayoutControlItemAdrField4;
        private LayoutControlItem _LayoutControlItemAdrField7;
        private LayoutControlItem _LayoutControlItemAdrField6;
        private LayoutControlItem _LayoutControlItemAdrField5;
        private LayoutControlItem _LayoutControlItemAdrField8;
        private EmptySpaceItem _EmptySpaceItem2;
        private EmptySpaceItem _EmptySpaceItem4;
        /// <summary>
        /// It is declared as a LookUpEdit although its name says ComboBoxEdit. A LookUpEdit keeps
        /// the ValueMember value as EditValue while showing the DisplayMember text, so the value
        /// and the text can differ.
        /// </summary>
        private LookUpEdit _TerminTaetigkeitComboBoxEdit;
        private BindingSource _WorkingsBindingSource;
        private BarButtonItem _BarButtonItemResetWindow;
        /// <summary>
        /// A RichEditControl holds a formatted document. Reading its plain Text drops the
        /// formatting.
        /// </summary>
        private DevExpress.XtraRichEdit.RichEditControl _RichEditControlBody;
        private LayoutControlItem _LayoutControlItemBody;
        private CheckEdit _CopyBodyCheckEdit;
        private LayoutControlItem _LayoutControlItemCopyBody;
        private EmptySpaceItem _EmptySpaceItem7;
        private ApplicationMenu _ApplicationMenu1;
        private BarButtonItem _BarButtonItemPrint;
        private BarButtonItem _BarButtonItemDesignReport;
        private BarButtonItem _BarButtonItemExport;
        private PopupMenu _PopupMenuAdrFields;
        private BarButtonItem _BarButtonItemNewAdrField;
        private BarStaticItem _BarStaticItemErstelltAmVon;
        private BarStaticItem _BarStaticItemFolder;
        private BarButtonItem _BarButtonItemHistory;
        /// <summary>
        /// An ImageListBoxControl draws each item with an image chosen by index from an image list.
        /// </summary>
        private ImageListBoxControl _ImageListBoxControlAttachments;
        private LayoutControlItem _LayoutControlItemAttachments;
        private BarButtonItem _BarButtonItemEnableAutoTabOrder;
        private BarButtonItem _BarButtonItemUmsatz;
        private RibbonPageGroup _RibbonPageGroupUmsatz;
        /// <summary>
        /// These are six lookup lists for the six GridLookUpEdits that follow, each of which has
        /// its own GridView field. Four of those editors are named ComboBoxEdit but are declared as
        /// GridLookUpEdit.
        /// </summary>
        private BindingSource _SalutionsBindingSource;
        private BindingSource _JobTitleBindingSource;
        private BindingSource _TitelAcademicBindingSource;
        private BindingSource _ProfessionBindingSource;
        private BindingSource _TitlePredicateBindingSource;
        private BindingSource _SuffixBindingSource;
        private GridLookUpEdit _TitleAcademicGridLookUpEdit;
        private DevExpress.XtraGrid.Views.Grid.GridView _GridLookUpEdit1View;
        private GridLookUpEdit _TitleComboBoxEdit;
        private DevExpress.XtraGrid.Views.Grid.GridView _GridView1;
        private GridLookUpEdit _ProfessionComboBoxEdit;
        private DevExpress.XtraGrid.Views.Grid.GridView _GridView2;
        private GridLookUpEdit _TitlePredicateGridLookUpEdit;
        private DevExpress.XtraGrid.Views.Grid.GridView _GridView3;
        private GridLookUpEdit _SuffixComboBoxEdit;
        private DevExpress.XtraGrid.Views.Grid.GridView _GridView4;
        private GridLookUpEdit _JobTitleComboBoxEdit;
        private DevExpress.XtraGrid.Views.Grid.GridView _GridView5;
        private DockPanel _DockPanelCategories;
        private ControlContainer _ControlContainer3;
        private CategoriesControl _CategoriesControl1;
        private BarButtonItem _BarButtonItemGenerateFromClipboard;
        private BarButtonItem _BarButtonItemForwardAsVCard;
        private PopupMenuDailer _PopupMenuDailer1;
        private BarButtonItem _BarButtonItemNewDocument;
        private PopupMenuTemplates _PopupMenuTemplates1;
        private DockPanel _DockPanelContactLinks;
        private ControlContainer _ControlContainer5;
        private ContactLinkControl _ContactLinkControl1;
        /// <summary>
        /// DXValidationProvider keeps its rules per editor; a rule is checked only when Validate or
        /// ValidateControl runs, not as the user types.
        /// </summary>
        private DXValidationProvider _DxValidationProvider1;
        private TextEdit _HobbyTextEdit;
        private TextEdit _ReferredByTextEdit;
        private LayoutControlItem _LayoutControlItemReferredBy;
        private LayoutControlItem _LayoutControlItemHobby;
        private BarButtonItem _BarButtonItemLoadFormular;
        /// <summary>
        /// The address fields come in three kinds: business, home and other. Each kind has a
        /// CheckEdit, a ButtonEdit, and a LayoutControlItem for each of the two. A ButtonEdit is a
        /// text editor with embedded buttons. The three flagXAddressShown fields further down are
        /// named after the same kinds.
        /// </summary>
        private CheckEdit _CheckEditBusinessAdress;
        private CheckEdit _CheckEditHomeAdresss;
        private CheckEdit _CheckEditOtherAdress;
        private ButtonEdit _ButtonEditBusinessAdress;
        private ButtonEdit _ButtonEditHomeAdress;
        private ButtonEdit _ButtonEditOtherAdress;
        private LayoutControlGroup _LayoutControlGroupAddress;
        private LayoutControlItem _LayoutControlItemCheckBusiness;
        private LayoutControlItem _LayoutControlItemCheckPrivate;
        private LayoutControlItem _LayoutControlItemCheckOther;
        private LayoutControlItem _LayoutControlItemBusinessAddr;
        private LayoutControlItem _LayoutControlItemPrivateAddr;
        private LayoutControlItem _LayoutControlItemOthherAddr;
        /// <summary>
        /// These two popup menus and their items form a second set of drop-downs, besides the
        /// PopupMenus declared above.
        /// </summary>
        private PopupMenu _PopupMenuRefreshClipboard;
        private BarButtonItem _BarButtonItemGenerateFromClipboardOverwrite;
        private PopupMenu _PopupMenuSaveAndNewActivity;
        private BarButtonItem _BarButtonItemNewAppointmentWithBody;
        private ComboBoxEditMultiLine _LetterCloseComboBoxEdit;
        private ComboBoxEditMultiLine _LetterTitleComboBoxEdit;
        private BarButtonItem _BarButtonItemProcessStart;
        private RibbonPageGroup _RibbonPageGroupProcessStart;
        private BarButtonItem _BarButtonItemSupportanfrage;
        private BarButtonItem _BarButtonItemFernwartung;
        private BarButtonItem _BarButtonItemInfo;
        private BarButtonItem _BarButtonItemClose;
        private BarButtonItem _BarButtonItemShowMasterData;
        private BarButtonItem _BarButtonItemShowUserConfig;
        private BarButtonItem _BarButtonItemShowConfig;
        private BarButtonItem _BarButtonItemCheckUpdate;
        private BarButtonItem _BarButtonItemSupport;
        private PopupMenuOutlookFolderConfig _PopupMenuOutlookFolderConfigTasks;
        private NewItemController _NewTaskItemController;
        private BarButtonItem _BarButtonItemInfoDokument;
        private RibbonPageGroup _RibbonPageGroupDocs;
        private BarButtonItem _BarButtonItemForwardAsBusinessCard;
        private Elledex.VisualStudioHelper.ContainerFixComponent _ContainerFixComponent1;
        /// <summary>
        /// A DocumentManager shows one View at a time, so only one of the two views declared below
        /// is in effect at any moment.
        /// </summary>
        private DevExpress.XtraBars.Docking2010.DocumentManager _DocumentManager1;
        private DevExpress.XtraBars.Docking2010.Views.NoDocuments.NoDocumentsView _NoDocumentsView1;
        private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView _TabbedView1;
        private DockPanel _DockPanelTasksAp;
        private ControlContainer _ControlContainer4;
        private TaskViewControl _TaskViewAp;
        private TaskViewControl _TaskViewCompany;
        private TextEdit _TextEdit1;
        private LayoutControlItem _LayoutControlItem1;
        private CheckEdit _CheckEditTerminCreateReport;
        private LayoutControlItem _LayoutControlItemCreateAppointmentReport;
        private EmptySpaceItem _EmptySpaceItem6;
        /// <summary>
        /// An ImageCollection hands out images by index. Removing an image shifts the index of
        /// every image after it.
        /// </summary>
        private DevExpress.Utils.ImageCollection _ImageCollectionAttachments;
        private RibbonPageGroup _RibbonPageGroupMoveActivity;
        private BarButtonItem _BarButtonItemMoveContact;
        private PopupMenuOutlookFolderConfig _ArchiveMoveContactPopupMenu;
        private BarButtonItem _BarButtonItemAddCertificate;
        private PopupMenu _PopUpMenuCertificates;
        private BarButtonItem _BarButtonItemShowCertificates;
        private NewItemController _NewContactItemController;
        private PopupMenuOutlookFolderConfig _PopupMenuOutlookFolderConfigContacts;

        #region "Eigene Elemente"

        string _FormLayoutPath;

        /// <summary>
        /// Bool fields without an initializer start as false, and string and reference fields start
        /// as null, so these flags begin cleared.
        /// </summary>
        bool _IsCustomized;
        bool isNewContact;

        /// <summary>
        /// FillFileAsComboxEdit sets this to the single-line form of the stored FileAs, and
        /// FileAsComboxEdit_Validated replaces it with the combo's current text. While it is null,
        /// empty or whitespace, FileAsAddItems writes GetFileAs into the combo. Once the user's
        /// text is kept here, that text stays.
        /// </summary>
        string tmpFileAs;

        /// <summary>
        /// FillFileAsComboxEdit sets this to true at the end of a successful fill. From then on,
        /// FileAsComboxEdit_SelectedIndexChanged skips the fill and goes straight to SetFileAs. If
        /// FillFileAsComboxEdit returns early for an activity contact, the flag stays false.
        /// </summary>
        bool cboFilled;

        /// <summary>
        /// Readonly, so it can be assigned only in a field initializer or a constructor. Disposing
        /// a CompositeDisposable disposes every item it holds, and any item added after that is
        /// disposed at once.
        /// </summary>
        private readonly System.Reactive.Disposables.CompositeDisposable dispColl;
        #endregion

        bool _IsActivityContact;

        string _EntryID;

        private MapControl MapControl1;
		/// <summary>
		/// A CancellationTokenSource stays cancelled once cancelled and cannot be reset, so a new
		/// one is needed for each new run. It also owns a disposable handle.
		/// </summary>
		private System.Threading.CancellationTokenSource spellcheckerCTS;
        bool isOpendPopupMenuSaveAndNewActivity;

        bool doNotSetTitle;

        private Elledex.Core.Items.ContactItem __ContactItem;
        bool dontSaveFormsettings;
        bool touchChanged;
        bool flagShown;

        #region "TabOrder"
        bool flagSaveAndClose;
        /// <summary>
        /// Set explicitly to false, which is the same value the field would have without an
        /// initializer.
        /// </summary>
        bool flagAddValidationRule = false;

        #endregion

        /// <summary>
        /// Of the three address flags, only the business flag starts true; the home and other flags
        /// start false.
        /// </summary>
        bool flagBusinessAddressShown = true;
        bool changingAdressTXT;
        bool flagHomeAddressShown = false;
        bool flagOtherAddressShown = false;
        /// <summary>
        /// Null until assigned; this single editor reference is separate from the eight AdrField
        /// editors declared above.
        /// </summary>
        private GridLookUpEdit adrFieldControl;
        bool isTemplateActivated;
    }
}
