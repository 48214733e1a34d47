// The designer layout this class had no copy of: every control it declares, created, placed in the
// plainest way (ribbon items in their page groups, layout items around their editors, grid columns in
// their views) and hooked to the handlers the class holds.
using Elledex.Core;
using PGK.Extensions;
namespace Elledex.Forms
{
    public partial class ContactForm
    {
        internal virtual DevExpress.XtraEditors.GridLookUpEdit AdrFieldGridLookUpEdit { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemDesignForm { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemExportAsBusinessCard { get; set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemExportAsVCFAttachment { get; set; }
        internal virtual DevExpress.XtraEditors.TextEdit PhoneNumberTextEdit { get; set; }
        internal virtual DevExpress.XtraBars.PopupMenu PopupMenuIndexFields { get; set; }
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
        internal virtual DevExpress.XtraLayout.LayoutControl ElledexItemFormLayoutControl { get => _ElledexItemFormLayoutControl; set => _ElledexItemFormLayoutControl = value; }
        internal virtual DevExpress.XtraEditors.TextEdit CompanyNameTextEdit { get => _CompanyNameTextEdit; set => _CompanyNameTextEdit = value; }
        internal virtual DevExpress.XtraEditors.TextEdit FirstNameTextEdit { get => _FirstNameTextEdit; set => _FirstNameTextEdit = value; }
        internal virtual DevExpress.XtraEditors.TextEdit Business2TelephoneNumberTextEdit { get => _Business2TelephoneNumberTextEdit; set => _Business2TelephoneNumberTextEdit = value; }
        internal virtual DevExpress.XtraEditors.TextEdit Home2TelephoneNumberTextEdit { get => _Home2TelephoneNumberTextEdit; set => _Home2TelephoneNumberTextEdit = value; }
        internal virtual DevExpress.XtraEditors.TextEdit PrimaryTelephoneNumberTextEdit { get => _PrimaryTelephoneNumberTextEdit; set => _PrimaryTelephoneNumberTextEdit = value; }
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
        internal virtual NewItemController NewTaskItemController { get => _NewTaskItemController; set => _NewTaskItemController = value; }
        internal virtual DevExpress.XtraBars.Docking.DockPanel DockPanelTasksAp { get => _DockPanelTasksAp; set => _DockPanelTasksAp = value; }
        internal virtual TaskViewControl TaskViewAp { get => _TaskViewAp; set => _TaskViewAp = value; }
        internal virtual TaskViewControl TaskViewCompany { get => _TaskViewCompany; set => _TaskViewCompany = value; }
        internal virtual DevExpress.Utils.ImageCollection ImageCollectionAttachments { get => _ImageCollectionAttachments; set => _ImageCollectionAttachments = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupMoveActivity { get => _RibbonPageGroupMoveActivity; set => _RibbonPageGroupMoveActivity = value; }
        internal virtual PopupMenuOutlookFolderConfig ArchiveMoveContactPopupMenu { get => _ArchiveMoveContactPopupMenu; set => _ArchiveMoveContactPopupMenu = value; }
        internal virtual NewItemController NewContactItemController { get => _NewContactItemController; set => _NewContactItemController = value; }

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
            _item8 = new DevExpress.XtraLayout.EmptySpaceItem();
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
            _EmptySpaceItem5 = new DevExpress.XtraLayout.EmptySpaceItem();
            _item0 = new DevExpress.XtraLayout.EmptySpaceItem();
            _Leerraum = new DevExpress.XtraLayout.EmptySpaceItem();
            _item1 = new DevExpress.XtraLayout.SimpleSeparator();
            _item2 = new DevExpress.XtraLayout.EmptySpaceItem();
            _item4 = new DevExpress.XtraLayout.EmptySpaceItem();
            _item6 = new DevExpress.XtraLayout.EmptySpaceItem();
            _item7 = new DevExpress.XtraLayout.EmptySpaceItem();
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
            _EmptySpaceItem3 = new DevExpress.XtraLayout.EmptySpaceItem();
            _LayoutControlItem11 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem12 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem33 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem51 = new DevExpress.XtraLayout.LayoutControlItem();
            _SimpleSeparator2 = new DevExpress.XtraLayout.SimpleSeparator();
            _SimpleSeparator3 = new DevExpress.XtraLayout.SimpleSeparator();
            _LayoutControlItemTitleAcademic = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItemJobTitle = new DevExpress.XtraLayout.LayoutControlItem();
            _item10 = new DevExpress.XtraLayout.EmptySpaceItem();
            _item9 = new DevExpress.XtraLayout.EmptySpaceItem();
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
            _item3 = new DevExpress.XtraLayout.SimpleSeparator();
            _item5 = new DevExpress.XtraLayout.SimpleSeparator();
            _item11 = new DevExpress.XtraLayout.EmptySpaceItem();
            _item12 = new DevExpress.XtraLayout.EmptySpaceItem();
            _LayoutControlGroupAppointmentInfo = new DevExpress.XtraLayout.LayoutControlGroup();
            _LayoutControlItem53 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem55 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem59 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem61 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem57 = new DevExpress.XtraLayout.LayoutControlItem();
            _LayoutControlItem54 = new DevExpress.XtraLayout.LayoutControlItem();
            _EmptySpaceItem1 = new DevExpress.XtraLayout.EmptySpaceItem();
            _SimpleSeparator11 = new DevExpress.XtraLayout.SimpleSeparator();
            _item13 = new DevExpress.XtraLayout.EmptySpaceItem();
            _LayoutControlItemFileAs = new DevExpress.XtraLayout.LayoutControlItem();
            _SimpleSeparator5 = new DevExpress.XtraLayout.SimpleSeparator();
            LayoutControlGroupBody = new DevExpress.XtraLayout.LayoutControlGroup();
            _EmptySpaceItem8 = new DevExpress.XtraLayout.EmptySpaceItem();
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
            _EmptySpaceItem2 = new DevExpress.XtraLayout.EmptySpaceItem();
            _EmptySpaceItem4 = new DevExpress.XtraLayout.EmptySpaceItem();
            _TerminTaetigkeitComboBoxEdit = new DevExpress.XtraEditors.LookUpEdit();
            _WorkingsBindingSource = new System.Windows.Forms.BindingSource();
            _BarButtonItemResetWindow = new DevExpress.XtraBars.BarButtonItem();
            RichEditControlBody = new DevExpress.XtraRichEdit.RichEditControl();
            LayoutControlItemBody = new DevExpress.XtraLayout.LayoutControlItem();
            _CopyBodyCheckEdit = new DevExpress.XtraEditors.CheckEdit();
            _LayoutControlItemCopyBody = new DevExpress.XtraLayout.LayoutControlItem();
            _EmptySpaceItem7 = new DevExpress.XtraLayout.EmptySpaceItem();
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
            _TextEdit1 = new DevExpress.XtraEditors.TextEdit();
            _LayoutControlItem1 = new DevExpress.XtraLayout.LayoutControlItem();
            _CheckEditTerminCreateReport = new DevExpress.XtraEditors.CheckEdit();
            _LayoutControlItemCreateAppointmentReport = new DevExpress.XtraLayout.LayoutControlItem();
            _EmptySpaceItem6 = new DevExpress.XtraLayout.EmptySpaceItem();
            ImageCollectionAttachments = new DevExpress.Utils.ImageCollection();
            RibbonPageGroupMoveActivity = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            _BarButtonItemMoveContact = new DevExpress.XtraBars.BarButtonItem();
            ArchiveMoveContactPopupMenu = new PopupMenuOutlookFolderConfig();
            _BarButtonItemAddCertificate = new DevExpress.XtraBars.BarButtonItem();
            _PopUpMenuCertificates = new DevExpress.XtraBars.PopupMenu();
            _BarButtonItemShowCertificates = new DevExpress.XtraBars.BarButtonItem();
            NewContactItemController = new NewItemController();
            _PopupMenuOutlookFolderConfigContacts = new PopupMenuOutlookFolderConfig();
            _ContactItem = new Elledex.Core.Items.ContactItem();
            ContactItem = new Elledex.Core.Items.ContactItem();
            AdrFieldGridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            BarButtonItemDesignForm = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemExportAsBusinessCard = new DevExpress.XtraBars.BarButtonItem();
            BarButtonItemExportAsVCFAttachment = new DevExpress.XtraBars.BarButtonItem();
            PhoneNumberTextEdit = new DevExpress.XtraEditors.TextEdit();
            PopupMenuIndexFields = new DevExpress.XtraBars.PopupMenu();

            Controls.Add(RibbonControl1);
            Ribbon = RibbonControl1;
            RibbonControl1.Pages.Add(RibbonPageActivityContact);
            RibbonControl1.Pages.Add(RibbonPageCustomize);
            RibbonControl1.Pages.Add(RibbonPageContact);
            RibbonPageActivityContact.Groups.Add(RibbonPageGroupActionActivityContact);
            RibbonPageCustomize.Groups.Add(RibbonPageGroupcustomizeActions);
            RibbonPageCustomize.Groups.Add(RibbonPageGroupForm);
            RibbonPageContact.Groups.Add(_RibbonPageGroupActions);
            RibbonPageContact.Groups.Add(RibbonPageGroupCommunicate);
            RibbonPageContact.Groups.Add(RibbonPageGroupUmsatz);
            RibbonPageContact.Groups.Add(RibbonPageGroupProcessStart);
            RibbonPageContact.Groups.Add(_RibbonPageGroupDocs);
            RibbonPageContact.Groups.Add(RibbonPageGroupMoveActivity);
            RibbonControl1.Items.Add(BarButtonItemShowOlContact);
            RibbonPageGroupActionActivityContact.ItemLinks.Add(BarButtonItemShowOlContact);
            RibbonControl1.Items.Add(BarButtonItemSave);
            RibbonPageGroupActionActivityContact.ItemLinks.Add(BarButtonItemSave);
            RibbonControl1.Items.Add(BarButtonItemNewMail);
            RibbonPageGroupActionActivityContact.ItemLinks.Add(BarButtonItemNewMail);
            RibbonControl1.Items.Add(BarButtonItemApply);
            RibbonPageGroupActionActivityContact.ItemLinks.Add(BarButtonItemApply);
            RibbonControl1.Items.Add(BarButtonItemCancel);
            RibbonPageGroupActionActivityContact.ItemLinks.Add(BarButtonItemCancel);
            RibbonControl1.Items.Add(BarStaticItemLizenz);
            RibbonPageGroupActionActivityContact.ItemLinks.Add(BarStaticItemLizenz);
            RibbonControl1.Items.Add(BarButtonItemNewAppointment);
            RibbonPageGroupActionActivityContact.ItemLinks.Add(BarButtonItemNewAppointment);
            RibbonControl1.Items.Add(BarButtonItemNewMeetingRequest);
            RibbonPageGroupActionActivityContact.ItemLinks.Add(BarButtonItemNewMeetingRequest);
            RibbonControl1.Items.Add(BarButtonItemSaveAs);
            RibbonPageGroupForm.ItemLinks.Add(BarButtonItemSaveAs);
            RibbonControl1.Items.Add(BarButtonItemCustomizeClose);
            RibbonPageGroupForm.ItemLinks.Add(BarButtonItemCustomizeClose);
            RibbonControl1.Items.Add(BarButtonItemdesignForm);
            RibbonPageGroupForm.ItemLinks.Add(BarButtonItemdesignForm);
            RibbonControl1.Items.Add(BarButtonItemPublishForm);
            RibbonPageGroupForm.ItemLinks.Add(BarButtonItemPublishForm);
            RibbonControl1.Items.Add(BarButtonItemCustomizeUndo);
            RibbonPageGroupForm.ItemLinks.Add(BarButtonItemCustomizeUndo);
            RibbonControl1.Items.Add(BarButtonItemCustomizeOrgDesign);
            RibbonPageGroupForm.ItemLinks.Add(BarButtonItemCustomizeOrgDesign);
            RibbonControl1.Items.Add(BarButtonItemSaveAndClose);
            _RibbonPageGroupActions.ItemLinks.Add(BarButtonItemSaveAndClose);
            RibbonControl1.Items.Add(BarButtonItemDelete);
            _RibbonPageGroupActions.ItemLinks.Add(BarButtonItemDelete);
            RibbonControl1.Items.Add(BarButtonItemNewAP);
            _RibbonPageGroupActions.ItemLinks.Add(BarButtonItemNewAP);
            RibbonControl1.Items.Add(BarButtonItemNewActivity);
            _RibbonPageGroupActions.ItemLinks.Add(BarButtonItemNewActivity);
            RibbonControl1.Items.Add(BarButtonItemNewCall);
            _RibbonPageGroupActions.ItemLinks.Add(BarButtonItemNewCall);
            RibbonControl1.Items.Add(BarButtonItemWebsite);
            _RibbonPageGroupActions.ItemLinks.Add(BarButtonItemWebsite);
            RibbonControl1.Items.Add(BarButtonItemLandscape);
            _RibbonPageGroupActions.ItemLinks.Add(BarButtonItemLandscape);
            RibbonControl1.Items.Add(_BarButtonItemResetWindow);
            RibbonPageGroupCommunicate.ItemLinks.Add(_BarButtonItemResetWindow);
            RibbonControl1.Items.Add(_BarButtonItemPrint);
            RibbonPageGroupCommunicate.ItemLinks.Add(_BarButtonItemPrint);
            RibbonControl1.Items.Add(_BarButtonItemDesignReport);
            RibbonPageGroupCommunicate.ItemLinks.Add(_BarButtonItemDesignReport);
            RibbonControl1.Items.Add(_BarButtonItemExport);
            RibbonPageGroupCommunicate.ItemLinks.Add(_BarButtonItemExport);
            RibbonControl1.Items.Add(BarButtonItemNewAdrField);
            RibbonPageGroupCommunicate.ItemLinks.Add(BarButtonItemNewAdrField);
            RibbonControl1.Items.Add(BarStaticItemErstelltAmVon);
            RibbonPageGroupCommunicate.ItemLinks.Add(BarStaticItemErstelltAmVon);
            RibbonControl1.Items.Add(BarStaticItemFolder);
            RibbonPageGroupCommunicate.ItemLinks.Add(BarStaticItemFolder);
            RibbonControl1.Items.Add(_BarButtonItemHistory);
            RibbonPageGroupCommunicate.ItemLinks.Add(_BarButtonItemHistory);
            RibbonControl1.Items.Add(BarButtonItemEnableAutoTabOrder);
            RibbonPageGroupCommunicate.ItemLinks.Add(BarButtonItemEnableAutoTabOrder);
            RibbonControl1.Items.Add(BarButtonItemUmsatz);
            RibbonPageGroupCommunicate.ItemLinks.Add(BarButtonItemUmsatz);
            RibbonControl1.Items.Add(BarButtonItemGenerateFromClipboard);
            RibbonPageGroupUmsatz.ItemLinks.Add(BarButtonItemGenerateFromClipboard);
            RibbonControl1.Items.Add(BarButtonItemForwardAsVCard);
            RibbonPageGroupUmsatz.ItemLinks.Add(BarButtonItemForwardAsVCard);
            RibbonControl1.Items.Add(BarButtonItemNewDocument);
            RibbonPageGroupUmsatz.ItemLinks.Add(BarButtonItemNewDocument);
            RibbonControl1.Items.Add(BarButtonItemLoadFormular);
            RibbonPageGroupUmsatz.ItemLinks.Add(BarButtonItemLoadFormular);
            RibbonControl1.Items.Add(BarButtonItemGenerateFromClipboardOverwrite);
            RibbonPageGroupUmsatz.ItemLinks.Add(BarButtonItemGenerateFromClipboardOverwrite);
            RibbonControl1.Items.Add(_BarButtonItemNewAppointmentWithBody);
            RibbonPageGroupUmsatz.ItemLinks.Add(_BarButtonItemNewAppointmentWithBody);
            RibbonControl1.Items.Add(BarButtonItemProcessStart);
            RibbonPageGroupUmsatz.ItemLinks.Add(BarButtonItemProcessStart);
            RibbonControl1.Items.Add(_BarButtonItemSupportanfrage);
            RibbonPageGroupProcessStart.ItemLinks.Add(_BarButtonItemSupportanfrage);
            RibbonControl1.Items.Add(_BarButtonItemFernwartung);
            RibbonPageGroupProcessStart.ItemLinks.Add(_BarButtonItemFernwartung);
            RibbonControl1.Items.Add(_BarButtonItemInfo);
            RibbonPageGroupProcessStart.ItemLinks.Add(_BarButtonItemInfo);
            RibbonControl1.Items.Add(_BarButtonItemClose);
            RibbonPageGroupProcessStart.ItemLinks.Add(_BarButtonItemClose);
            RibbonControl1.Items.Add(_BarButtonItemShowMasterData);
            RibbonPageGroupProcessStart.ItemLinks.Add(_BarButtonItemShowMasterData);
            RibbonControl1.Items.Add(_BarButtonItemShowUserConfig);
            RibbonPageGroupProcessStart.ItemLinks.Add(_BarButtonItemShowUserConfig);
            RibbonControl1.Items.Add(_BarButtonItemShowConfig);
            RibbonPageGroupProcessStart.ItemLinks.Add(_BarButtonItemShowConfig);
            RibbonControl1.Items.Add(_BarButtonItemCheckUpdate);
            RibbonPageGroupProcessStart.ItemLinks.Add(_BarButtonItemCheckUpdate);
            RibbonControl1.Items.Add(_BarButtonItemSupport);
            RibbonPageGroupProcessStart.ItemLinks.Add(_BarButtonItemSupport);
            RibbonControl1.Items.Add(_BarButtonItemInfoDokument);
            RibbonPageGroupProcessStart.ItemLinks.Add(_BarButtonItemInfoDokument);
            RibbonControl1.Items.Add(_BarButtonItemForwardAsBusinessCard);
            _RibbonPageGroupDocs.ItemLinks.Add(_BarButtonItemForwardAsBusinessCard);
            RibbonControl1.Items.Add(_BarButtonItemMoveContact);
            RibbonPageGroupMoveActivity.ItemLinks.Add(_BarButtonItemMoveContact);
            RibbonControl1.Items.Add(_BarButtonItemAddCertificate);
            RibbonPageGroupMoveActivity.ItemLinks.Add(_BarButtonItemAddCertificate);
            RibbonControl1.Items.Add(_BarButtonItemShowCertificates);
            RibbonPageGroupMoveActivity.ItemLinks.Add(_BarButtonItemShowCertificates);
            RibbonControl1.Items.Add(BarButtonItemDesignForm);
            RibbonPageGroupMoveActivity.ItemLinks.Add(BarButtonItemDesignForm);
            RibbonControl1.Items.Add(BarButtonItemExportAsBusinessCard);
            RibbonPageGroupMoveActivity.ItemLinks.Add(BarButtonItemExportAsBusinessCard);
            RibbonControl1.Items.Add(BarButtonItemExportAsVCFAttachment);
            RibbonPageGroupMoveActivity.ItemLinks.Add(BarButtonItemExportAsVCFAttachment);
            PopupMenuAppointment.Ribbon = RibbonControl1;
            PopupMenuSelectedAddress.Ribbon = RibbonControl1;
            _ApplicationMenu1.Ribbon = RibbonControl1;
            _PopupMenuAdrFields.Ribbon = RibbonControl1;
            PopupMenuRefreshClipboard.Ribbon = RibbonControl1;
            PopupMenuSaveAndNewActivity.Ribbon = RibbonControl1;
            _PopupMenuOutlookFolderConfigTasks.Ribbon = RibbonControl1;
            ArchiveMoveContactPopupMenu.Ribbon = RibbonControl1;
            _PopUpMenuCertificates.Ribbon = RibbonControl1;
            _PopupMenuOutlookFolderConfigContacts.Ribbon = RibbonControl1;
            PopupMenuIndexFields.Ribbon = RibbonControl1;
            RibbonStatusBar.Ribbon = RibbonControl1;
            Controls.Add(RibbonStatusBar);
            StatusBar = RibbonStatusBar;
            DockManager1.Form = this;
            DockPanelTasksCompany.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            DockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { DockPanelTasksCompany });
            DockPanelUserProperties.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            DockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { DockPanelUserProperties });
            _DockPanelLetterTitle.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            DockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { _DockPanelLetterTitle });
            DockPanelCategories.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            DockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { DockPanelCategories });
            DockPanelContactLinks.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            DockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { DockPanelContactLinks });
            DockPanelTasksAp.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left;
            DockManager1.RootPanels.AddRange(new DevExpress.XtraBars.Docking.DockPanel[] { DockPanelTasksAp });
            DockPanelTasksCompany.Controls.Add(ControlContainer1);
            DockPanelUserProperties.Controls.Add(ControlContainer2);
            _DockPanelLetterTitle.Controls.Add(_DockPanel1_Container);
            foreach (var letterEdit in new[] { LetterCloseComboBoxEdit, LetterTitle3ComboBoxEdit, LetterTitle2ComboBoxEdit, LetterTitleComboBoxEdit })
            {
                letterEdit.Dock = System.Windows.Forms.DockStyle.Top;
                _DockPanel1_Container.Controls.Add(letterEdit);
            }
            DockPanelCategories.Controls.Add(ControlContainer3);
            DockPanelContactLinks.Controls.Add(ControlContainer5);
            DockPanelTasksAp.Controls.Add(_ControlContainer4);
            _DocumentManager1.View = _NoDocumentsView1;
            _DocumentManager1.ViewCollection.Add(_NoDocumentsView1);
            _DocumentManager1.ViewCollection.Add(_TabbedView1);
            LayoutControlUserProperties.Root = LayoutControlGroupUserProperties;
            ElledexItemFormLayoutControl.Root = _LayoutControlGroup1;
            LayoutControlGroupUserProperties.AddItem(LayoutControlGroupCompany);
            _LayoutControlGroup1.AddItem(_TabbedControlGroupMain);
            _LayoutControlGroup1.AddItem(_LayoutControlGroupDetails);
            _LayoutControlGroup1.AddItem(_LayoutControlGroupVorbelegung);
            _LayoutControlGroup1.AddItem(_GroupControlAnsprechpartner);
            _LayoutControlGroup1.AddItem(_LayoutControlGroupPhoneDetails);
            _LayoutControlGroup1.AddItem(_LayoutControlGroupAppointmentInfo);
            _LayoutControlGroup1.AddItem(LayoutControlGroupBody);
            _LayoutControlGroup1.AddItem(_LayoutControlGroupAdrFields);
            _LayoutControlGroup1.AddItem(LayoutControlGroupAddress);
            LayoutControlGroupUserProperties.AddItem(MiddleNameTextEdititem);
            LayoutControlUserProperties.Controls.Add(_MiddleNameTextEdit);
            MiddleNameTextEdititem.Control = _MiddleNameTextEdit;
            LayoutControlGroupUserProperties.AddItem(SpouseTextEdititem);
            LayoutControlUserProperties.Controls.Add(_SpouseTextEdit);
            SpouseTextEdititem.Control = _SpouseTextEdit;
            LayoutControlGroupCompany.AddItem(CompanyNameTextEdititem);
            LayoutControlUserProperties.Controls.Add(CompanyNameTextEdit);
            CompanyNameTextEdititem.Control = CompanyNameTextEdit;
            LayoutControlGroupCompany.AddItem(DepartmentTextEdititem);
            LayoutControlUserProperties.Controls.Add(_DepartmentTextEdit);
            DepartmentTextEdititem.Control = _DepartmentTextEdit;
            _LayoutControlGroup1.AddItem(_OfficeTextEdititem);
            ElledexItemFormLayoutControl.Controls.Add(_OfficeTextEdit);
            _OfficeTextEdititem.Control = _OfficeTextEdit;
            _LayoutControlGroupDetails.AddItem(_LayoutControlItem9);
            ElledexItemFormLayoutControl.Controls.Add(_TerminTaetigkeitComboBoxEdit);
            _LayoutControlItem9.Control = _TerminTaetigkeitComboBoxEdit;
            _LayoutControlGroupVorbelegung.AddItem(LayoutControlItemIndex1);
            ElledexItemFormLayoutControl.Controls.Add(Index1GridLookUpEdit);
            LayoutControlItemIndex1.Control = Index1GridLookUpEdit;
            _LayoutControlGroupVorbelegung.AddItem(LayoutControlItemIndex2);
            ElledexItemFormLayoutControl.Controls.Add(Index2GridLookUpEdit);
            LayoutControlItemIndex2.Control = Index2GridLookUpEdit;
            _LayoutControlGroupVorbelegung.AddItem(LayoutControlItemIndex3);
            ElledexItemFormLayoutControl.Controls.Add(Index3GridLookUpEdit);
            LayoutControlItemIndex3.Control = Index3GridLookUpEdit;
            _LayoutControlGroupVorbelegung.AddItem(LayoutControlItemIndex4);
            ElledexItemFormLayoutControl.Controls.Add(Index4GridLookUpEdit);
            LayoutControlItemIndex4.Control = Index4GridLookUpEdit;
            _LayoutControlGroupVorbelegung.AddItem(LayoutControlItemIndex5);
            ElledexItemFormLayoutControl.Controls.Add(Index5GridLookUpEdit);
            LayoutControlItemIndex5.Control = Index5GridLookUpEdit;
            _LayoutControlGroupVorbelegung.AddItem(LayoutControlItemIndex6);
            ElledexItemFormLayoutControl.Controls.Add(Index6GridLookUpEdit);
            LayoutControlItemIndex6.Control = Index6GridLookUpEdit;
            _LayoutControlGroupVorbelegung.AddItem(_LayoutControlItemZuständig);
            ElledexItemFormLayoutControl.Controls.Add(ImageListBoxControlAttachments);
            _LayoutControlItemZuständig.Control = ImageListBoxControlAttachments;
            _LayoutControlGroupVorbelegung.AddItem(_item8);
            _LayoutControlGroupVorbelegung.AddItem(LayoutControlItemAdrUser4);
            ElledexItemFormLayoutControl.Controls.Add(CheckEditBusinessAdress);
            LayoutControlItemAdrUser4.Control = CheckEditBusinessAdress;
            _LayoutControlGroupVorbelegung.AddItem(LayoutControlItemAdrUser3);
            ElledexItemFormLayoutControl.Controls.Add(CheckEditHomeAdresss);
            LayoutControlItemAdrUser3.Control = CheckEditHomeAdresss;
            _LayoutControlGroupVorbelegung.AddItem(_LayoutControlItem8);
            ElledexItemFormLayoutControl.Controls.Add(CheckEditOtherAdress);
            _LayoutControlItem8.Control = CheckEditOtherAdress;
            _LayoutControlGroupVorbelegung.AddItem(LayoutControlItemAdrUser1);
            ElledexItemFormLayoutControl.Controls.Add(ButtonEditBusinessAdress);
            LayoutControlItemAdrUser1.Control = ButtonEditBusinessAdress;
            _LayoutControlGroupVorbelegung.AddItem(LayoutControlItemAdrUser2);
            ElledexItemFormLayoutControl.Controls.Add(ButtonEditHomeAdress);
            LayoutControlItemAdrUser2.Control = ButtonEditHomeAdress;
            _LayoutControlGroupVorbelegung.AddItem(_LayoutControlItemProfession);
            ElledexItemFormLayoutControl.Controls.Add(ProfessionComboBoxEdit);
            _LayoutControlItemProfession.Control = ProfessionComboBoxEdit;
            _LayoutControlGroupVorbelegung.AddItem(_LayoutControlItem7);
            ElledexItemFormLayoutControl.Controls.Add(ButtonEditOtherAdress);
            _LayoutControlItem7.Control = ButtonEditOtherAdress;
            _LayoutControlGroupVorbelegung.AddItem(_LayoutControlItemTitlePredicate);
            ElledexItemFormLayoutControl.Controls.Add(TitlePredicateGridLookUpEdit);
            _LayoutControlItemTitlePredicate.Control = TitlePredicateGridLookUpEdit;
            _LayoutControlGroupVorbelegung.AddItem(_LayoutControlItem6);
            ElledexItemFormLayoutControl.Controls.Add(_TextEdit1);
            _LayoutControlItem6.Control = _TextEdit1;
            _LayoutControlGroupVorbelegung.AddItem(_LayoutControlItemSuffix);
            ElledexItemFormLayoutControl.Controls.Add(SuffixComboBoxEdit);
            _LayoutControlItemSuffix.Control = SuffixComboBoxEdit;
            _LayoutControlGroupVorbelegung.AddItem(_LayoutControlItem5);
            ElledexItemFormLayoutControl.Controls.Add(_CheckEditTerminCreateReport);
            _LayoutControlItem5.Control = _CheckEditTerminCreateReport;
            _LayoutControlGroupVorbelegung.AddItem(_EmptySpaceItem5);
            _LayoutControlGroupVorbelegung.AddItem(_item0);
            _LayoutControlGroupVorbelegung.AddItem(_Leerraum);
            _LayoutControlGroupVorbelegung.AddItem(_item1);
            _LayoutControlGroupVorbelegung.AddItem(_item2);
            _LayoutControlGroupVorbelegung.AddItem(_item4);
            _LayoutControlGroupVorbelegung.AddItem(_item6);
            _LayoutControlGroupVorbelegung.AddItem(_item7);
            _GroupControlAnsprechpartner.AddItem(_LayoutControlItemTitle);
            ElledexItemFormLayoutControl.Controls.Add(TitleAcademicGridLookUpEdit);
            _LayoutControlItemTitle.Control = TitleAcademicGridLookUpEdit;
            _GroupControlAnsprechpartner.AddItem(_LayoutControlItemFirstName);
            ElledexItemFormLayoutControl.Controls.Add(FirstNameTextEdit);
            _LayoutControlItemFirstName.Control = FirstNameTextEdit;
            _GroupControlAnsprechpartner.AddItem(_LayoutControlItemLastName);
            ElledexItemFormLayoutControl.Controls.Add(_LastNameTextEdit);
            _LayoutControlItemLastName.Control = _LastNameTextEdit;
            _GroupControlAnsprechpartner.AddItem(_LayoutControlItem13);
            ElledexItemFormLayoutControl.Controls.Add(AdrFieldGridLookUpEdit);
            _LayoutControlItem13.Control = AdrFieldGridLookUpEdit;
            _GroupControlAnsprechpartner.AddItem(_LayoutControlItem17);
            ElledexItemFormLayoutControl.Controls.Add(PhoneNumberTextEdit);
            _LayoutControlItem17.Control = PhoneNumberTextEdit;
            _GroupControlAnsprechpartner.AddItem(_LayoutControlItem19);
            _GroupControlAnsprechpartner.AddItem(_LayoutControlItem21);
            _GroupControlAnsprechpartner.AddItem(_LayoutControlItem31);
            _GroupControlAnsprechpartner.AddItem(_LayoutControlItem32);
            _GroupControlAnsprechpartner.AddItem(_EmptySpaceItem3);
            _GroupControlAnsprechpartner.AddItem(_LayoutControlItem11);
            _GroupControlAnsprechpartner.AddItem(_LayoutControlItem12);
            _GroupControlAnsprechpartner.AddItem(_LayoutControlItem33);
            _GroupControlAnsprechpartner.AddItem(_LayoutControlItem51);
            _GroupControlAnsprechpartner.AddItem(_SimpleSeparator2);
            _GroupControlAnsprechpartner.AddItem(_SimpleSeparator3);
            _GroupControlAnsprechpartner.AddItem(_LayoutControlItemTitleAcademic);
            _GroupControlAnsprechpartner.AddItem(_LayoutControlItemJobTitle);
            ElledexItemFormLayoutControl.Controls.Add(JobTitleComboBoxEdit);
            _LayoutControlItemJobTitle.Control = JobTitleComboBoxEdit;
            _GroupControlAnsprechpartner.AddItem(_item10);
            _GroupControlAnsprechpartner.AddItem(_item9);
            _LayoutControlGroupPhoneDetails.AddItem(_LayoutControlItem24);
            _LayoutControlGroupPhoneDetails.AddItem(_LayoutControlItem20);
            _LayoutControlGroupPhoneDetails.AddItem(_LayoutControlItem23);
            _LayoutControlGroupPhoneDetails.AddItem(_LayoutControlItem29);
            _LayoutControlGroupPhoneDetails.AddItem(_LayoutControlItem28);
            _LayoutControlGroupPhoneDetails.AddItem(_LayoutControlItem22);
            _LayoutControlGroupPhoneDetails.AddItem(_LayoutControlItem15);
            _LayoutControlGroupPhoneDetails.AddItem(_LayoutControlItem26);
            _LayoutControlGroupPhoneDetails.AddItem(_LayoutControlItem27);
            _LayoutControlGroupPhoneDetails.AddItem(_LayoutControlItem30);
            _LayoutControlGroupPhoneDetails.AddItem(_LayoutControlItem25);
            _LayoutControlGroupPhoneDetails.AddItem(_LayoutControlItem16);
            _LayoutControlGroupPhoneDetails.AddItem(_LayoutControlItem18);
            _LayoutControlGroupPhoneDetails.AddItem(_LayoutControlItem14);
            _LayoutControlGroupPhoneDetails.AddItem(_item3);
            _LayoutControlGroupPhoneDetails.AddItem(_item5);
            _LayoutControlGroupPhoneDetails.AddItem(_item11);
            _LayoutControlGroupPhoneDetails.AddItem(_item12);
            _LayoutControlGroupAppointmentInfo.AddItem(_LayoutControlItem53);
            _LayoutControlGroupAppointmentInfo.AddItem(_LayoutControlItem55);
            _LayoutControlGroupAppointmentInfo.AddItem(_LayoutControlItem59);
            _LayoutControlGroupAppointmentInfo.AddItem(_LayoutControlItem61);
            _LayoutControlGroupAppointmentInfo.AddItem(_LayoutControlItem57);
            _LayoutControlGroupAppointmentInfo.AddItem(_LayoutControlItem54);
            _LayoutControlGroupAppointmentInfo.AddItem(_EmptySpaceItem1);
            _LayoutControlGroupAppointmentInfo.AddItem(_SimpleSeparator11);
            _LayoutControlGroupAppointmentInfo.AddItem(_item13);
            _LayoutControlGroupAppointmentInfo.AddItem(_LayoutControlItemFileAs);
            ElledexItemFormLayoutControl.Controls.Add(FileAsComboxEdit);
            _LayoutControlItemFileAs.Control = FileAsComboxEdit;
            _LayoutControlGroupAppointmentInfo.AddItem(_SimpleSeparator5);
            LayoutControlGroupBody.AddItem(_EmptySpaceItem8);
            LayoutControlGroupBody.AddItem(_LayoutControlItemNewTextButton);
            _LayoutControlGroupAdrFields.AddItem(LayoutControlItemAdrField2);
            ElledexItemFormLayoutControl.Controls.Add(AdrField2GridLookUpEdit);
            LayoutControlItemAdrField2.Control = AdrField2GridLookUpEdit;
            _LayoutControlGroupAdrFields.AddItem(LayoutControlItemAdrField1);
            ElledexItemFormLayoutControl.Controls.Add(AdrField1GridLookUpEdit);
            LayoutControlItemAdrField1.Control = AdrField1GridLookUpEdit;
            _LayoutControlGroupAdrFields.AddItem(LayoutControlItemAdrField3);
            ElledexItemFormLayoutControl.Controls.Add(AdrField3GridLookUpEdit);
            LayoutControlItemAdrField3.Control = AdrField3GridLookUpEdit;
            _LayoutControlGroupAdrFields.AddItem(LayoutControlItemAdrField4);
            ElledexItemFormLayoutControl.Controls.Add(AdrField4GridLookUpEdit);
            LayoutControlItemAdrField4.Control = AdrField4GridLookUpEdit;
            _LayoutControlGroupAdrFields.AddItem(LayoutControlItemAdrField7);
            ElledexItemFormLayoutControl.Controls.Add(AdrField7GridLookUpEdit);
            LayoutControlItemAdrField7.Control = AdrField7GridLookUpEdit;
            _LayoutControlGroupAdrFields.AddItem(LayoutControlItemAdrField6);
            ElledexItemFormLayoutControl.Controls.Add(AdrField6GridLookUpEdit);
            LayoutControlItemAdrField6.Control = AdrField6GridLookUpEdit;
            _LayoutControlGroupAdrFields.AddItem(LayoutControlItemAdrField5);
            ElledexItemFormLayoutControl.Controls.Add(AdrField5GridLookUpEdit);
            LayoutControlItemAdrField5.Control = AdrField5GridLookUpEdit;
            _LayoutControlGroupAdrFields.AddItem(LayoutControlItemAdrField8);
            ElledexItemFormLayoutControl.Controls.Add(AdrField8GridLookUpEdit);
            LayoutControlItemAdrField8.Control = AdrField8GridLookUpEdit;
            _LayoutControlGroupAdrFields.AddItem(_EmptySpaceItem2);
            _LayoutControlGroupAdrFields.AddItem(_EmptySpaceItem4);
            _LayoutControlGroupAdrFields.AddItem(LayoutControlItemBody);
            ElledexItemFormLayoutControl.Controls.Add(RichEditControlBody);
            LayoutControlItemBody.Control = RichEditControlBody;
            _LayoutControlGroupAdrFields.AddItem(_LayoutControlItemCopyBody);
            ElledexItemFormLayoutControl.Controls.Add(_CopyBodyCheckEdit);
            _LayoutControlItemCopyBody.Control = _CopyBodyCheckEdit;
            _LayoutControlGroupAdrFields.AddItem(_EmptySpaceItem7);
            _LayoutControlGroupAdrFields.AddItem(LayoutControlItemAttachments);
            _LayoutControlGroupAdrFields.AddItem(LayoutControlItemReferredBy);
            ElledexItemFormLayoutControl.Controls.Add(ReferredByTextEdit);
            LayoutControlItemReferredBy.Control = ReferredByTextEdit;
            _LayoutControlGroupAdrFields.AddItem(LayoutControlItemHobby);
            ElledexItemFormLayoutControl.Controls.Add(HobbyTextEdit);
            LayoutControlItemHobby.Control = HobbyTextEdit;
            LayoutControlGroupAddress.AddItem(LayoutControlItemCheckBusiness);
            LayoutControlGroupAddress.AddItem(LayoutControlItemCheckPrivate);
            LayoutControlGroupAddress.AddItem(LayoutControlItemCheckOther);
            LayoutControlGroupAddress.AddItem(LayoutControlItemBusinessAddr);
            LayoutControlGroupAddress.AddItem(LayoutControlItemPrivateAddr);
            LayoutControlGroupAddress.AddItem(LayoutControlItemOthherAddr);
            LayoutControlGroupAddress.AddItem(_LayoutControlItem1);
            LayoutControlGroupAddress.AddItem(_LayoutControlItemCreateAppointmentReport);
            LayoutControlGroupAddress.AddItem(_EmptySpaceItem6);
            Controls.Add(LayoutControlUserProperties);
            LayoutControlUserProperties.Dock = System.Windows.Forms.DockStyle.Top;
            Controls.Add(ElledexItemFormLayoutControl);
            ElledexItemFormLayoutControl.Dock = System.Windows.Forms.DockStyle.Fill;
            Controls.Add(SimpleButtonNewText);
            Controls.Add(cmdClose);
            Controls.Add(_gpBriefWeitere3);
            Controls.Add(btnRefreshCompanyNameTotal3);
            Controls.Add(_CompanyNameTotal3MemoEdit);
            Controls.Add(_gpBriefStandard);
            Controls.Add(btnRefreshCompanyNameTotal);
            Controls.Add(CompanyNameTotalMemoEdit);
            Controls.Add(_gpBriefWeitere2);
            Controls.Add(btnRefreshCompanyNameTotal2);
            Controls.Add(_CompanyNameTotal2MemoEdit);
            Controls.Add(_PictureEdit1);
            Controls.Add(_NickNameTextEdit);
            Controls.Add(_CustomerIDTextEdit);
            Controls.Add(_AssistantNameTextEdit);
            Controls.Add(_AssistantTelephoneNumberTextEdit);
            Controls.Add(Business2TelephoneNumberTextEdit);
            Controls.Add(_BusinessFaxNumberTextEdit);
            Controls.Add(_BusinessTelephoneNumberTextEdit);
            Controls.Add(_CallbackTelephoneNumberTextEdit);
            Controls.Add(_CarTelephoneNumberTextEdit);
            Controls.Add(_CompanyMainTelephoneNumberTextEdit);
            Controls.Add(Home2TelephoneNumberTextEdit);
            Controls.Add(_HomeFaxNumberTextEdit);
            Controls.Add(_HomeTelephoneNumberTextEdit);
            Controls.Add(_ISDNNumberTextEdit);
            Controls.Add(_MobileTelephoneNumberTextEdit);
            Controls.Add(_OtherFaxNumberTextEdit);
            Controls.Add(_OtherTelephoneNumberTextEdit);
            Controls.Add(_PagerNumberTextEdit);
            Controls.Add(PrimaryTelephoneNumberTextEdit);
            Controls.Add(RadioTelephoneNumberTextEdit);
            Controls.Add(TelexNumberTextEdit);
            Controls.Add(TTYTDDTelephoneNumberTextEdit);
            Controls.Add(ManagerNameTextEdit);
            Controls.Add(BirthdayDateEdit);
            Controls.Add(EmailAddressTextEdit2);
            Controls.Add(EmailAddressTextEdit1);
            Controls.Add(EmailAddressTextEdit);
            Controls.Add(WebPageTextEdit);
            Controls.Add(User4TextEdit);
            Controls.Add(User3TextEdit);
            Controls.Add(User2TextEdit);
            Controls.Add(User1TextEdit);
            Controls.Add(TerminFahrzeitTextEdit);
            Controls.Add(TerminKmTextEdit);
            Controls.Add(TerminKostenhTextEdit);
            Controls.Add(TerminKostenKmTextEdit);
            Controls.Add(TerminRabattTextEdit);
            Controls.Add(AdrZustaendigGridLookUpEdit);
            Controls.Add(TitleComboBoxEdit);
            ControlContainer1.Controls.Add(CategoriesControl1);
            CategoriesControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            ControlContainer2.Controls.Add(ContactLinkControl1);
            ContactLinkControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            _DockPanel1_Container.Controls.Add(TaskViewAp);
            TaskViewAp.Dock = System.Windows.Forms.DockStyle.Fill;
            ControlContainer3.Controls.Add(TaskViewCompany);
            TaskViewCompany.Dock = System.Windows.Forms.DockStyle.Fill;
            _BarButtonItemCheckUpdate.ItemClick += BarButtonItemCheckUpdate_ItemClick;
            _BarButtonItemClose.ItemClick += BarButtonItemClose_ItemClick;
            _BarButtonItemDesignReport.ItemClick += BarButtonItemDesignReport_ItemClick;
            BarButtonItemEnableAutoTabOrder.DownChanged += BarButtonItemEnableAutoTabOrder_DownChanged;
            BarButtonItemEnableAutoTabOrder.ItemClick += BarButtonItemEnableAutoTabOrder_ItemClick;
            BarButtonItemExportAsBusinessCard.ItemClick += BarButtonItemExportAsBusinessCard_ItemClick;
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

