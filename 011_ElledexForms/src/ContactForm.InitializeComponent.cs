// The designer layout this class had no copy of: every control it declares, created, captioned and placed
// once (ribbon items in their page groups, each editor in its own layout item in the group its name belongs
// to, the side panels docked), and hooked to the handlers the class holds.
using Elledex.Core;
using PGK.Extensions;
namespace Elledex.Forms
{
    public partial class ContactForm
    {
        /// <summary>
        /// Context menu for the eight AdrField lookups; InitializeComponent attaches it to each of
        /// them through the ribbon manager's SetPopupContextMenu and fills it with the single "new
        /// master data entry" item. Unlike its neighbours it is an auto-property with no backing
        /// field.
        /// </summary>
        internal virtual DevExpress.XtraBars.PopupMenu PopupMenuIndexFields { get; set; }
        /// <summary>
        /// AddRibbonGroup and AddMenu add every item to this ribbon's Items collection.
        /// InitializeComponent therefore creates it among the first components, before any group or
        /// menu is built.
        /// </summary>
        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl1 { get => _RibbonControl1; set => _RibbonControl1 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageContact { get => _RibbonPageContact; set => _RibbonPageContact = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar { get => _RibbonStatusBar; set => _RibbonStatusBar = value; }
        internal virtual DevExpress.XtraBars.Docking.DockManager DockManager1 { get => _DockManager1; set => _DockManager1 = value; }
        internal virtual ComboBoxEditMultiLine LetterTitle3ComboBoxEdit { get => _LetterTitle3ComboBoxEdit; set => _LetterTitle3ComboBoxEdit = value; }
        internal virtual DevExpress.XtraEditors.SimpleButton btnRefreshCompanyNameTotal3 { get => _btnRefreshCompanyNameTotal3; set => _btnRefreshCompanyNameTotal3 = value; }
        internal virtual DevExpress.XtraEditors.SimpleButton btnRefreshCompanyNameTotal { get => _btnRefreshCompanyNameTotal; set => _btnRefreshCompanyNameTotal = value; }
        internal virtual DevExpress.XtraEditors.MemoEdit CompanyNameTotalMemoEdit { get => _CompanyNameTotalMemoEdit; set => _CompanyNameTotalMemoEdit = value; }
        internal virtual ComboBoxEditMultiLine LetterTitle2ComboBoxEdit { get => _LetterTitle2ComboBoxEdit; set => _LetterTitle2ComboBoxEdit = value; }
        internal virtual DevExpress.XtraEditors.SimpleButton btnRefreshCompanyNameTotal2 { get => _btnRefreshCompanyNameTotal2; set => _btnRefreshCompanyNameTotal2 = value; }
        /// <summary>
        /// Hosts every field editor. AddFields places items into its groups, GetItemByControl reads
        /// their captions back, and the close handlers pass it to RemoveHandlerGridLookUpEditView
        /// and AskForSaveFormDesign.
        /// </summary>
        internal virtual DevExpress.XtraLayout.LayoutControl ElledexItemFormLayoutControl { get => _ElledexItemFormLayoutControl; set => _ElledexItemFormLayoutControl = value; }
        internal virtual DevExpress.XtraEditors.TextEdit CompanyNameTextEdit { get => _CompanyNameTextEdit; set => _CompanyNameTextEdit = value; }
        internal virtual DevExpress.XtraEditors.TextEdit FirstNameTextEdit { get => _FirstNameTextEdit; set => _FirstNameTextEdit = value; }
        internal virtual DevExpress.XtraEditors.TextEdit Business2TelephoneNumberTextEdit { get => _Business2TelephoneNumberTextEdit; set => _Business2TelephoneNumberTextEdit = value; }
        internal virtual DevExpress.XtraEditors.TextEdit Home2TelephoneNumberTextEdit { get => _Home2TelephoneNumberTextEdit; set => _Home2TelephoneNumberTextEdit = value; }
        internal virtual DevExpress.XtraEditors.TextEdit PrimaryTelephoneNumberTextEdit { get => _PrimaryTelephoneNumberTextEdit; set => _PrimaryTelephoneNumberTextEdit = value; }
        /// <summary>
        /// The six index lookups sit in the "Vorbelegung" tab. Each one is bound to "Index.IndexN"
        /// on the contact and lists the master data member "IndexN".
        /// </summary>
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemIndex1 { get => _LayoutControlItemIndex1; set => _LayoutControlItemIndex1 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemIndex2 { get => _LayoutControlItemIndex2; set => _LayoutControlItemIndex2 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemIndex3 { get => _LayoutControlItemIndex3; set => _LayoutControlItemIndex3 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemIndex4 { get => _LayoutControlItemIndex4; set => _LayoutControlItemIndex4 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemIndex5 { get => _LayoutControlItemIndex5; set => _LayoutControlItemIndex5 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemIndex6 { get => _LayoutControlItemIndex6; set => _LayoutControlItemIndex6 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrUser4 { get => _LayoutControlItemAdrUser4; set => _LayoutControlItemAdrUser4 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrUser3 { get => _LayoutControlItemAdrUser3; set => _LayoutControlItemAdrUser3 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrUser1 { get => _LayoutControlItemAdrUser1; set => _LayoutControlItemAdrUser1 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrUser2 { get => _LayoutControlItemAdrUser2; set => _LayoutControlItemAdrUser2 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroupBody { get => _LayoutControlGroupBody; set => _LayoutControlGroupBody = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrField2 { get => _LayoutControlItemAdrField2; set => _LayoutControlItemAdrField2 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrField1 { get => _LayoutControlItemAdrField1; set => _LayoutControlItemAdrField1 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrField3 { get => _LayoutControlItemAdrField3; set => _LayoutControlItemAdrField3 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrField4 { get => _LayoutControlItemAdrField4; set => _LayoutControlItemAdrField4 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrField7 { get => _LayoutControlItemAdrField7; set => _LayoutControlItemAdrField7 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrField6 { get => _LayoutControlItemAdrField6; set => _LayoutControlItemAdrField6 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrField5 { get => _LayoutControlItemAdrField5; set => _LayoutControlItemAdrField5 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAdrField8 { get => _LayoutControlItemAdrField8; set => _LayoutControlItemAdrField8 = value; }
        /// <summary>
        /// The notes editor. Both clipboard handlers insert their leftover text at its document
        /// start, so it appears above any existing notes.
        /// </summary>
        internal virtual DevExpress.XtraRichEdit.RichEditControl RichEditControlBody { get => _RichEditControlBody; set => _RichEditControlBody = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemBody { get => _LayoutControlItemBody; set => _LayoutControlItemBody = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemNewAdrField { get => _BarButtonItemNewAdrField; set => _BarButtonItemNewAdrField = value; }
        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItemErstelltAmVon { get => _BarStaticItemErstelltAmVon; set => _BarStaticItemErstelltAmVon = value; }
        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItemFolder { get => _BarStaticItemFolder; set => _BarStaticItemFolder = value; }
        internal virtual DevExpress.XtraEditors.ImageListBoxControl ImageListBoxControlAttachments { get => _ImageListBoxControlAttachments; set => _ImageListBoxControlAttachments = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemAttachments { get => _LayoutControlItemAttachments; set => _LayoutControlItemAttachments = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemEnableAutoTabOrder { get => _BarButtonItemEnableAutoTabOrder; set => _BarButtonItemEnableAutoTabOrder = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemUmsatz { get => _BarButtonItemUmsatz; set => _BarButtonItemUmsatz = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupUmsatz { get => _RibbonPageGroupUmsatz; set => _RibbonPageGroupUmsatz = value; }
        internal virtual ComboBoxEditMultiLine LetterCloseComboBoxEdit { get => _LetterCloseComboBoxEdit; set => _LetterCloseComboBoxEdit = value; }
        internal virtual ComboBoxEditMultiLine LetterTitleComboBoxEdit { get => _LetterTitleComboBoxEdit; set => _LetterTitleComboBoxEdit = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemProcessStart { get => _BarButtonItemProcessStart; set => _BarButtonItemProcessStart = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupProcessStart { get => _RibbonPageGroupProcessStart; set => _RibbonPageGroupProcessStart = value; }
        /// <summary>
        /// Gets BarButtonItemNewActivity as its split button and the tasks folder popup as its
        /// menu. BarButtonItemNewAP is wired the same way through NewContactItemController.
        /// </summary>
        internal virtual NewItemController NewTaskItemController { get => _NewTaskItemController; set => _NewTaskItemController = value; }
        internal virtual DevExpress.XtraBars.Docking.DockPanel DockPanelTasksAp { get => _DockPanelTasksAp; set => _DockPanelTasksAp = value; }
        internal virtual TaskViewControl TaskViewAp { get => _TaskViewAp; set => _TaskViewAp = value; }
        internal virtual TaskViewControl TaskViewCompany { get => _TaskViewCompany; set => _TaskViewCompany = value; }
        internal virtual DevExpress.Utils.ImageCollection ImageCollectionAttachments { get => _ImageCollectionAttachments; set => _ImageCollectionAttachments = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupMoveActivity { get => _RibbonPageGroupMoveActivity; set => _RibbonPageGroupMoveActivity = value; }
        /// <summary>
        /// Drop-down for _BarButtonItemMoveContact. AddMenu is called for it with no items, and the
        /// ribbon group holding the button starts hidden.
        /// </summary>
        internal virtual PopupMenuOutlookFolderConfig ArchiveMoveContactPopupMenu { get => _ArchiveMoveContactPopupMenu; set => _ArchiveMoveContactPopupMenu = value; }
        internal virtual NewItemController NewContactItemController { get => _NewContactItemController; set => _NewContactItemController = value; }

        /// <summary>
        /// Every component is constructed before any of them is configured, because the ribbon,
        /// dock and layout helpers refer to each other's instances. Editors are bound to EditValue
        /// with OnPropertyChanged, so the contact changes as the user types. A dotted member is
        /// split and bound through one shared source per part. For example,
        /// "ContactTelephonePhoneNumbers.MobileTelephoneNumber" splits into two pieces. The first
        /// phone editor creates a source over PartOfContact("ContactTelephonePhoneNumbers") and
        /// binds "MobileTelephoneNumber", and later phone editors reuse that dictionary entry.
        /// Undotted members bind straight to ContactItemBindingSource. FollowContact re-points each
        /// part's source whenever the contact source changes its data source or list.
        /// </summary>
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            BarButtonItemShowOlContact = new DevExpress.XtraBars.BarButtonItem();
            hideContainerBottom = new DevExpress.XtraBars.Docking.AutoHideContainer();
            SimpleButtonNewText = new DevExpress.XtraEditors.SimpleButton();
            DockPanelTasksCompany = new DevExpress.XtraBars.Docking.DockPanel();
            ControlContainer1 = new DevExpress.XtraBars.Docking.ControlContainer();
            BarButtonItemSave = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemNewMail = new DevExpress.XtraBars.BarButtonItem();
            Index1BindingSource = new System.Windows.Forms.BindingSource();
            MasterDataBindingSource = new System.Windows.Forms.BindingSource();
            Index2BindingSource = new System.Windows.Forms.BindingSource();
            Index3BindingSource = new System.Windows.Forms.BindingSource();
            Index4BindingSource = new System.Windows.Forms.BindingSource();
            Index5BindingSource = new System.Windows.Forms.BindingSource();
            Index6BindingSource = new System.Windows.Forms.BindingSource();
            AdrField7BindingSource = new System.Windows.Forms.BindingSource();
            AdrField6BindingSource = new System.Windows.Forms.BindingSource();
            AdrField5BindingSource = new System.Windows.Forms.BindingSource();
            AdrField4BindingSource = new System.Windows.Forms.BindingSource();
            AdrField8BindingSource = new System.Windows.Forms.BindingSource();
            AdrField3BindingSource = new System.Windows.Forms.BindingSource();
            AdrField2BindingSource = new System.Windows.Forms.BindingSource();
            AdrField1BindingSource = new System.Windows.Forms.BindingSource();
            ZustaendigBindingSource = new System.Windows.Forms.BindingSource();
            RibbonPageActivityContact = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroupActionActivityContact = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            BarButtonItemApply = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemCancel = new DevExpress.XtraBars.BarButtonItem();
            RibbonPageCategoryActivityContact = new DevExpress.XtraBars.Ribbon.RibbonPageCategory();
            cmdClose = new System.Windows.Forms.Button();
            BarStaticItemLizenz = new DevExpress.XtraBars.BarStaticItem();
            BarButtonItemNewAppointment = new DevExpress.XtraBars.BarButtonItem();
            PopupMenuAppointment = new DevExpress.XtraBars.PopupMenu();
            BarButtonItemNewMeetingRequest = new DevExpress.XtraBars.BarButtonItem();
            RibbonPageCategoryCustomize = new DevExpress.XtraBars.Ribbon.RibbonPageCategory();
            RibbonPageCustomize = new DevExpress.XtraBars.Ribbon.RibbonPage();
            RibbonPageGroupcustomizeActions = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonPageGroupForm = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            BarButtonItemSaveAs = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemCustomizeClose = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemdesignForm = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemPublishForm = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemCustomizeUndo = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemCustomizeOrgDesign = new DevExpress.XtraBars.BarButtonItem();
            DockPanelUserProperties = new DevExpress.XtraBars.Docking.DockPanel();
            ControlContainer2 = new DevExpress.XtraBars.Docking.ControlContainer();
            LayoutControlUserProperties = new DevExpress.XtraLayout.LayoutControl();
            LayoutControlGroupUserProperties = new DevExpress.XtraLayout.LayoutControlGroup();
            hideContainerRight = new DevExpress.XtraBars.Docking.AutoHideContainer();
            MiddleNameTextEdititem = new DevExpress.XtraLayout.LayoutControlItem();
            SpouseTextEdititem = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlGroupCompany = new DevExpress.XtraLayout.LayoutControlGroup();
            CompanyNameTextEdititem = new DevExpress.XtraLayout.LayoutControlItem();
            DepartmentTextEdititem = new DevExpress.XtraLayout.LayoutControlItem();
            RibbonControl1 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            RibbonPageContact = new DevExpress.XtraBars.Ribbon.RibbonPage();
            _RibbonPageGroupActions = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            RibbonStatusBar = new DevExpress.XtraBars.Ribbon.RibbonStatusBar();
            DockManager1 = new DevExpress.XtraBars.Docking.DockManager();
            _DockPanelLetterTitle = new DevExpress.XtraBars.Docking.DockPanel();
            _DockPanel1_Container = new DevExpress.XtraBars.Docking.ControlContainer();
            _gpBriefWeitere3 = new DevExpress.XtraEditors.GroupControl();
            btnRefreshCompanyNameTotal3 = new DevExpress.XtraEditors.SimpleButton();
            _CompanyNameTotal3MemoEdit = new DevExpress.XtraEditors.MemoEdit();
            _gpBriefStandard = new DevExpress.XtraEditors.GroupControl();
            btnRefreshCompanyNameTotal = new DevExpress.XtraEditors.SimpleButton();
            CompanyNameTotalMemoEdit = new DevExpress.XtraEditors.MemoEdit();
            LetterTitleComboBoxEdit = new ComboBoxEditMultiLine();
            LetterTitle2ComboBoxEdit = new ComboBoxEditMultiLine();
            LetterTitle3ComboBoxEdit = new ComboBoxEditMultiLine();
            LetterCloseComboBoxEdit = new ComboBoxEditMultiLine();
            _gpBriefWeitere2 = new DevExpress.XtraEditors.GroupControl();
            btnRefreshCompanyNameTotal2 = new DevExpress.XtraEditors.SimpleButton();
            _CompanyNameTotal2MemoEdit = new DevExpress.XtraEditors.MemoEdit();
            ElledexItemFormLayoutControl = new DevExpress.XtraLayout.LayoutControl();
            _OfficeTextEdit = new DevExpress.XtraEditors.TextEdit();
            _DepartmentTextEdit = new DevExpress.XtraEditors.TextEdit();
            CompanyNameTextEdit = new DevExpress.XtraEditors.TextEdit();
            _MiddleNameTextEdit = new DevExpress.XtraEditors.TextEdit();
            _SpouseTextEdit = new DevExpress.XtraEditors.TextEdit();
            _LastNameTextEdit = new DevExpress.XtraEditors.TextEdit();
            FirstNameTextEdit = new DevExpress.XtraEditors.TextEdit();
            _LayoutControlGroup1 = new DevExpress.XtraLayout.LayoutControlGroup();
            _PictureEdit1 = new DevExpress.XtraEditors.PictureEdit();
            _NickNameTextEdit = new DevExpress.XtraEditors.TextEdit();
            _CustomerIDTextEdit = new DevExpress.XtraEditors.TextEdit();
            _AssistantNameTextEdit = new DevExpress.XtraEditors.TextEdit();
            _AssistantTelephoneNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            Business2TelephoneNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            _BusinessFaxNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            _BusinessTelephoneNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            _CallbackTelephoneNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            _CarTelephoneNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            _CompanyMainTelephoneNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            Home2TelephoneNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            _HomeFaxNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            _HomeTelephoneNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            _ISDNNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            _MobileTelephoneNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            _OtherFaxNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            _OtherTelephoneNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            _PagerNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            PrimaryTelephoneNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            RadioTelephoneNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            TelexNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            TTYTDDTelephoneNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            ManagerNameTextEdit = new DevExpress.XtraEditors.TextEdit();
            BirthdayDateEdit = new DevExpress.XtraEditors.DateEdit();
            FileAsComboxEdit = new DevExpress.XtraEditors.ComboBoxEdit();
            ContactItemBindingSource = new System.Windows.Forms.BindingSource();
            EmailAddressTextEdit2 = new DevExpress.XtraEditors.TextEdit();
            EmailAddressTextEdit1 = new DevExpress.XtraEditors.TextEdit();
            EmailAddressTextEdit = new DevExpress.XtraEditors.TextEdit();
            WebPageTextEdit = new DevExpress.XtraEditors.TextEdit();
            User4TextEdit = new DevExpress.XtraEditors.TextEdit();
            User3TextEdit = new DevExpress.XtraEditors.TextEdit();
            User2TextEdit = new DevExpress.XtraEditors.TextEdit();
            User1TextEdit = new DevExpress.XtraEditors.TextEdit();
            TerminFahrzeitTextEdit = new DevExpress.XtraEditors.TextEdit();
            TerminKmTextEdit = new DevExpress.XtraEditors.TextEdit();
            TerminKostenhTextEdit = new DevExpress.XtraEditors.TextEdit();
            TerminKostenKmTextEdit = new DevExpress.XtraEditors.TextEdit();
            TerminRabattTextEdit = new DevExpress.XtraEditors.TextEdit();
            AdrField8GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            AdrField7GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            AdrField6GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            AdrField5GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            AdrField4GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            AdrField3GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            AdrField2GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            AdrField1GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            AdrField1GridLookUpEditView = new DevExpress.XtraGrid.Views.Grid.GridView();
            AdrZustaendigGridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            Index1GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            Index2GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            Index3GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            Index4GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            Index5GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            Index6GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            PopupMenuSelectedAddress = new DevExpress.XtraBars.PopupMenu();
            BarButtonItemSaveAndClose = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemDelete = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemNewAP = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemNewActivity = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemNewCall = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemWebsite = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemLandscape = new DevExpress.XtraBars.BarButtonItem();
            RibbonPageGroupCommunicate = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            _OfficeTextEdititem = new DevExpress.XtraLayout.LayoutControlItem();
            _TabbedControlGroupMain = new DevExpress.XtraLayout.TabbedControlGroup();
            _LayoutControlGroupDetails = new DevExpress.XtraLayout.LayoutControlGroup();
            _LayoutControlItem9 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlGroupVorbelegung = new DevExpress.XtraLayout.LayoutControlGroup();
            LayoutControlItemIndex1 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemIndex2 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemIndex3 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemIndex4 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemIndex5 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemIndex6 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItemZuständig = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrUser4 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrUser3 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem8 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrUser1 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrUser2 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItemProfession = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem7 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItemTitlePredicate = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem6 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItemSuffix = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem5 = new DevExpress.XtraLayout.LayoutControlItem();
            _GroupControlAnsprechpartner = new DevExpress.XtraLayout.LayoutControlGroup();
            _LayoutControlItemTitle = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItemFirstName = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItemLastName = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem13 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem17 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem19 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem21 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem31 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem32 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem11 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem12 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem33 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem51 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItemTitleAcademic = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItemJobTitle = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlGroupPhoneDetails = new DevExpress.XtraLayout.LayoutControlGroup();
            _LayoutControlItem24 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem20 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem23 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem29 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem28 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem22 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem15 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem26 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem27 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem30 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem25 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem16 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem18 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem14 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlGroupAppointmentInfo = new DevExpress.XtraLayout.LayoutControlGroup();
            _LayoutControlItem53 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem55 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem59 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem61 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem57 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem54 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItemFileAs = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlGroupBody = new DevExpress.XtraLayout.LayoutControlGroup();
            _LayoutControlItemNewTextButton = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlGroupAdrFields = new DevExpress.XtraLayout.LayoutControlGroup();
            LayoutControlItemAdrField2 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrField1 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrField3 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrField4 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrField7 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrField6 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrField5 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemAdrField8 = new DevExpress.XtraLayout.LayoutControlItem();
            _TerminTaetigkeitComboBoxEdit = new DevExpress.XtraEditors.LookUpEdit();
            _WorkingsBindingSource = new System.Windows.Forms.BindingSource();
            _BarButtonItemResetWindow = new DevExpress.XtraBars.BarButtonItem();
            RichEditControlBody = new DevExpress.XtraRichEdit.RichEditControl();
            LayoutControlItemBody = new DevExpress.XtraLayout.LayoutControlItem();
            _CopyBodyCheckEdit = new DevExpress.XtraEditors.CheckEdit();
            _LayoutControlItemCopyBody = new DevExpress.XtraLayout.LayoutControlItem();
            _ApplicationMenu1 = new DevExpress.XtraBars.Ribbon.ApplicationMenu();
            _BarButtonItemPrint = new DevExpress.XtraBars.BarButtonItem();
            _BarButtonItemDesignReport = new DevExpress.XtraBars.BarButtonItem();
            _BarButtonItemExport = new DevExpress.XtraBars.BarButtonItem();
            _PopupMenuAdrFields = new DevExpress.XtraBars.PopupMenu();
            BarButtonItemNewAdrField = new DevExpress.XtraBars.BarButtonItem();
            BarStaticItemErstelltAmVon = new DevExpress.XtraBars.BarStaticItem();
            BarStaticItemFolder = new DevExpress.XtraBars.BarStaticItem();
            _BarButtonItemHistory = new DevExpress.XtraBars.BarButtonItem();
            ImageListBoxControlAttachments = new DevExpress.XtraEditors.ImageListBoxControl();
            LayoutControlItemAttachments = new DevExpress.XtraLayout.LayoutControlItem();
            BarButtonItemEnableAutoTabOrder = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemUmsatz = new DevExpress.XtraBars.BarButtonItem();
            RibbonPageGroupUmsatz = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            _SalutionsBindingSource = new System.Windows.Forms.BindingSource();
            JobTitleBindingSource = new System.Windows.Forms.BindingSource();
            TitelAcademicBindingSource = new System.Windows.Forms.BindingSource();
            ProfessionBindingSource = new System.Windows.Forms.BindingSource();
            TitlePredicateBindingSource = new System.Windows.Forms.BindingSource();
            SuffixBindingSource = new System.Windows.Forms.BindingSource();
            TitleAcademicGridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            GridLookUpEdit1View = new DevExpress.XtraGrid.Views.Grid.GridView();
            TitleComboBoxEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            GridView1 = new DevExpress.XtraGrid.Views.Grid.GridView();
            ProfessionComboBoxEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            GridView2 = new DevExpress.XtraGrid.Views.Grid.GridView();
            TitlePredicateGridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            GridView3 = new DevExpress.XtraGrid.Views.Grid.GridView();
            SuffixComboBoxEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            GridView4 = new DevExpress.XtraGrid.Views.Grid.GridView();
            JobTitleComboBoxEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            GridView5 = new DevExpress.XtraGrid.Views.Grid.GridView();
            DockPanelCategories = new DevExpress.XtraBars.Docking.DockPanel();
            ControlContainer3 = new DevExpress.XtraBars.Docking.ControlContainer();
            CategoriesControl1 = new Elledex.Forms.CategoriesControl();
            BarButtonItemGenerateFromClipboard = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemForwardAsVCard = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemNewDocument = new DevExpress.XtraBars.BarButtonItem();
            DockPanelContactLinks = new DevExpress.XtraBars.Docking.DockPanel();
            ControlContainer5 = new DevExpress.XtraBars.Docking.ControlContainer();
            ContactLinkControl1 = new Elledex.Forms.ContactLinkControl();
            DxValidationProvider1 = new DevExpress.XtraEditors.DXErrorProvider.DXValidationProvider();
            HobbyTextEdit = new DevExpress.XtraEditors.TextEdit();
            ReferredByTextEdit = new DevExpress.XtraEditors.TextEdit();
            LayoutControlItemReferredBy = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemHobby = new DevExpress.XtraLayout.LayoutControlItem();
            BarButtonItemLoadFormular = new DevExpress.XtraBars.BarButtonItem();
            CheckEditBusinessAdress = new DevExpress.XtraEditors.CheckEdit();
            CheckEditHomeAdresss = new DevExpress.XtraEditors.CheckEdit();
            CheckEditOtherAdress = new DevExpress.XtraEditors.CheckEdit();
            ButtonEditBusinessAdress = new DevExpress.XtraEditors.ButtonEdit();
            ButtonEditHomeAdress = new DevExpress.XtraEditors.ButtonEdit();
            ButtonEditOtherAdress = new DevExpress.XtraEditors.ButtonEdit();
            LayoutControlGroupAddress = new DevExpress.XtraLayout.LayoutControlGroup();
            LayoutControlItemCheckBusiness = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemCheckPrivate = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemCheckOther = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemBusinessAddr = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemPrivateAddr = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemOthherAddr = new DevExpress.XtraLayout.LayoutControlItem();
            PopupMenuRefreshClipboard = new DevExpress.XtraBars.PopupMenu();
            BarButtonItemGenerateFromClipboardOverwrite = new DevExpress.XtraBars.BarButtonItem();
            PopupMenuSaveAndNewActivity = new DevExpress.XtraBars.PopupMenu();
            _BarButtonItemNewAppointmentWithBody = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemProcessStart = new DevExpress.XtraBars.BarButtonItem();
            RibbonPageGroupProcessStart = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            _BarButtonItemSupportanfrage = new DevExpress.XtraBars.BarButtonItem();
            _BarButtonItemFernwartung = new DevExpress.XtraBars.BarButtonItem();
            _BarButtonItemInfo = new DevExpress.XtraBars.BarButtonItem();
            _BarButtonItemClose = new DevExpress.XtraBars.BarButtonItem();
            _BarButtonItemShowMasterData = new DevExpress.XtraBars.BarButtonItem();
            _BarButtonItemShowUserConfig = new DevExpress.XtraBars.BarButtonItem();
            _BarButtonItemShowConfig = new DevExpress.XtraBars.BarButtonItem();
            _BarButtonItemCheckUpdate = new DevExpress.XtraBars.BarButtonItem();
            _BarButtonItemSupport = new DevExpress.XtraBars.BarButtonItem();
            _PopupMenuOutlookFolderConfigTasks = new PopupMenuOutlookFolderConfig();
            NewTaskItemController = new NewItemController();
            _BarButtonItemInfoDokument = new DevExpress.XtraBars.BarButtonItem();
            _RibbonPageGroupDocs = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            _BarButtonItemForwardAsBusinessCard = new DevExpress.XtraBars.BarButtonItem();
            _ContainerFixComponent1 = new Elledex.VisualStudioHelper.ContainerFixComponent();
            _DocumentManager1 = new DevExpress.XtraBars.Docking2010.DocumentManager();
            _NoDocumentsView1 = new DevExpress.XtraBars.Docking2010.Views.NoDocuments.NoDocumentsView();
            _TabbedView1 = new DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView();
            DockPanelTasksAp = new DevExpress.XtraBars.Docking.DockPanel();
            _ControlContainer4 = new DevExpress.XtraBars.Docking.ControlContainer();
            TaskViewAp = new TaskViewControl();
            TaskViewCompany = new TaskViewControl();
            _CheckEditTerminCreateReport = new DevExpress.XtraEditors.CheckEdit();
            _LayoutControlItemCreateAppointmentReport = new DevExpress.XtraLayout.LayoutControlItem();
            ImageCollectionAttachments = new DevExpress.Utils.ImageCollection();
            RibbonPageGroupMoveActivity = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            _BarButtonItemMoveContact = new DevExpress.XtraBars.BarButtonItem();
            ArchiveMoveContactPopupMenu = new PopupMenuOutlookFolderConfig();
            _BarButtonItemAddCertificate = new DevExpress.XtraBars.BarButtonItem();
            _PopUpMenuCertificates = new DevExpress.XtraBars.PopupMenu();
            _BarButtonItemShowCertificates = new DevExpress.XtraBars.BarButtonItem();
            NewContactItemController = new NewItemController();
            _PopupMenuOutlookFolderConfigContacts = new PopupMenuOutlookFolderConfig();
            PopupMenuIndexFields = new DevExpress.XtraBars.PopupMenu();

            // Ribbon: the contact's page with its groups, the customizing page (shown when the form is opened to
            // design it) and the activity contact's page, each item captioned.
            Controls.Add(RibbonControl1);
            Ribbon = RibbonControl1;
            RibbonControl1.Pages.Add(RibbonPageContact);
            RibbonPageContact.Text = "Kontakt";
            RibbonControl1.PageCategories.Add(RibbonPageCategoryCustomize);
            RibbonPageCategoryCustomize.Text = "Formular anpassen";
            RibbonPageCategoryCustomize.Visible = false;
            RibbonPageCategoryCustomize.Pages.Add(RibbonPageCustomize);
            RibbonPageCustomize.Text = "Anpassen";
            RibbonControl1.PageCategories.Add(RibbonPageCategoryActivityContact);
            RibbonPageCategoryActivityContact.Text = "Kontakt des Vorgangs";
            RibbonPageCategoryActivityContact.Visible = false;
            RibbonPageCategoryActivityContact.Pages.Add(RibbonPageActivityContact);
            RibbonPageActivityContact.Text = "Kontakt des Vorgangs";
            AddRibbonGroup(RibbonPageActivityContact, RibbonPageGroupActionActivityContact, "Aktionen",
                (BarButtonItemApply, "Übernehmen"), (BarButtonItemCancel, "Abbrechen"));
            AddRibbonGroup(RibbonPageCustomize, RibbonPageGroupcustomizeActions, "Aktionen",
                (BarButtonItemCustomizeClose, "Schließen"), (BarButtonItemCustomizeUndo, "Rückgängig"),
                (BarButtonItemCustomizeOrgDesign, "Originalformular"));
            AddRibbonGroup(RibbonPageCustomize, RibbonPageGroupForm, "Formular",
                (BarButtonItemdesignForm, "Formular entwerfen"), (BarButtonItemEnableAutoTabOrder, "Automatische Tab-Reihenfolge"),
                (BarButtonItemSaveAs, "Speichern unter"), (BarButtonItemLoadFormular, "Formular laden"),
                (BarButtonItemPublishForm, "Veröffentlichen"));
            BarButtonItemdesignForm.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check;
            BarButtonItemEnableAutoTabOrder.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check;
            AddRibbonGroup(RibbonPageContact, _RibbonPageGroupActions, "Aktionen",
                (BarButtonItemSaveAndClose, "Speichern und Schließen"), (BarButtonItemSave, "Speichern"),
                (BarButtonItemDelete, "Löschen"), (BarButtonItemShowOlContact, "In Outlook öffnen"),
                (_BarButtonItemHistory, "Historie"));
            AddRibbonGroup(RibbonPageContact, RibbonPageGroupCommunicate, "Neu",
                (BarButtonItemNewAP, "Neuer Ansprechpartner"), (BarButtonItemNewActivity, "Vorgang zum Kontakt erstellen"),
                (BarButtonItemNewMail, "E-Mail"), (BarButtonItemNewAppointment, "Termin"),
                (BarButtonItemNewMeetingRequest, "Besprechung"), (BarButtonItemNewCall, "Anrufen"),
                (BarButtonItemNewDocument, "Dokument"));
            AddRibbonGroup(RibbonPageContact, _RibbonPageGroupDocs, "Weitere",
                (BarButtonItemGenerateFromClipboard, "Aus Zwischenablage"), (_BarButtonItemForwardAsBusinessCard, "Als Visitenkarte senden"),
                (BarButtonItemForwardAsVCard, "Als vCard senden"), (_BarButtonItemInfoDokument, "Infodokumente"),
                (_BarButtonItemShowCertificates, "Zertifikate"), (BarButtonItemWebsite, "Webseite"),
                (BarButtonItemLandscape, "Karte"));
            AddRibbonGroup(RibbonPageContact, RibbonPageGroupUmsatz, "Umsatz", (BarButtonItemUmsatz, "Umsatz"));
            AddRibbonGroup(RibbonPageContact, RibbonPageGroupProcessStart, "Ausführen", (BarButtonItemProcessStart, "Ausführen"));
            AddRibbonGroup(RibbonPageContact, RibbonPageGroupMoveActivity, "Verschieben", (_BarButtonItemMoveContact, "Kontakt verschieben"));
            RibbonPageGroupMoveActivity.Visible = false;
            // Items whose job nothing in the form does: kept, captioned, not shown.
            foreach (var idle in new DevExpress.XtraBars.BarItem[] { BarButtonItemNewMeetingRequest, BarButtonItemNewCall, BarButtonItemNewDocument, BarButtonItemWebsite, BarButtonItemLandscape, BarButtonItemCancel, _BarButtonItemSupport })
                idle.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            // Drop-downs: the folders for a new contact person or activity, the appointment with the notes,
            // the clipboard's overwriting variant, adding a certificate, the folders to move the contact to.
            NewContactItemController.SplittButton = BarButtonItemNewAP;
            NewContactItemController.PopupMenu = _PopupMenuOutlookFolderConfigContacts;
            NewTaskItemController.SplittButton = BarButtonItemNewActivity;
            NewTaskItemController.PopupMenu = _PopupMenuOutlookFolderConfigTasks;
            AddMenu(BarButtonItemNewAppointment, PopupMenuAppointment, (_BarButtonItemNewAppointmentWithBody, "Termin mit Notizen"));
            AddMenu(BarButtonItemGenerateFromClipboard, PopupMenuRefreshClipboard, (BarButtonItemGenerateFromClipboardOverwrite, "Aus Zwischenablage (überschreiben)"));
            AddMenu(_BarButtonItemShowCertificates, _PopUpMenuCertificates, (_BarButtonItemAddCertificate, "Zertifikat hinzufügen"));
            AddMenu(_BarButtonItemMoveContact, ArchiveMoveContactPopupMenu);
            _BarButtonItemMoveContact.ActAsDropDown = true;
            // The application menu ("Datei").
            RibbonControl1.ApplicationButtonDropDownControl = _ApplicationMenu1;
            RibbonControl1.ApplicationButtonText = "Datei";
            AddMenu(null, _ApplicationMenu1, (_BarButtonItemPrint, "Drucken"), (_BarButtonItemExport, "Vorschau / Export"),
                (_BarButtonItemDesignReport, "Report anpassen"), (_BarButtonItemResetWindow, "Fenster wiederherstellen"),
                (_BarButtonItemShowMasterData, "Stammdaten"), (_BarButtonItemShowUserConfig, "Benutzer Konfiguration"),
                (_BarButtonItemShowConfig, "Globale Konfiguration"), (_BarButtonItemSupportanfrage, "Supportanfrage"),
                (_BarButtonItemFernwartung, "Fernwartung starten"), (_BarButtonItemCheckUpdate, "Auf Update prüfen"),
                (_BarButtonItemInfo, "Info"), (_BarButtonItemSupport, "Support"), (_BarButtonItemClose, "Schließen"));
            // The address fields' right-click menu: a new entry in the master data.
            AddMenu(null, PopupMenuIndexFields, (BarButtonItemNewAdrField, "Neuer Eintrag in den Stammdaten"));
            foreach (var menu in new DevExpress.XtraBars.PopupMenu[] { PopupMenuSelectedAddress, PopupMenuSaveAndNewActivity, _PopupMenuAdrFields, PopupMenuDailer1, PopupMenuTemplates1 })
                if (menu != null) menu.Ribbon = RibbonControl1;
            // Status bar: who made and changed the contact, its folder, the licence.
            RibbonStatusBar.Ribbon = RibbonControl1;
            Controls.Add(RibbonStatusBar);
            StatusBar = RibbonStatusBar;
            foreach (var status in new DevExpress.XtraBars.BarItem[] { BarStaticItemErstelltAmVon, BarStaticItemFolder, BarStaticItemLizenz })
            {
                RibbonControl1.Items.Add(status);
                RibbonStatusBar.ItemLinks.Add(status);
            }

            // Dock panels: the task lists below the fields, the letter data, categories, links and the user-defined
            // fields at the right, each shown by its caption until opened.
            DockManager1.Form = this;
            AddDockPanel(DockPanelTasksCompany, "DockPanelTasksCompany", "Vorgänge der Firma", DevExpress.XtraBars.Docking.DockingStyle.Bottom, ControlContainer1, TaskViewCompany);
            AddDockPanel(DockPanelTasksAp, "DockPanelTasksAp", "Vorgänge des Ansprechpartners", DevExpress.XtraBars.Docking.DockingStyle.Bottom, _ControlContainer4, TaskViewAp);
            AddDockPanel(_DockPanelLetterTitle, "DockPanelLetterTitle", "Briefanrede", DevExpress.XtraBars.Docking.DockingStyle.Right, _DockPanel1_Container, null);
            AddDockPanel(DockPanelCategories, "DockPanelCategories", "Kategorien", DevExpress.XtraBars.Docking.DockingStyle.Right, ControlContainer3, CategoriesControl1);
            AddDockPanel(DockPanelContactLinks, "DockPanelContactLinks", "Beziehungen", DevExpress.XtraBars.Docking.DockingStyle.Right, ControlContainer5, ContactLinkControl1);
            AddDockPanel(DockPanelUserProperties, "DockPanelUserProperties", "Benutzerdefinierte Felder", DevExpress.XtraBars.Docking.DockingStyle.Right, ControlContainer2, LayoutControlUserProperties);
            LayoutControlUserProperties.Root = LayoutControlGroupUserProperties;
            LayoutControlGroupUserProperties.TextVisible = false;
            LayoutControlGroupUserProperties.GroupBordersVisible = false;
            // The letter data: three sets of salutation, closing and company line, each with its refresh button.
            var letterSets = new (DevExpress.XtraEditors.GroupControl group, string text, (System.Windows.Forms.Control control, string name, string caption)[] items)[]
            {
                (_gpBriefStandard, "Standard", new (System.Windows.Forms.Control, string, string)[] { (LetterTitleComboBoxEdit, "LetterTitleComboBoxEdit", "Briefanrede"), (LetterCloseComboBoxEdit, "LetterCloseComboBoxEdit", "Grußformel"), (CompanyNameTotalMemoEdit, "CompanyNameTotalMemoEdit", "Firma (Anschrift)"), (btnRefreshCompanyNameTotal, "btnRefreshCompanyNameTotal", "Aktualisieren") }),
                (_gpBriefWeitere2, "Weitere 2", new (System.Windows.Forms.Control, string, string)[] { (LetterTitle2ComboBoxEdit, "LetterTitle2ComboBoxEdit", "Briefanrede 2"), (_CompanyNameTotal2MemoEdit, "CompanyNameTotal2MemoEdit", "Firma (Anschrift) 2"), (btnRefreshCompanyNameTotal2, "btnRefreshCompanyNameTotal2", "Aktualisieren") }),
                (_gpBriefWeitere3, "Weitere 3", new (System.Windows.Forms.Control, string, string)[] { (LetterTitle3ComboBoxEdit, "LetterTitle3ComboBoxEdit", "Briefanrede 3"), (_CompanyNameTotal3MemoEdit, "CompanyNameTotal3MemoEdit", "Firma (Anschrift) 3"), (btnRefreshCompanyNameTotal3, "btnRefreshCompanyNameTotal3", "Aktualisieren") }),
            };
            var letterTop = 0;
            foreach (var (group, text, items) in letterSets)
            {
                group.Text = text;
                group.SetBounds(4, letterTop, 252, 20 + items.Length * 46);
                group.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
                _DockPanel1_Container.Controls.Add(group);
                var y = 18;
                foreach (var (control, name, caption) in items)
                {
                    control.Name = name;
                    control.Anchor = group.Anchor;
                    if (control is System.Windows.Forms.Button button) { button.Text = caption; button.SetBounds(6, y, 120, 26); y += 30; }
                    else
                    {
                        group.Controls.Add(new System.Windows.Forms.Label { Text = caption + ":", AutoSize = false, Bounds = new System.Drawing.Rectangle(6, y, 238, 16) });
                        control.SetBounds(6, y + 17, 238, control is DevExpress.XtraEditors.MemoEdit ? 40 : 22);
                        y += control.Height + 22;
                    }
                    group.Controls.Add(control);
                }
                group.Height = y + 6;
                letterTop = group.Bottom + 6;
            }
            _DockPanel1_Container.AutoScroll = true;
            _DocumentManager1.View = _NoDocumentsView1;
            _DocumentManager1.ViewCollection.Add(_NoDocumentsView1);
            _DocumentManager1.ViewCollection.Add(_TabbedView1);
            // Closes the form with Esc.
            cmdClose.Name = "cmdClose";
            cmdClose.Text = "Schließen";
            cmdClose.SetBounds(-200, -200, 80, 24);
            cmdClose.TabStop = false;
            Controls.Add(cmdClose);
            CancelButton = cmdClose;

            // The fields: tabs of groups, each editor in its own item, captioned, in the group its name belongs to.
            ElledexItemFormLayoutControl.Name = "ElledexItemFormLayoutControl";
            ElledexItemFormLayoutControl.Root = _LayoutControlGroup1;
            _LayoutControlGroup1.TextVisible = false;
            _LayoutControlGroup1.GroupBordersVisible = false;
            _LayoutControlGroup1.AddItem(_TabbedControlGroupMain);
            var pageGeneral = new DevExpress.XtraLayout.LayoutControlGroup { Name = "LayoutControlGroupGeneral", Text = "Allgemein", GroupBordersVisible = false, TextVisible = false };
            var pagePhone = new DevExpress.XtraLayout.LayoutControlGroup { Name = "LayoutControlGroupPhone", Text = "Telefon", GroupBordersVisible = false, TextVisible = false };
            var pageAddress = new DevExpress.XtraLayout.LayoutControlGroup { Name = "LayoutControlGroupAddresses", Text = "Adressen", GroupBordersVisible = false, TextVisible = false };
            var groupInternet = new DevExpress.XtraLayout.LayoutControlGroup { Name = "LayoutControlGroupInternet" };
            var pageMore = new DevExpress.XtraLayout.LayoutControlGroup { Name = "LayoutControlGroupMore", Text = "Details", GroupBordersVisible = false, TextVisible = false };
            _TabbedControlGroupMain.TabPages.AddRange(new[] { pageGeneral, pageAddress, pagePhone, _LayoutControlGroupVorbelegung, pageMore, _LayoutControlGroupAppointmentInfo, LayoutControlGroupBody });
            _TabbedControlGroupMain.SelectedTabPage = pageGeneral;
            pageGeneral.AddItem(LayoutControlGroupCompany);
            pageGeneral.AddItem(_GroupControlAnsprechpartner);
            pageGeneral.AddItem(groupInternet);
            pageAddress.AddItem(LayoutControlGroupAddress);
            pagePhone.AddItem(_LayoutControlGroupPhoneDetails);
            pageMore.AddItem(_LayoutControlGroupDetails);
            pageMore.AddItem(_LayoutControlGroupAdrFields);
            AddFields(LayoutControlGroupCompany, "Firma",
                (CompanyNameTextEdititem, CompanyNameTextEdit, "CompanyNameTextEdit", "Firma"),
                (DepartmentTextEdititem, _DepartmentTextEdit, "DepartmentTextEdit", "Abteilung"),
                (_OfficeTextEdititem, _OfficeTextEdit, "OfficeTextEdit", "Büro"),
                (_LayoutControlItem11, _CustomerIDTextEdit, "CustomerIDTextEdit", "Kundennummer"));
            AddFields(_GroupControlAnsprechpartner, "Ansprechpartner",
                (_LayoutControlItemTitle, TitleComboBoxEdit, "TitleComboBoxEdit", "Anrede"),
                (_LayoutControlItemTitleAcademic, TitleAcademicGridLookUpEdit, "TitleAcademicGridLookUpEdit", "Titel"),
                (_LayoutControlItemFirstName, FirstNameTextEdit, "FirstNameTextEdit", "Vorname"),
                (MiddleNameTextEdititem, _MiddleNameTextEdit, "MiddleNameTextEdit", "Weitere Vornamen"),
                (_LayoutControlItemLastName, _LastNameTextEdit, "LastNameTextEdit", "Nachname"),
                (_LayoutControlItemSuffix, SuffixComboBoxEdit, "SuffixComboBoxEdit", "Namenszusatz"),
                (_LayoutControlItemTitlePredicate, TitlePredicateGridLookUpEdit, "TitlePredicateGridLookUpEdit", "Prädikat"),
                (_LayoutControlItemJobTitle, JobTitleComboBoxEdit, "JobTitleComboBoxEdit", "Position"),
                (_LayoutControlItemProfession, ProfessionComboBoxEdit, "ProfessionComboBoxEdit", "Beruf"),
                (_LayoutControlItemFileAs, FileAsComboxEdit, "FileAsComboxEdit", "Speichern unter"));
            AddFields(groupInternet, "E-Mail und Internet",
                (_LayoutControlItem13, EmailAddressTextEdit, "EmailAddressTextEdit", "E-Mail"),
                (_LayoutControlItem17, EmailAddressTextEdit1, "EmailAddressTextEdit1", "E-Mail 2"),
                (_LayoutControlItem19, EmailAddressTextEdit2, "EmailAddressTextEdit2", "E-Mail 3"),
                (_LayoutControlItem21, WebPageTextEdit, "WebPageTextEdit", "Webseite"));
            AddFields(LayoutControlGroupAddress, "Adressen (Auswahl Postanschrift)",
                (LayoutControlItemCheckBusiness, CheckEditBusinessAdress, "CheckEditBusinessAdress", "Postanschrift geschäftlich"),
                (LayoutControlItemBusinessAddr, ButtonEditBusinessAdress, "ButtonEditBusinessAdress", "Adresse geschäftlich"),
                (LayoutControlItemCheckPrivate, CheckEditHomeAdresss, "CheckEditHomeAdresss", "Postanschrift privat"),
                (LayoutControlItemPrivateAddr, ButtonEditHomeAdress, "ButtonEditHomeAdress", "Adresse privat"),
                (LayoutControlItemCheckOther, CheckEditOtherAdress, "CheckEditOtherAdress", "Postanschrift weitere"),
                (LayoutControlItemOthherAddr, ButtonEditOtherAdress, "ButtonEditOtherAdress", "Weitere Adresse"));
            AddFields(_LayoutControlGroupPhoneDetails, "Telefonnummern",
                (_LayoutControlItem24, _BusinessTelephoneNumberTextEdit, "BusinessTelephoneNumberTextEdit", "Geschäftlich"),
                (_LayoutControlItem20, Business2TelephoneNumberTextEdit, "Business2TelephoneNumberTextEdit", "Geschäftlich 2"),
                (_LayoutControlItem23, _CompanyMainTelephoneNumberTextEdit, "CompanyMainTelephoneNumberTextEdit", "Firma / Zentrale"),
                (_LayoutControlItem29, _BusinessFaxNumberTextEdit, "BusinessFaxNumberTextEdit", "Fax geschäftlich"),
                (_LayoutControlItem28, _MobileTelephoneNumberTextEdit, "MobileTelephoneNumberTextEdit", "Mobil"),
                (_LayoutControlItem22, _HomeTelephoneNumberTextEdit, "HomeTelephoneNumberTextEdit", "Privat"),
                (_LayoutControlItem15, Home2TelephoneNumberTextEdit, "Home2TelephoneNumberTextEdit", "Privat 2"),
                (_LayoutControlItem26, _HomeFaxNumberTextEdit, "HomeFaxNumberTextEdit", "Fax privat"),
                (_LayoutControlItem30, PrimaryTelephoneNumberTextEdit, "PrimaryTelephoneNumberTextEdit", "Haupttelefon"),
                (_LayoutControlItem25, _OtherTelephoneNumberTextEdit, "OtherTelephoneNumberTextEdit", "Weitere"),
                (_LayoutControlItem16, _OtherFaxNumberTextEdit, "OtherFaxNumberTextEdit", "Weiteres Fax"),
                (_LayoutControlItem27, _CarTelephoneNumberTextEdit, "CarTelephoneNumberTextEdit", "Autotelefon"),
                (_LayoutControlItem18, _AssistantTelephoneNumberTextEdit, "AssistantTelephoneNumberTextEdit", "Assistent Telefon"),
                (_LayoutControlItem14, _CallbackTelephoneNumberTextEdit, "CallbackTelephoneNumberTextEdit", "Rückmeldung"),
                (new DevExpress.XtraLayout.LayoutControlItem(), _ISDNNumberTextEdit, "ISDNNumberTextEdit", "ISDN"),
                (new DevExpress.XtraLayout.LayoutControlItem(), _PagerNumberTextEdit, "PagerNumberTextEdit", "Pager"),
                (new DevExpress.XtraLayout.LayoutControlItem(), RadioTelephoneNumberTextEdit, "RadioTelephoneNumberTextEdit", "Funkruf"),
                (new DevExpress.XtraLayout.LayoutControlItem(), TelexNumberTextEdit, "TelexNumberTextEdit", "Telex"),
                (new DevExpress.XtraLayout.LayoutControlItem(), TTYTDDTelephoneNumberTextEdit, "TTYTDDTelephoneNumberTextEdit", "Texttelefon"));
            AddFields(_LayoutControlGroupVorbelegung, "Vorbelegung",
                (LayoutControlItemIndex1, Index1GridLookUpEdit, "Index1GridLookUpEdit", "Index1:"),
                (LayoutControlItemIndex2, Index2GridLookUpEdit, "Index2GridLookUpEdit", "Index2:"),
                (LayoutControlItemIndex3, Index3GridLookUpEdit, "Index3GridLookUpEdit", "Index3:"),
                (LayoutControlItemIndex4, Index4GridLookUpEdit, "Index4GridLookUpEdit", "Index4:"),
                (LayoutControlItemIndex5, Index5GridLookUpEdit, "Index5GridLookUpEdit", "Index5:"),
                (LayoutControlItemIndex6, Index6GridLookUpEdit, "Index6GridLookUpEdit", "Index6:"),
                (_LayoutControlItemZuständig, AdrZustaendigGridLookUpEdit, "AdrZustaendigGridLookUpEdit", "Zuständig"),
                (LayoutControlItemAdrUser1, User1TextEdit, "User1TextEdit", "Benutzerfeld 1 (AdrUser1):"),
                (LayoutControlItemAdrUser2, User2TextEdit, "User2TextEdit", "Benutzerfeld 2 (AdrUser2):"),
                (LayoutControlItemAdrUser3, User3TextEdit, "User3TextEdit", "Benutzerfeld 3 (AdrUser3):"),
                (LayoutControlItemAdrUser4, User4TextEdit, "User4TextEdit", "Benutzerfeld 4 (AdrUser4):"));
            AddFields(_LayoutControlGroupDetails, "Persönliches",
                (_LayoutControlItem31, _NickNameTextEdit, "NickNameTextEdit", "Spitzname"),
                (SpouseTextEdititem, _SpouseTextEdit, "SpouseTextEdit", "Partner"),
                (_LayoutControlItem32, BirthdayDateEdit, "BirthdayDateEdit", "Geburtstag"),
                (LayoutControlItemHobby, HobbyTextEdit, "HobbyTextEdit", "Hobbys"),
                (LayoutControlItemReferredBy, ReferredByTextEdit, "ReferredByTextEdit", "Empfohlen von"),
                (_LayoutControlItem12, _AssistantNameTextEdit, "AssistantNameTextEdit", "Assistent"),
                (_LayoutControlItem33, ManagerNameTextEdit, "ManagerNameTextEdit", "Vorgesetzter"),
                (_LayoutControlItem51, _PictureEdit1, "PictureEdit1", "Foto"));
            AddFields(_LayoutControlGroupAdrFields, "Adressfelder",
                (LayoutControlItemAdrField1, AdrField1GridLookUpEdit, "AdrField1GridLookUpEdit", "AdrFeld 1:"),
                (LayoutControlItemAdrField2, AdrField2GridLookUpEdit, "AdrField2GridLookUpEdit", "AdrFeld 2:"),
                (LayoutControlItemAdrField3, AdrField3GridLookUpEdit, "AdrField3GridLookUpEdit", "AdrFeld 3:"),
                (LayoutControlItemAdrField4, AdrField4GridLookUpEdit, "AdrField4GridLookUpEdit", "AdrFeld 4:"),
                (LayoutControlItemAdrField5, AdrField5GridLookUpEdit, "AdrField5GridLookUpEdit", "AdrFeld 5:"),
                (LayoutControlItemAdrField6, AdrField6GridLookUpEdit, "AdrField6GridLookUpEdit", "AdrFeld 6:"),
                (LayoutControlItemAdrField7, AdrField7GridLookUpEdit, "AdrField7GridLookUpEdit", "AdrFeld 7:"),
                (LayoutControlItemAdrField8, AdrField8GridLookUpEdit, "AdrField8GridLookUpEdit", "AdrFeld 8:"));
            AddFields(_LayoutControlGroupAppointmentInfo, "Termine",
                (_LayoutControlItem53, _TerminTaetigkeitComboBoxEdit, "TerminTaetigkeitComboBoxEdit", "Tätigkeit"),
                (_LayoutControlItem55, TerminFahrzeitTextEdit, "TerminFahrzeitTextEdit", "Fahrzeit"),
                (_LayoutControlItem59, TerminKmTextEdit, "TerminKmTextEdit", "Kilometer"),
                (_LayoutControlItem61, TerminKostenhTextEdit, "TerminKostenhTextEdit", "Kosten je Stunde"),
                (_LayoutControlItem57, TerminKostenKmTextEdit, "TerminKostenKmTextEdit", "Kosten je km"),
                (_LayoutControlItem54, TerminRabattTextEdit, "TerminRabattTextEdit", "Rabatt"),
                (_LayoutControlItemCreateAppointmentReport, _CheckEditTerminCreateReport, "CheckEditTerminCreateReport", "Terminbericht erstellen"));
            AddFields(LayoutControlGroupBody, "Notizen",
                (_LayoutControlItemNewTextButton, SimpleButtonNewText, "SimpleButtonNewText", ""),
                (LayoutControlItemBody, RichEditControlBody, "RichEditControlBody", "Notizen"),
                (_LayoutControlItemCopyBody, _CopyBodyCheckEdit, "CopyBodyCheckEdit", "Notizen in neue Ansprechpartner übernehmen"),
                (LayoutControlItemAttachments, ImageListBoxControlAttachments, "ImageListBoxControlAttachments", "Anhänge"));
            SimpleButtonNewText.Text = "Neuer Eintrag";
            RichEditControlBody.Height = 200;
            ImageListBoxControlAttachments.Height = 60;
            _PictureEdit1.Height = 100;
            foreach (var check in new[] { CheckEditBusinessAdress, CheckEditHomeAdresss, CheckEditOtherAdress, _CheckEditTerminCreateReport, _CopyBodyCheckEdit })
                check.Text = ElledexItemFormLayoutControl.GetItemByControl(check).Text;
            // The phone numbers are formatted as the user leaves them (SetHandlerPhoneTextEdit).
            foreach (var phone in System.Linq.Enumerable.OfType<DevExpress.XtraLayout.LayoutControlItem>(_LayoutControlGroupPhoneDetails.Items))
                phone.Control.Tag = "PhoneNumberValidator";
            // The address fields' right-click menu adds an entry to their master data list.
            foreach (var adrField in new[] { AdrField1GridLookUpEdit, AdrField2GridLookUpEdit, AdrField3GridLookUpEdit, AdrField4GridLookUpEdit, AdrField5GridLookUpEdit, AdrField6GridLookUpEdit, AdrField7GridLookUpEdit, AdrField8GridLookUpEdit })
            {
                adrField.MouseDown += AdrFieldGridLookUpEdit_MouseDown;
                adrField.Validated += AdrFieldGridLookUpEdit_Validated;
                RibbonControl1.Manager.SetPopupContextMenu(adrField, PopupMenuIndexFields);
            }
            // The lookups list their master data (MasterDataBindingSource holds the contact folder's master data).
            MasterDataBindingSource.DataSource = new Elledex.Core.Items.MasterData();
            foreach (var (lookup, source, member) in new (DevExpress.XtraEditors.LookUpEditBase, System.Windows.Forms.BindingSource, string)[] {
                (Index1GridLookUpEdit, Index1BindingSource, "Index1"), (Index2GridLookUpEdit, Index2BindingSource, "Index2"),
                (Index3GridLookUpEdit, Index3BindingSource, "Index3"), (Index4GridLookUpEdit, Index4BindingSource, "Index4"),
                (Index5GridLookUpEdit, Index5BindingSource, "Index5"), (Index6GridLookUpEdit, Index6BindingSource, "Index6"),
                (AdrField1GridLookUpEdit, AdrField1BindingSource, "AdrField1"), (AdrField2GridLookUpEdit, AdrField2BindingSource, "AdrField2"),
                (AdrField3GridLookUpEdit, AdrField3BindingSource, "AdrField3"), (AdrField4GridLookUpEdit, AdrField4BindingSource, "AdrField4"),
                (AdrField5GridLookUpEdit, AdrField5BindingSource, "AdrField5"), (AdrField6GridLookUpEdit, AdrField6BindingSource, "AdrField6"),
                (AdrField7GridLookUpEdit, AdrField7BindingSource, "AdrField7"), (AdrField8GridLookUpEdit, AdrField8BindingSource, "AdrField8"),
                (AdrZustaendigGridLookUpEdit, ZustaendigBindingSource, "Users"), (TitleComboBoxEdit, _SalutionsBindingSource, "Salutions"),
                (JobTitleComboBoxEdit, JobTitleBindingSource, "JobTitle"), (TitleAcademicGridLookUpEdit, TitelAcademicBindingSource, "TitleAcademic"),
                (ProfessionComboBoxEdit, ProfessionBindingSource, "Profession"), (TitlePredicateGridLookUpEdit, TitlePredicateBindingSource, "TitlePredicate"),
                (SuffixComboBoxEdit, SuffixBindingSource, "Suffix"), (_TerminTaetigkeitComboBoxEdit, _WorkingsBindingSource, "Workings") })
            {
                source.DataSource = MasterDataBindingSource;
                source.DataMember = member;
                lookup.Properties.DataSource = source;
                lookup.Properties.DisplayMember = "Name";
                lookup.Properties.ValueMember = "Name";
            }
            Controls.Add(ElledexItemFormLayoutControl);
            ElledexItemFormLayoutControl.Dock = System.Windows.Forms.DockStyle.Fill;
            ElledexItemFormLayoutControl.BringToFront();

            _BarButtonItemCheckUpdate.ItemClick += BarButtonItemCheckUpdate_ItemClick;
            _BarButtonItemClose.ItemClick += BarButtonItemClose_ItemClick;
            _BarButtonItemDesignReport.ItemClick += BarButtonItemDesignReport_ItemClick;
            BarButtonItemEnableAutoTabOrder.DownChanged += BarButtonItemEnableAutoTabOrder_DownChanged;
            BarButtonItemEnableAutoTabOrder.ItemClick += BarButtonItemEnableAutoTabOrder_ItemClick;
            _BarButtonItemExport.ItemClick += BarButtonItemExport_ItemClick;
            _BarButtonItemFernwartung.ItemClick += BarButtonItemFernwartung_ItemClick;
            _BarButtonItemHistory.ItemClick += BarButtonItemHistory_ItemClick;
            _BarButtonItemInfoDokument.ItemClick += BarButtonItemInfoDokument_ItemClick;
            _BarButtonItemInfo.ItemClick += BarButtonItemInfo_ItemClick;
            BarButtonItemNewAdrField.ItemClick += BarButtonItemNewAdrField_ItemClick;
            _BarButtonItemNewAppointmentWithBody.ItemClick += BarButtonItemNewAppointmentWithBody_ItemClick;
            _BarButtonItemPrint.ItemClick += BarButtonItemPrint_ItemClick;
            BarButtonItemProcessStart.ItemClick += BarButtonItemProcessStart_ItemClick;
            _BarButtonItemResetWindow.ItemClick += BarButtonItemResetWindow_ItemClick;
            _BarButtonItemShowConfig.ItemClick += BarButtonItemShowConfig_ItemClick;
            _BarButtonItemShowMasterData.ItemClick += BarButtonItemShowMasterData_ItemClick;
            _BarButtonItemShowUserConfig.ItemClick += BarButtonItemShowUserConfig_ItemClick;
            _BarButtonItemSupportanfrage.ItemClick += BarButtonItemSupportanfrage_ItemClick;
            BarButtonItemUmsatz.ItemClick += BarButtonItemUmsatz_ItemClick;
            _BusinessTelephoneNumberTextEdit.Enter += BusinessTelephoneNumberTextEdit_Enter;
            CompanyNameTextEdit.DoubleClick += CompanyNameTextEdit_DoubleClick;
            CompanyNameTextEdit.EditValueChanged += CompanyNameTextEdit_EditValueChanged;
            CompanyNameTextEdit.Validated += CompanyNameTextEdit_Validated;
            DockManager1.BeforeLoadLayout += DockManager1_BeforeLoadLayout;
            ElledexItemFormLayoutControl.BeforeLoadLayout += ElledexItemFormLayoutControl_BeforeLoadLayout;
            ElledexItemFormLayoutControl.HideCustomization += ElledexItemFormLayoutControl_HideCustomization;
            ElledexItemFormLayoutControl.LayoutUpgrade += ElledexItemFormLayoutControl_LayoutUpgrade;
            ElledexItemFormLayoutControl.ShowCustomization += ElledexItemFormLayoutControl_ShowCustomization;
            FirstNameTextEdit.Validated += FirstNameTextEdit_Validated;
            _HomeTelephoneNumberTextEdit.Enter += HomeTelephoneNumberTextEdit_Enter;
            ImageListBoxControlAttachments.DoubleClick += ImageListBoxControlAttachments_DoubleClick;
            _LastNameTextEdit.Validated += LastNameTextEdit_Validated;
            PopupMenuIndexFields.BeforePopup += PopupMenuIndexFields_BeforePopup;
            PopupMenuIndexFields.CloseUp += PopupMenuIndexFields_CloseUp;
            RibbonControl1.CommandLayoutChanged += RibbonControl_CommandLayoutChanged;
            RichEditControlBody.Enter += RichEditControlBody_Enter;
            RichEditControlBody.KeyDown += RichEditControlBody_KeyDown;
            btnRefreshCompanyNameTotal.Click += btnRefreshCompanyNameTotal_Click;

            // An empty contact until the form is given its own.
            _ContactItem = new Elledex.Core.Items.ContactItem();
            ContactItem = new Elledex.Core.Items.ContactItem();
            var parts = new System.Collections.Generic.Dictionary<string, System.Windows.Forms.BindingSource>();
            // The editors show and edit the contact's field their name gives (its phone numbers, index and address
            // fields by path); the "file as" list is the form's own (FillFileAsComboxEdit, SetFileAs).
            foreach (var (edit, member) in new (DevExpress.XtraEditors.BaseEdit, string)[] {
                (FirstNameTextEdit, "FirstName"), (_MiddleNameTextEdit, "MiddleName"), (_LastNameTextEdit, "LastName"),
                (CompanyNameTextEdit, "CompanyName"), (CompanyNameTotalMemoEdit, "CompanyNameTotal"),
                (_CompanyNameTotal2MemoEdit, "CompanyNameTotal2"), (_CompanyNameTotal3MemoEdit, "CompanyNameTotal3"),
                (_DepartmentTextEdit, "Department"), (JobTitleComboBoxEdit, "JobTitle"),
                (ProfessionComboBoxEdit, "Profession"), (TitleComboBoxEdit, "Title"),
                (TitleAcademicGridLookUpEdit, "TitleAcademic"), (TitlePredicateGridLookUpEdit, "TitlePredicate"),
                (SuffixComboBoxEdit, "Suffix"), (_NickNameTextEdit, "NickName"),
                (_SpouseTextEdit, "Spouse"), (HobbyTextEdit, "Hobby"), (ReferredByTextEdit, "ReferredBy"),
                (_AssistantNameTextEdit, "AssistantName"), (ManagerNameTextEdit, "ManagerName"),
                (_CustomerIDTextEdit, "CustomerID"), (WebPageTextEdit, "WebPage"), (BirthdayDateEdit, "Birthday"),
                (AdrZustaendigGridLookUpEdit, "AdrZustaendig"), (User1TextEdit, "User1"), (User2TextEdit, "User2"),
                (User3TextEdit, "User3"), (User4TextEdit, "User4"), (_CopyBodyCheckEdit, "CopyBody"),
                (LetterTitleComboBoxEdit, "LetterTitle"), (LetterTitle2ComboBoxEdit, "LetterTitle2"),
                (LetterTitle3ComboBoxEdit, "LetterTitle3"), (LetterCloseComboBoxEdit, "LetterClose"),
                (EmailAddressTextEdit, "Email1Address"), (EmailAddressTextEdit1, "Email2Address"),
                (EmailAddressTextEdit2, "Email3Address"), (_OfficeTextEdit, "OfficeLocation"),
                (_AssistantTelephoneNumberTextEdit, "ContactTelephonePhoneNumbers.AssistantTelephoneNumber"),
                (_BusinessTelephoneNumberTextEdit, "ContactTelephonePhoneNumbers.BusinessTelephoneNumber"),
                (Business2TelephoneNumberTextEdit, "ContactTelephonePhoneNumbers.Business2TelephoneNumber"),
                (_BusinessFaxNumberTextEdit, "ContactTelephonePhoneNumbers.BusinessFaxNumber"),
                (_CallbackTelephoneNumberTextEdit, "ContactTelephonePhoneNumbers.CallbackTelephoneNumber"),
                (_CarTelephoneNumberTextEdit, "ContactTelephonePhoneNumbers.CarTelephoneNumber"),
                (_CompanyMainTelephoneNumberTextEdit, "ContactTelephonePhoneNumbers.CompanyMainTelephoneNumber"),
                (Home2TelephoneNumberTextEdit, "ContactTelephonePhoneNumbers.Home2TelephoneNumber"),
                (_HomeFaxNumberTextEdit, "ContactTelephonePhoneNumbers.HomeFaxNumber"),
                (_HomeTelephoneNumberTextEdit, "ContactTelephonePhoneNumbers.HomeTelephoneNumber"),
                (_ISDNNumberTextEdit, "ContactTelephonePhoneNumbers.ISDNNumber"),
                (_MobileTelephoneNumberTextEdit, "ContactTelephonePhoneNumbers.MobileTelephoneNumber"),
                (_OtherFaxNumberTextEdit, "ContactTelephonePhoneNumbers.OtherFaxNumber"),
                (_OtherTelephoneNumberTextEdit, "ContactTelephonePhoneNumbers.OtherTelephoneNumber"),
                (_PagerNumberTextEdit, "ContactTelephonePhoneNumbers.PagerNumber"),
                (PrimaryTelephoneNumberTextEdit, "ContactTelephonePhoneNumbers.PrimaryTelephoneNumber"),
                (RadioTelephoneNumberTextEdit, "ContactTelephonePhoneNumbers.RadioTelephoneNumber"),
                (TelexNumberTextEdit, "ContactTelephonePhoneNumbers.TelexNumber"),
                (TTYTDDTelephoneNumberTextEdit, "ContactTelephonePhoneNumbers.TTYTDDTelephoneNumber"),
                (Index1GridLookUpEdit, "Index.Index1"), (Index2GridLookUpEdit, "Index.Index2"),
                (Index3GridLookUpEdit, "Index.Index3"), (Index4GridLookUpEdit, "Index.Index4"),
                (Index5GridLookUpEdit, "Index.Index5"), (Index6GridLookUpEdit, "Index.Index6"),
                (AdrField1GridLookUpEdit, "AdrFields.AdrField1"), (AdrField2GridLookUpEdit, "AdrFields.AdrField2"),
                (AdrField3GridLookUpEdit, "AdrFields.AdrField3"), (AdrField4GridLookUpEdit, "AdrFields.AdrField4"),
                (AdrField5GridLookUpEdit, "AdrFields.AdrField5"), (AdrField6GridLookUpEdit, "AdrFields.AdrField6"),
                (AdrField7GridLookUpEdit, "AdrFields.AdrField7"), (AdrField8GridLookUpEdit, "AdrFields.AdrField8")
            })
            {
                // A field of a part of the contact (its phone numbers, index, address fields) is bound through a
                // source of that part, which follows the contact shown: Mono's bindings write no value through a
                // dotted member path, and a source on the contact's source keeps the first contact's part.
                var path = member.Split('.');
                var source = ContactItemBindingSource;
                if (path.Length > 1 && !parts.TryGetValue(path[0], out source))
                    parts[path[0]] = source = new System.Windows.Forms.BindingSource { DataSource = PartOfContact(path[0]) };
                edit.DataBindings.Add("EditValue", source, path[path.Length - 1], true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged);
            }
            void FollowContact()
            {
                foreach (var part in parts)
                    if (part.Value.DataSource != PartOfContact(part.Key)) part.Value.DataSource = PartOfContact(part.Key);
            }
            ContactItemBindingSource.DataSourceChanged += (s, e) => FollowContact();
            ContactItemBindingSource.ListChanged += (s, e) => FollowContact();

            _BarButtonItemForwardAsBusinessCard.ItemClick += BarButtonItemExportAsBusinessCard_ItemClick;
            _BarButtonItemShowCertificates.ItemClick += BarButtonItemShowCertificates_ItemClick;
            _BarButtonItemAddCertificate.ItemClick += BarButtonItemAddCertificate_ItemClick;

            Name = "ContactForm";
            Text = "Kontakt";
            ClientSize = new System.Drawing.Size(1000, 700);
        }

        /// <summary>A part of the contact shown (its phone numbers, index or address fields).</summary>
        private object PartOfContact(string name) => _ContactItem?.GetType().GetProperty(name)?.GetValue(_ContactItem);

        /// <summary>A ribbon group on its page, with its items captioned.</summary>
        private void AddRibbonGroup(DevExpress.XtraBars.Ribbon.RibbonPage page, DevExpress.XtraBars.Ribbon.RibbonPageGroup group, string text, params (DevExpress.XtraBars.BarItem item, string caption)[] items)
        {
            // The group is added to its page before any items are linked into it.
            group.Text = text;
            page.Groups.Add(group);
            // Each caption is written here, so calling this again with the same item would
            // overwrite its caption.
            foreach (var (item, caption) in items)
            {
                item.Caption = caption;
                // The item is registered with the ribbon before its link is added to the group, so
                // the group only links to items the ribbon already holds.
                RibbonControl1.Items.Add(item);
                group.ItemLinks.Add(item);
            }
        }

        /// <summary>A drop-down menu with its items captioned; with a button, the button opens it.</summary>
        private void AddMenu(DevExpress.XtraBars.BarButtonItem button, DevExpress.XtraBars.PopupMenu menu, params (DevExpress.XtraBars.BarItem item, string caption)[] items)
        {
            // Setting the ribbon on the menu comes first, so the item links added below belong to
            // the same ribbon as their items.
            menu.Ribbon = RibbonControl1;
            // With no item tuples, as for the move-contact menu, this loop does nothing and only
            // the ribbon and button wiring is applied.
            foreach (var (item, caption) in items)
            {
                item.Caption = caption;
                RibbonControl1.Items.Add(item);
                menu.ItemLinks.Add(item);
            }
            // A null button builds a menu that no button opens: the application menu and the
            // index-field context menu are built this way.
            if (button == null) return;
            // Turns the button into a drop-down style button whose menu is the one built above.
            button.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown;
            button.DropDownControl = menu;
        }

        /// <summary>A dock panel at a side of the form, holding its control; shown by its caption until opened.</summary>
        private void AddDockPanel(DevExpress.XtraBars.Docking.DockPanel panel, string name, string text, DevExpress.XtraBars.Docking.DockingStyle dock, DevExpress.XtraBars.Docking.ControlContainer container, System.Windows.Forms.Control content)
        {
            // The name is set before the panel is docked. Each call passes its own name, for
            // example "DockPanelLetterTitle" for the letter panel.
            panel.Name = name;
            panel.Text = text;
            panel.Dock = dock;
            // Every panel gets the same starting size, 260 by 220, whichever side it docks to.
            panel.Size = new System.Drawing.Size(260, 220);
            panel.Controls.Add(container);
            // The container fills the panel and is brought to the front, so it covers the panel's
            // client area.
            container.Dock = System.Windows.Forms.DockStyle.Fill;
            container.BringToFront();
            // The letter panel passes null here, because its container is filled afterwards with
            // the three letter groups.
            if (content != null)
            {
                container.Controls.Add(content);
                content.Dock = System.Windows.Forms.DockStyle.Fill;
            }
            // DockManager1.Form is set before the first call, so every panel joins a manager that
            // is already tied to this form.
            DockManager1.RootPanels.Add(panel);
            // Auto-hide is set last, after the panel is in the root panels. The panel then starts
            // collapsed to its caption on its docked side.
            panel.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide;
        }

        /// <summary>
        /// Hands the tuples unchanged to the layout control's AddFields. The caption copy for the
        /// check edits and the phone Tag loop run after these calls, because they read the items
        /// these calls create.
        /// </summary>
        private void AddFields(DevExpress.XtraLayout.LayoutControlGroup group, string text, params (DevExpress.XtraLayout.LayoutControlItem item, System.Windows.Forms.Control control, string name, string caption)[] items) => ElledexItemFormLayoutControl.AddFields(group, text, items);
    }
}