            // The editors show and edit the contact's field their name gives (its phone numbers, index and address fields by path).
            foreach (var (edit, member) in new (DevExpress.XtraEditors.BaseEdit, string)[] {
                (FirstNameTextEdit, "FirstName"), (_MiddleNameTextEdit, "MiddleName"), (_LastNameTextEdit, "LastName"),
                (CompanyNameTextEdit, "CompanyName"), (CompanyNameTotalMemoEdit, "CompanyNameTotal"),
                (_CompanyNameTotal2MemoEdit, "CompanyNameTotal2"), (_CompanyNameTotal3MemoEdit, "CompanyNameTotal3"),
                (_DepartmentTextEdit, "Department"), (JobTitleComboBoxEdit, "JobTitle"),
                (ProfessionComboBoxEdit, "Profession"), (TitleComboBoxEdit, "Title"),
                (TitleAcademicGridLookUpEdit, "TitleAcademic"), (TitlePredicateGridLookUpEdit, "TitlePredicate"),
                (SuffixComboBoxEdit, "Suffix"), (FileAsComboxEdit, "FileAs"), (_NickNameTextEdit, "NickName"),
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
                edit.DataBindings.Add("EditValue", ContactItemBindingSource, member, true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged);

            Name = "ContactForm";
            ClientSize = new System.Drawing.Size(1000, 700);
        }
    }
}
