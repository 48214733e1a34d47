/*
 * Declares every field of the ContactForm partial class, a DevExpress ribbon form that also
 * implements IValidateChildrenWorkaround. More than three hundred private control references come
 * first: ribbon pages and buttons, dock panels, layout groups and items, text, date, lookup and
 * check editors, and binding sources. Plain state fields follow for the contact item, the layout
 * path, text values, flags and a disposable collection. Each control field carries
 * AccessedThroughProperty, which names the property meant to reach it, always the field name minus
 * one leading underscore. Only dispColl and doNotSetTitle get values here; every other field
 * starts as null or false until other code of the class assigns it.
 */
namespace Elledex.Forms;

using Controller;
using Core.Controller;
using Core.Items;
using DevExpress.XtraEditors;
using DevExpress.XtraLayout;
using Extensions;
using PostSharp.Patterns.Diagnostics;
using System.ComponentModel;
using System.Reactive.Disposables;
using System.Runtime.CompilerServices;
using System.Threading;


/// <summary>
/// Kontaktformular
/// </summary>
[Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
{
    #region Designer Fields

    /// <summary>
    /// Component container for the form. It is not created here, so it stays null until other code
    /// of the class builds it. Disposing an IContainer disposes every component added to it, so any
    /// component registered there ends when the container is disposed.
    /// </summary>
    private System.ComponentModel.IContainer components;

    /// <summary>
    /// From here to the end of this region every field has the same shape: private, of a DevExpress
    /// or WinForms control type, and tagged with AccessedThroughProperty. The attribute only
    /// records which property wraps the field and adds no behavior itself. The string must stay in
    /// step with the property's real name, so rename both together. The RibbonControl is the root
    /// that the ribbon pages, page groups and bar items below belong to.
    /// </summary>
    [AccessedThroughProperty("RibbonControl1")] private DevExpress.XtraBars.Ribbon.RibbonControl _RibbonControl1;
    [AccessedThroughProperty("RibbonPageContact")] private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPageContact;
    [AccessedThroughProperty("RibbonPageGroupActions")] private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupActions;
    [AccessedThroughProperty("RibbonStatusBar")] private DevExpress.XtraBars.Ribbon.RibbonStatusBar _RibbonStatusBar;
    /// <summary>
    /// DockManager for the dockable panels declared below. In DevExpress docking each DockPanel
    /// shows its content through a ControlContainer, so both levels appear as fields, a panel and a
    /// ControlContainer sitting next to each other in this list.
    /// </summary>
    [AccessedThroughProperty("DockManager1")] private DevExpress.XtraBars.Docking.DockManager _DockManager1;
    [AccessedThroughProperty("DockPanelLetterTitle")] private DevExpress.XtraBars.Docking.DockPanel _DockPanelLetterTitle;
    [AccessedThroughProperty("DockPanel1_Container")] private DevExpress.XtraBars.Docking.ControlContainer _DockPanel1_Container;
    /// <summary>
    /// GroupControl for the block whose fields carry the suffix 3: closing and title combo boxes of
    /// type ComboBoxEditMultiLine, a SimpleButton, and a MemoEdit, which holds multi-line text.
    /// </summary>
    [AccessedThroughProperty("gpBriefWeitere3")] private DevExpress.XtraEditors.GroupControl _gpBriefWeitere3;
    [AccessedThroughProperty("LetterClose3ComboBoxEdit")] private ComboBoxEditMultiLine _LetterClose3ComboBoxEdit;
    [AccessedThroughProperty("LetterTitle3ComboBoxEdit")] private ComboBoxEditMultiLine _LetterTitle3ComboBoxEdit;
    [AccessedThroughProperty("btnRefreshCompanyNameTotal3")] private DevExpress.XtraEditors.SimpleButton _btnRefreshCompanyNameTotal3;
    [AccessedThroughProperty("CompanyNameTotal3MemoEdit")] private DevExpress.XtraEditors.MemoEdit _CompanyNameTotal3MemoEdit;
    /// <summary>
    /// GroupControl for the unsuffixed block. Only its button and MemoEdit sit next to it. Its
    /// closing and title combo boxes come much later, as LetterCloseComboBoxEdit and
    /// LetterTitleComboBoxEdit. The suffix 2 and 3 blocks, by contrast, keep all four controls
    /// beside their group.
    /// </summary>
    [AccessedThroughProperty("gpBriefStandard")] private DevExpress.XtraEditors.GroupControl _gpBriefStandard;
    [AccessedThroughProperty("btnRefreshCompanyNameTotal")] private DevExpress.XtraEditors.SimpleButton _btnRefreshCompanyNameTotal;
    [AccessedThroughProperty("CompanyNameTotalMemoEdit")] private DevExpress.XtraEditors.MemoEdit _CompanyNameTotalMemoEdit;
    /// <summary>
    /// GroupControl for the block with suffix 2. It has the same four members as the suffix 3
    /// block: two ComboBoxEditMultiLine fields, one SimpleButton and one MemoEdit.
    /// </summary>
    [AccessedThroughProperty("gpBriefWeitere2")] private DevExpress.XtraEditors.GroupControl _gpBriefWeitere2;
    [AccessedThroughProperty("LetterClose2ComboBoxEdit")] private ComboBoxEditMultiLine _LetterClose2ComboBoxEdit;
    [AccessedThroughProperty("LetterTitle2ComboBoxEdit")] private ComboBoxEditMultiLine _LetterTitle2ComboBoxEdit;
    [AccessedThroughProperty("btnRefreshCompanyNameTotal2")] private DevExpress.XtraEditors.SimpleButton _btnRefreshCompanyNameTotal2;
    [AccessedThroughProperty("CompanyNameTotal2MemoEdit")] private DevExpress.XtraEditors.MemoEdit _CompanyNameTotal2MemoEdit;
    /// <summary>
    /// LayoutControl that arranges the main editors. Controls placed in a LayoutControl are hosted
    /// by LayoutControlItems, and many of those items have fields further down. Groups, tabbed
    /// groups, separators and empty-space items only shape the layout and hold no entered data.
    /// </summary>
    [AccessedThroughProperty("ElledexItemFormLayoutControl")] private DevExpress.XtraLayout.LayoutControl _ElledexItemFormLayoutControl;
    /// <summary>
    /// Single-line TextEdits for office, department, company and the person's name parts. Their
    /// declaration order does not follow the order of the fields in the form's layout.
    /// </summary>
    [AccessedThroughProperty("OfficeTextEdit")] private DevExpress.XtraEditors.TextEdit _OfficeTextEdit;
    [AccessedThroughProperty("DepartmentTextEdit")] private DevExpress.XtraEditors.TextEdit _DepartmentTextEdit;
    [AccessedThroughProperty("CompanyNameTextEdit")] private DevExpress.XtraEditors.TextEdit _CompanyNameTextEdit;
    [AccessedThroughProperty("MiddleNameTextEdit")] private DevExpress.XtraEditors.TextEdit _MiddleNameTextEdit;
    [AccessedThroughProperty("SpouseTextEdit")] private DevExpress.XtraEditors.TextEdit _SpouseTextEdit;
    [AccessedThroughProperty("LastNameTextEdit")] private DevExpress.XtraEditors.TextEdit _LastNameTextEdit;
    [AccessedThroughProperty("FirstNameTextEdit")] private DevExpress.XtraEditors.TextEdit _FirstNameTextEdit;
    [AccessedThroughProperty("LayoutControlGroup1")] private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroup1;
    /// <summary>
    /// PictureEdit that displays an image. Its EditValue holds the image data or null when empty.
    /// </summary>
    [AccessedThroughProperty("PictureEdit1")] private DevExpress.XtraEditors.PictureEdit _PictureEdit1;
    [AccessedThroughProperty("NickNameTextEdit")] private DevExpress.XtraEditors.TextEdit _NickNameTextEdit;
    /// <summary>
    /// TextEdit named CustomerIDTextEdit. It is a plain text editor with no lookup list, so any
    /// typed text is accepted unless a validation rule is attached.
    /// </summary>
    [AccessedThroughProperty("CustomerIDTextEdit")] private DevExpress.XtraEditors.TextEdit _CustomerIDTextEdit;
    /// <summary>
    /// TextEdit for the assistant's name. It sits just before the number editors but is not one of
    /// them.
    /// </summary>
    [AccessedThroughProperty("AssistantNameTextEdit")] private DevExpress.XtraEditors.TextEdit _AssistantNameTextEdit;
    /// <summary>
    /// First of nineteen consecutive TextEdits whose names all end in NumberTextEdit. They cover
    /// assistant, business, callback, car, company, home, ISDN, mobile, other, pager, primary,
    /// radio, telex and TTY/TDD numbers. All share the plain TextEdit type, so no number format is
    /// enforced by the type itself.
    /// </summary>
    [AccessedThroughProperty("AssistantTelephoneNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _AssistantTelephoneNumberTextEdit;
    [AccessedThroughProperty("Business2TelephoneNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _Business2TelephoneNumberTextEdit;
    [AccessedThroughProperty("BusinessFaxNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _BusinessFaxNumberTextEdit;
    [AccessedThroughProperty("BusinessTelephoneNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _BusinessTelephoneNumberTextEdit;
    [AccessedThroughProperty("CallbackTelephoneNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _CallbackTelephoneNumberTextEdit;
    [AccessedThroughProperty("CarTelephoneNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _CarTelephoneNumberTextEdit;
    [AccessedThroughProperty("CompanyMainTelephoneNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _CompanyMainTelephoneNumberTextEdit;
    [AccessedThroughProperty("Home2TelephoneNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _Home2TelephoneNumberTextEdit;
    [AccessedThroughProperty("HomeFaxNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _HomeFaxNumberTextEdit;
    [AccessedThroughProperty("HomeTelephoneNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _HomeTelephoneNumberTextEdit;
    [AccessedThroughProperty("ISDNNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _ISDNNumberTextEdit;
    [AccessedThroughProperty("MobileTelephoneNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _MobileTelephoneNumberTextEdit;
    [AccessedThroughProperty("OtherFaxNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _OtherFaxNumberTextEdit;
    [AccessedThroughProperty("OtherTelephoneNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _OtherTelephoneNumberTextEdit;
    [AccessedThroughProperty("PagerNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _PagerNumberTextEdit;
    [AccessedThroughProperty("PrimaryTelephoneNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _PrimaryTelephoneNumberTextEdit;
    [AccessedThroughProperty("RadioTelephoneNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _RadioTelephoneNumberTextEdit;
    [AccessedThroughProperty("TelexNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _TelexNumberTextEdit;
    [AccessedThroughProperty("TTYTDDTelephoneNumberTextEdit")] private DevExpress.XtraEditors.TextEdit _TTYTDDTelephoneNumberTextEdit;
    /// <summary>
    /// TextEdit for the manager's name. It follows the number editors but is not one of the
    /// nineteen.
    /// </summary>
    [AccessedThroughProperty("ManagerNameTextEdit")] private DevExpress.XtraEditors.TextEdit _ManagerNameTextEdit;
    /// <summary>
    /// DateEdit: its EditValue holds a DateTime, or null when the date is cleared. Code reading it
    /// needs to handle the empty case.
    /// </summary>
    [AccessedThroughProperty("BirthdayDateEdit")] private DevExpress.XtraEditors.DateEdit _BirthdayDateEdit;
    /// <summary>
    /// Declared as a ComboBoxEdit, which takes free text as well as list entries. Several later
    /// fields whose names end in ComboBoxEdit are GridLookUpEdit or LookUpEdit instead, so the
    /// declared type, not the name, tells which editor is in use.
    /// </summary>
    [AccessedThroughProperty("FileAsComboxEdit")] private DevExpress.XtraEditors.ComboBoxEdit _FileAsComboxEdit;
    /// <summary>
    /// BindingSource for the contact data. A BindingSource sits between bound controls and a data
    /// source, so replacing its DataSource rebinds all controls attached to it in one step.
    /// </summary>
    [AccessedThroughProperty("ContactItemBindingSource")] private System.Windows.Forms.BindingSource _ContactItemBindingSource;
    /// <summary>
    /// Three e-mail TextEdits. They are declared in the order 2, 1, then the unsuffixed one, which
    /// is the reverse of their numbering.
    /// </summary>
    [AccessedThroughProperty("EmailAddressTextEdit2")] private DevExpress.XtraEditors.TextEdit _EmailAddressTextEdit2;
    [AccessedThroughProperty("EmailAddressTextEdit1")] private DevExpress.XtraEditors.TextEdit _EmailAddressTextEdit1;
    [AccessedThroughProperty("EmailAddressTextEdit")] private DevExpress.XtraEditors.TextEdit _EmailAddressTextEdit;
    /// <summary>
    /// TextEdit for a web address. It is plain text, so the address is not checked by the control
    /// type.
    /// </summary>
    [AccessedThroughProperty("WebPageTextEdit")] private DevExpress.XtraEditors.TextEdit _WebPageTextEdit;
    /// <summary>
    /// Four user-defined TextEdits, declared from 4 down to 1. Their layout items further down
    /// follow yet another order.
    /// </summary>
    [AccessedThroughProperty("User4TextEdit")] private DevExpress.XtraEditors.TextEdit _User4TextEdit;
    [AccessedThroughProperty("User3TextEdit")] private DevExpress.XtraEditors.TextEdit _User3TextEdit;
    [AccessedThroughProperty("User2TextEdit")] private DevExpress.XtraEditors.TextEdit _User2TextEdit;
    [AccessedThroughProperty("User1TextEdit")] private DevExpress.XtraEditors.TextEdit _User1TextEdit;
    /// <summary>
    /// Five TextEdits whose names start with Termin. Being plain TextEdits, they accept any text,
    /// including non-numeric input, unless a mask or validation rule is set elsewhere.
    /// </summary>
    [AccessedThroughProperty("TerminFahrzeitTextEdit")] private DevExpress.XtraEditors.TextEdit _TerminFahrzeitTextEdit;
    [AccessedThroughProperty("TerminKmTextEdit")] private DevExpress.XtraEditors.TextEdit _TerminKmTextEdit;
    [AccessedThroughProperty("TerminKostenhTextEdit")] private DevExpress.XtraEditors.TextEdit _TerminKostenhTextEdit;
    [AccessedThroughProperty("TerminKostenKmTextEdit")] private DevExpress.XtraEditors.TextEdit _TerminKostenKmTextEdit;
    [AccessedThroughProperty("TerminRabattTextEdit")] private DevExpress.XtraEditors.TextEdit _TerminRabattTextEdit;
    /// <summary>
    /// Eight GridLookUpEdits, AdrField8 down to AdrField1. A GridLookUpEdit shows its list as a
    /// grid, and its EditValue is the value-member of the chosen row. Of the eight, only AdrField1
    /// has its inner GridView held in a field, the one right after this block.
    /// </summary>
    [AccessedThroughProperty("AdrField8GridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _AdrField8GridLookUpEdit;
    [AccessedThroughProperty("AdrField7GridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _AdrField7GridLookUpEdit;
    [AccessedThroughProperty("AdrField6GridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _AdrField6GridLookUpEdit;
    [AccessedThroughProperty("AdrField5GridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _AdrField5GridLookUpEdit;
    [AccessedThroughProperty("AdrField4GridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _AdrField4GridLookUpEdit;
    [AccessedThroughProperty("AdrField3GridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _AdrField3GridLookUpEdit;
    [AccessedThroughProperty("AdrField2GridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _AdrField2GridLookUpEdit;
    [AccessedThroughProperty("AdrField1GridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _AdrField1GridLookUpEdit;
    [AccessedThroughProperty("AdrField1GridLookUpEditView")] private DevExpress.XtraGrid.Views.Grid.GridView _AdrField1GridLookUpEditView;
    /// <summary>
    /// GridLookUpEdit whose matching list source is ZustaendigBindingSource, declared further down.
    /// </summary>
    [AccessedThroughProperty("AdrZustaendigGridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _AdrZustaendigGridLookUpEdit;
    /// <summary>
    /// Six GridLookUpEdits, Index1 to Index6. Each has a BindingSource with a matching name in the
    /// binding-source block below.
    /// </summary>
    [AccessedThroughProperty("Index1GridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _Index1GridLookUpEdit;
    [AccessedThroughProperty("Index2GridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _Index2GridLookUpEdit;
    [AccessedThroughProperty("Index3GridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _Index3GridLookUpEdit;
    [AccessedThroughProperty("Index4GridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _Index4GridLookUpEdit;
    [AccessedThroughProperty("Index5GridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _Index5GridLookUpEdit;
    [AccessedThroughProperty("Index6GridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _Index6GridLookUpEdit;
    /// <summary>
    /// PopupMenu named PopupMenuSelectedAddress. A DevExpress PopupMenu only appears when shown,
    /// either on request or when linked to a bar item as its drop-down.
    /// </summary>
    [AccessedThroughProperty("PopupMenuSelectedAddress")] private DevExpress.XtraBars.PopupMenu _PopupMenuSelectedAddress;
    /// <summary>
    /// BarButtonItems are ribbon commands. Clicking one raises its ItemClick event, and its Enabled
    /// and Visibility settings decide whether the user can reach it. The items below belong to the
    /// ribbon page groups declared around them.
    /// </summary>
    [AccessedThroughProperty("BarButtonItemSaveAndClose")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemSaveAndClose;
    [AccessedThroughProperty("BarButtonItemDelete")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemDelete;
    [AccessedThroughProperty("BarButtonItemNewAP")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemNewAP;
    [AccessedThroughProperty("BarButtonItemNewActivity")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemNewActivity;
    [AccessedThroughProperty("BarButtonItemNewCall")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemNewCall;
    [AccessedThroughProperty("BarButtonItemWebsite")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemWebsite;
    [AccessedThroughProperty("BarButtonItemLandscape")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemLandscape;
    /// <summary>
    /// Page group named RibbonPageGroupCommunicate. A RibbonPageGroup only collects links to bar
    /// items on one ribbon page.
    /// </summary>
    [AccessedThroughProperty("RibbonPageGroupCommunicate")] private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupCommunicate;
    [AccessedThroughProperty("BarButtonItemShowOlContact")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowOlContact;
    /// <summary>
    /// AutoHideContainer that holds dock panels auto-hidden along the bottom edge. A second one,
    /// for the right edge, is declared further down.
    /// </summary>
    [AccessedThroughProperty("hideContainerBottom")] private DevExpress.XtraBars.Docking.AutoHideContainer _hideContainerBottom;
    /// <summary>
    /// SimpleButton named SimpleButtonNewText. It is hosted in the layout through
    /// LayoutControlItemNewTextButton, declared further down.
    /// </summary>
    [AccessedThroughProperty("SimpleButtonNewText")] private DevExpress.XtraEditors.SimpleButton _SimpleButtonNewText;
    /// <summary>
    /// Dock panel with its ControlContainer. TaskViewControl fields for showing tasks appear later,
    /// next to DockPanelTasksAp.
    /// </summary>
    [AccessedThroughProperty("DockPanelTasksCompany")] private DevExpress.XtraBars.Docking.DockPanel _DockPanelTasksCompany;
    [AccessedThroughProperty("ControlContainer1")] private DevExpress.XtraBars.Docking.ControlContainer _ControlContainer1;
    /// <summary>
    /// Save and new-mail ribbon commands. Like every BarButtonItem here, they do nothing until an
    /// ItemClick handler is attached.
    /// </summary>
    [AccessedThroughProperty("BarButtonItemSave")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemSave;
    [AccessedThroughProperty("BarButtonItemNewMail")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemNewMail;
    /// <summary>
    /// First of sixteen BindingSources. Fifteen of them match a lookup editor above by name: Index1
    /// to Index6, AdrField1 to AdrField8, and Zustaendig for AdrZustaendigGridLookUpEdit.
    /// MasterDataBindingSource has no editor of matching name in this list. The AdrField sources
    /// are not declared in numeric order.
    /// </summary>
    [AccessedThroughProperty("Index1BindingSource")] private System.Windows.Forms.BindingSource _Index1BindingSource;
    [AccessedThroughProperty("MasterDataBindingSource")] private System.Windows.Forms.BindingSource _MasterDataBindingSource;
    [AccessedThroughProperty("Index2BindingSource")] private System.Windows.Forms.BindingSource _Index2BindingSource;
    [AccessedThroughProperty("Index3BindingSource")] private System.Windows.Forms.BindingSource _Index3BindingSource;
    [AccessedThroughProperty("Index4BindingSource")] private System.Windows.Forms.BindingSource _Index4BindingSource;
    [AccessedThroughProperty("Index5BindingSource")] private System.Windows.Forms.BindingSource _Index5BindingSource;
    [AccessedThroughProperty("Index6BindingSource")] private System.Windows.Forms.BindingSource _Index6BindingSource;
    [AccessedThroughProperty("AdrField7BindingSource")] private System.Windows.Forms.BindingSource _AdrField7BindingSource;
    [AccessedThroughProperty("AdrField6BindingSource")] private System.Windows.Forms.BindingSource _AdrField6BindingSource;
    [AccessedThroughProperty("AdrField5BindingSource")] private System.Windows.Forms.BindingSource _AdrField5BindingSource;
    [AccessedThroughProperty("AdrField4BindingSource")] private System.Windows.Forms.BindingSource _AdrField4BindingSource;
    [AccessedThroughProperty("AdrField8BindingSource")] private System.Windows.Forms.BindingSource _AdrField8BindingSource;
    [AccessedThroughProperty("AdrField3BindingSource")] private System.Windows.Forms.BindingSource _AdrField3BindingSource;
    [AccessedThroughProperty("AdrField2BindingSource")] private System.Windows.Forms.BindingSource _AdrField2BindingSource;
    [AccessedThroughProperty("AdrField1BindingSource")] private System.Windows.Forms.BindingSource _AdrField1BindingSource;
    [AccessedThroughProperty("ZustaendigBindingSource")] private System.Windows.Forms.BindingSource _ZustaendigBindingSource;
    /// <summary>
    /// Ribbon page, group and category with Apply and Cancel commands. A RibbonPageCategory groups
    /// pages under a colored header and can be shown or hidden as a whole.
    /// </summary>
    [AccessedThroughProperty("RibbonPageActivityContact")] private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPageActivityContact;
    [AccessedThroughProperty("RibbonPageGroupActionActivityContact")] private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupActionActivityContact;
    [AccessedThroughProperty("BarButtonItemApply")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemApply;
    [AccessedThroughProperty("BarButtonItemCancel")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemCancel;
    [AccessedThroughProperty("RibbonPageCategoryActivityContact")] private DevExpress.XtraBars.Ribbon.RibbonPageCategory _RibbonPageCategoryActivityContact;
    /// <summary>
    /// Plain WinForms Button, the only System.Windows.Forms.Button among these controls; all other
    /// buttons are DevExpress items.
    /// </summary>
    [AccessedThroughProperty("cmdClose")] private System.Windows.Forms.Button _cmdClose;
    /// <summary>
    /// BarStaticItem named BarStaticItemLizenz. A static item shows text or an image but raises no
    /// click command of its own.
    /// </summary>
    [AccessedThroughProperty("BarStaticItemLizenz")] private DevExpress.XtraBars.BarStaticItem _BarStaticItemLizenz;
    /// <summary>
    /// Appointment command, a PopupMenu and a meeting-request command. Linking the popup menu to a
    /// button with a drop-down style is what makes it open from that button.
    /// </summary>
    [AccessedThroughProperty("BarButtonItemNewAppointment")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemNewAppointment;
    [AccessedThroughProperty("PopupMenuAppointment")] private DevExpress.XtraBars.PopupMenu _PopupMenuAppointment;
    [AccessedThroughProperty("BarButtonItemNewMeetingRequest")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemNewMeetingRequest;
    /// <summary>
    /// Second RibbonPageCategory, with its own page and groups. The commands that follow in this
    /// block include save-as, close, undo, design and publish.
    /// </summary>
    [AccessedThroughProperty("RibbonPageCategoryCustomize")] private DevExpress.XtraBars.Ribbon.RibbonPageCategory _RibbonPageCategoryCustomize;
    [AccessedThroughProperty("RibbonPageCustomize")] private DevExpress.XtraBars.Ribbon.RibbonPage _RibbonPageCustomize;
    [AccessedThroughProperty("RibbonPageGroupcustomizeActions")] private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupcustomizeActions;
    [AccessedThroughProperty("RibbonPageGroupForm")] private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupForm;
    [AccessedThroughProperty("BarButtonItemSaveAs")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemSaveAs;
    [AccessedThroughProperty("BarButtonItemCustomizeClose")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemCustomizeClose;
    [AccessedThroughProperty("BarButtonItemdesignForm")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemdesignForm;
    [AccessedThroughProperty("BarButtonItemPublishForm")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemPublishForm;
    [AccessedThroughProperty("BarButtonItemCustomizeUndo")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemCustomizeUndo;
    [AccessedThroughProperty("BarButtonItemCustomizeOrgDesign")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemCustomizeOrgDesign;
    /// <summary>
    /// Dock panel holding a second LayoutControl with its root group. This LayoutControl is
    /// separate from ElledexItemFormLayoutControl, so items added to one never show in the other.
    /// </summary>
    [AccessedThroughProperty("DockPanelUserProperties")] private DevExpress.XtraBars.Docking.DockPanel _DockPanelUserProperties;
    [AccessedThroughProperty("ControlContainer2")] private DevExpress.XtraBars.Docking.ControlContainer _ControlContainer2;
    [AccessedThroughProperty("LayoutControlUserProperties")] private DevExpress.XtraLayout.LayoutControl _LayoutControlUserProperties;
    [AccessedThroughProperty("LayoutControlGroupUserProperties")] private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroupUserProperties;
    /// <summary>
    /// AutoHideContainer for panels auto-hidden on the right edge.
    /// </summary>
    [AccessedThroughProperty("hideContainerRight")] private DevExpress.XtraBars.Docking.AutoHideContainer _hideContainerRight;
    /// <summary>
    /// LayoutControlItems that host the middle-name, spouse, company, department and office
    /// editors. Each item decides the caption and position of the control it hosts.
    /// </summary>
    [AccessedThroughProperty("MiddleNameTextEdititem")] private DevExpress.XtraLayout.LayoutControlItem _MiddleNameTextEdititem;
    [AccessedThroughProperty("SpouseTextEdititem")] private DevExpress.XtraLayout.LayoutControlItem _SpouseTextEdititem;
    [AccessedThroughProperty("LayoutControlGroupCompany")] private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroupCompany;
    [AccessedThroughProperty("CompanyNameTextEdititem")] private DevExpress.XtraLayout.LayoutControlItem _CompanyNameTextEdititem;
    [AccessedThroughProperty("DepartmentTextEdititem")] private DevExpress.XtraLayout.LayoutControlItem _DepartmentTextEdititem;
    [AccessedThroughProperty("OfficeTextEdititem")] private DevExpress.XtraLayout.LayoutControlItem _OfficeTextEdititem;
    /// <summary>
    /// TabbedControlGroup: each tab page inside it is a LayoutControlGroup. Groups such as
    /// LayoutControlGroupDetails can therefore appear as tabs, and only the selected tab is visible
    /// at a time.
    /// </summary>
    [AccessedThroughProperty("TabbedControlGroupMain")] private DevExpress.XtraLayout.TabbedControlGroup _TabbedControlGroupMain;
    [AccessedThroughProperty("LayoutControlGroupDetails")] private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroupDetails;
    [AccessedThroughProperty("LayoutControlItem9")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem9;
    /// <summary>
    /// Layout group named LayoutControlGroupVorbelegung, with items for Index1 to Index6 and for
    /// LayoutControlItemZuständig. The last is the only field name here with a non-ASCII letter,
    /// and its attribute string carries the same letter.
    /// </summary>
    [AccessedThroughProperty("LayoutControlGroupVorbelegung")] private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroupVorbelegung;
    [AccessedThroughProperty("LayoutControlItemIndex1")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemIndex1;
    [AccessedThroughProperty("LayoutControlItemIndex2")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemIndex2;
    [AccessedThroughProperty("LayoutControlItemIndex3")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemIndex3;
    [AccessedThroughProperty("LayoutControlItemIndex4")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemIndex4;
    [AccessedThroughProperty("LayoutControlItemIndex5")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemIndex5;
    [AccessedThroughProperty("LayoutControlItemIndex6")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemIndex6;
    [AccessedThroughProperty("LayoutControlItemZuständig")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemZuständig;
    /// <summary>
    /// By their declared types, the fields named itemN, EmptySpaceItemN and Leerraum are
    /// EmptySpaceItems, and SimpleSeparator fields draw lines. Neither kind hosts a control, so
    /// removing one changes spacing only.
    /// </summary>
    [AccessedThroughProperty("item8")] private DevExpress.XtraLayout.EmptySpaceItem _item8;
    /// <summary>
    /// Items for the user fields and for the profession, title-predicate and suffix editors.
    /// Numbered items such as LayoutControlItem8 give no hint of what they host; only the control
    /// assignment in the layout shows that.
    /// </summary>
    [AccessedThroughProperty("LayoutControlItemAdrUser4")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrUser4;
    [AccessedThroughProperty("LayoutControlItemAdrUser3")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrUser3;
    [AccessedThroughProperty("LayoutControlItem8")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem8;
    [AccessedThroughProperty("LayoutControlItemAdrUser1")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrUser1;
    [AccessedThroughProperty("LayoutControlItemAdrUser2")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrUser2;
    [AccessedThroughProperty("LayoutControlItemProfession")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemProfession;
    [AccessedThroughProperty("LayoutControlItem7")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem7;
    [AccessedThroughProperty("LayoutControlItemTitlePredicate")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemTitlePredicate;
    [AccessedThroughProperty("LayoutControlItem6")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem6;
    [AccessedThroughProperty("LayoutControlItemSuffix")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemSuffix;
    [AccessedThroughProperty("LayoutControlItem5")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem5;
    [AccessedThroughProperty("EmptySpaceItem5")] private DevExpress.XtraLayout.EmptySpaceItem _EmptySpaceItem5;
    [AccessedThroughProperty("item0")] private DevExpress.XtraLayout.EmptySpaceItem _item0;
    [AccessedThroughProperty("Leerraum")] private DevExpress.XtraLayout.EmptySpaceItem _Leerraum;
    [AccessedThroughProperty("item1")] private DevExpress.XtraLayout.SimpleSeparator _item1;
    [AccessedThroughProperty("item2")] private DevExpress.XtraLayout.EmptySpaceItem _item2;
    [AccessedThroughProperty("item4")] private DevExpress.XtraLayout.EmptySpaceItem _item4;
    [AccessedThroughProperty("item6")] private DevExpress.XtraLayout.EmptySpaceItem _item6;
    [AccessedThroughProperty("item7")] private DevExpress.XtraLayout.EmptySpaceItem _item7;
    /// <summary>
    /// Declared as a LayoutControlGroup, not a GroupControl, despite the name
    /// GroupControlAnsprechpartner. The declared type is the one that counts.
    /// </summary>
    [AccessedThroughProperty("GroupControlAnsprechpartner")] private DevExpress.XtraLayout.LayoutControlGroup _GroupControlAnsprechpartner;
    /// <summary>
    /// Items for title, first and last name, plus numbered items and separators, then the
    /// academic-title and job-title items. The numbered items give no hint of what they host.
    /// </summary>
    [AccessedThroughProperty("LayoutControlItemTitle")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemTitle;
    [AccessedThroughProperty("LayoutControlItemFirstName")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemFirstName;
    [AccessedThroughProperty("LayoutControlItemLastName")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemLastName;
    [AccessedThroughProperty("LayoutControlItem13")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem13;
    [AccessedThroughProperty("LayoutControlItem17")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem17;
    [AccessedThroughProperty("LayoutControlItem19")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem19;
    [AccessedThroughProperty("LayoutControlItem21")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem21;
    [AccessedThroughProperty("LayoutControlItem31")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem31;
    [AccessedThroughProperty("LayoutControlItem32")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem32;
    [AccessedThroughProperty("EmptySpaceItem3")] private DevExpress.XtraLayout.EmptySpaceItem _EmptySpaceItem3;
    [AccessedThroughProperty("LayoutControlItem11")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem11;
    [AccessedThroughProperty("LayoutControlItem12")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem12;
    [AccessedThroughProperty("LayoutControlItem33")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem33;
    [AccessedThroughProperty("LayoutControlItem51")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem51;
    [AccessedThroughProperty("SimpleSeparator2")] private DevExpress.XtraLayout.SimpleSeparator _SimpleSeparator2;
    [AccessedThroughProperty("SimpleSeparator3")] private DevExpress.XtraLayout.SimpleSeparator _SimpleSeparator3;
    [AccessedThroughProperty("LayoutControlItemTitleAcademic")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemTitleAcademic;
    [AccessedThroughProperty("LayoutControlItemJobTitle")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemJobTitle;
    [AccessedThroughProperty("item10")] private DevExpress.XtraLayout.EmptySpaceItem _item10;
    [AccessedThroughProperty("item9")] private DevExpress.XtraLayout.EmptySpaceItem _item9;
    /// <summary>
    /// Layout group named LayoutControlGroupPhoneDetails, followed by sixteen numbered
    /// LayoutControlItems. That is three fewer than the nineteen number editors above.
    /// </summary>
    [AccessedThroughProperty("LayoutControlGroupPhoneDetails")] private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroupPhoneDetails;
    [AccessedThroughProperty("LayoutControlItem24")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem24;
    [AccessedThroughProperty("LayoutControlItem20")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem20;
    [AccessedThroughProperty("LayoutControlItem23")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem23;
    [AccessedThroughProperty("LayoutControlItem29")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem29;
    [AccessedThroughProperty("LayoutControlItem28")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem28;
    [AccessedThroughProperty("LayoutControlItem22")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem22;
    [AccessedThroughProperty("LayoutControlItem15")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem15;
    [AccessedThroughProperty("LayoutControlItem26")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem26;
    [AccessedThroughProperty("LayoutControlItem27")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem27;
    [AccessedThroughProperty("LayoutControlItem30")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem30;
    [AccessedThroughProperty("LayoutControlItem25")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem25;
    [AccessedThroughProperty("LayoutControlItem16")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem16;
    [AccessedThroughProperty("LayoutControlItem18")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem18;
    [AccessedThroughProperty("LayoutControlItem14")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem14;
    [AccessedThroughProperty("item3")] private DevExpress.XtraLayout.SimpleSeparator _item3;
    [AccessedThroughProperty("item5")] private DevExpress.XtraLayout.SimpleSeparator _item5;
    [AccessedThroughProperty("item11")] private DevExpress.XtraLayout.EmptySpaceItem _item11;
    [AccessedThroughProperty("item12")] private DevExpress.XtraLayout.EmptySpaceItem _item12;
    /// <summary>
    /// Layout group named LayoutControlGroupAppointmentInfo, with six numbered items, an empty
    /// space and a separator.
    /// </summary>
    [AccessedThroughProperty("LayoutControlGroupAppointmentInfo")] private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroupAppointmentInfo;
    [AccessedThroughProperty("LayoutControlItem53")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem53;
    [AccessedThroughProperty("LayoutControlItem55")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem55;
    [AccessedThroughProperty("LayoutControlItem59")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem59;
    [AccessedThroughProperty("LayoutControlItem61")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem61;
    [AccessedThroughProperty("LayoutControlItem57")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem57;
    [AccessedThroughProperty("LayoutControlItem54")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem54;
    [AccessedThroughProperty("EmptySpaceItem1")] private DevExpress.XtraLayout.EmptySpaceItem _EmptySpaceItem1;
    [AccessedThroughProperty("SimpleSeparator11")] private DevExpress.XtraLayout.SimpleSeparator _SimpleSeparator11;
    [AccessedThroughProperty("item13")] private DevExpress.XtraLayout.EmptySpaceItem _item13;
    /// <summary>
    /// Layout item hosting the FileAs editor, a ComboBoxEdit and not a GridLookUpEdit.
    /// </summary>
    [AccessedThroughProperty("LayoutControlItemFileAs")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemFileAs;
    [AccessedThroughProperty("SimpleSeparator5")] private DevExpress.XtraLayout.SimpleSeparator _SimpleSeparator5;
    /// <summary>
    /// Body group, then the AdrFields group with one item per AdrField lookup, 1 to 8, declared in
    /// mixed order.
    /// </summary>
    [AccessedThroughProperty("LayoutControlGroupBody")] private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroupBody;
    [AccessedThroughProperty("EmptySpaceItem8")] private DevExpress.XtraLayout.EmptySpaceItem _EmptySpaceItem8;
    [AccessedThroughProperty("LayoutControlItemNewTextButton")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemNewTextButton;
    [AccessedThroughProperty("LayoutControlGroupAdrFields")] private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroupAdrFields;
    [AccessedThroughProperty("LayoutControlItemAdrField2")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrField2;
    [AccessedThroughProperty("LayoutControlItemAdrField1")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrField1;
    [AccessedThroughProperty("LayoutControlItemAdrField3")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrField3;
    [AccessedThroughProperty("LayoutControlItemAdrField4")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrField4;
    [AccessedThroughProperty("LayoutControlItemAdrField7")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrField7;
    [AccessedThroughProperty("LayoutControlItemAdrField6")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrField6;
    [AccessedThroughProperty("LayoutControlItemAdrField5")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrField5;
    [AccessedThroughProperty("LayoutControlItemAdrField8")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAdrField8;
    [AccessedThroughProperty("EmptySpaceItem2")] private DevExpress.XtraLayout.EmptySpaceItem _EmptySpaceItem2;
    [AccessedThroughProperty("EmptySpaceItem4")] private DevExpress.XtraLayout.EmptySpaceItem _EmptySpaceItem4;
    /// <summary>
    /// Declared as a LookUpEdit even though its name ends in ComboBoxEdit. A LookUpEdit shows a
    /// plain drop-down list, not a grid, and its EditValue is the value-member of the chosen row.
    /// WorkingsBindingSource, declared next, is the BindingSource named beside it.
    /// </summary>
    [AccessedThroughProperty("TerminTaetigkeitComboBoxEdit")] private DevExpress.XtraEditors.LookUpEdit _TerminTaetigkeitComboBoxEdit;
    [AccessedThroughProperty("WorkingsBindingSource")] private System.Windows.Forms.BindingSource _WorkingsBindingSource;
    /// <summary>
    /// Ribbon command named BarButtonItemResetWindow.
    /// </summary>
    [AccessedThroughProperty("BarButtonItemResetWindow")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemResetWindow;
    /// <summary>
    /// RichEditControl holding a rich-text document, with its layout item. Its content is a
    /// document model rather than a simple string value like the TextEdits.
    /// </summary>
    [AccessedThroughProperty("RichEditControlBody")] private DevExpress.XtraRichEdit.RichEditControl _RichEditControlBody;
    [AccessedThroughProperty("LayoutControlItemBody")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemBody;
    /// <summary>
    /// CheckEdit named CopyBodyCheckEdit. A CheckEdit's EditValue is a Boolean by default, and it
    /// can also show an in-between state when allowed to.
    /// </summary>
    [AccessedThroughProperty("CopyBodyCheckEdit")] private DevExpress.XtraEditors.CheckEdit _CopyBodyCheckEdit;
    [AccessedThroughProperty("LayoutControlItemCopyBody")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemCopyBody;
    [AccessedThroughProperty("EmptySpaceItem7")] private DevExpress.XtraLayout.EmptySpaceItem _EmptySpaceItem7;
    /// <summary>
    /// ApplicationMenu for the ribbon, followed by print, report design and export commands.
    /// </summary>
    [AccessedThroughProperty("ApplicationMenu1")] private DevExpress.XtraBars.Ribbon.ApplicationMenu _ApplicationMenu1;
    [AccessedThroughProperty("BarButtonItemPrint")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemPrint;
    [AccessedThroughProperty("BarButtonItemDesignReport")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemDesignReport;
    [AccessedThroughProperty("BarButtonItemExport")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemExport;
    /// <summary>
    /// PopupMenu and its new-field command, both carrying AdrField in their names.
    /// </summary>
    [AccessedThroughProperty("PopupMenuAdrFields")] private DevExpress.XtraBars.PopupMenu _PopupMenuAdrFields;
    [AccessedThroughProperty("BarButtonItemNewAdrField")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemNewAdrField;
    /// <summary>
    /// Two BarStaticItems showing text, followed by a history command.
    /// </summary>
    [AccessedThroughProperty("BarStaticItemErstelltAmVon")] private DevExpress.XtraBars.BarStaticItem _BarStaticItemErstelltAmVon;
    [AccessedThroughProperty("BarStaticItemFolder")] private DevExpress.XtraBars.BarStaticItem _BarStaticItemFolder;
    [AccessedThroughProperty("BarButtonItemHistory")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemHistory;
    /// <summary>
    /// ImageListBoxControl with its layout item. It lists entries with an image each.
    /// ImageCollectionAttachments, further down, is an image store whose name matches.
    /// </summary>
    [AccessedThroughProperty("ImageListBoxControlAttachments")] private DevExpress.XtraEditors.ImageListBoxControl _ImageListBoxControlAttachments;
    [AccessedThroughProperty("LayoutControlItemAttachments")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemAttachments;
    /// <summary>
    /// Ribbon commands named for auto tab order and Umsatz, and the Umsatz page group.
    /// </summary>
    [AccessedThroughProperty("BarButtonItemEnableAutoTabOrder")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemEnableAutoTabOrder;
    [AccessedThroughProperty("BarButtonItemUmsatz")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemUmsatz;
    [AccessedThroughProperty("RibbonPageGroupUmsatz")] private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupUmsatz;
    /// <summary>
    /// Six BindingSources: salutations, job title, academic title, profession, title predicate and
    /// suffix. The salutation source has no editor of matching name; the other five pair by name
    /// with the GridLookUpEdits below.
    /// </summary>
    [AccessedThroughProperty("SalutionsBindingSource")] private System.Windows.Forms.BindingSource _SalutionsBindingSource;
    [AccessedThroughProperty("JobTitleBindingSource")] private System.Windows.Forms.BindingSource _JobTitleBindingSource;
    [AccessedThroughProperty("TitelAcademicBindingSource")] private System.Windows.Forms.BindingSource _TitelAcademicBindingSource;
    [AccessedThroughProperty("ProfessionBindingSource")] private System.Windows.Forms.BindingSource _ProfessionBindingSource;
    [AccessedThroughProperty("TitlePredicateBindingSource")] private System.Windows.Forms.BindingSource _TitlePredicateBindingSource;
    [AccessedThroughProperty("SuffixBindingSource")] private System.Windows.Forms.BindingSource _SuffixBindingSource;
    /// <summary>
    /// Six GridLookUpEdits, each followed by the GridView that renders its drop-down grid. The
    /// views are named GridLookUpEdit1View and GridView1 to GridView5, so a view's name does not
    /// say which editor it belongs to. The pairing comes only from declaration order. Four of these
    /// editors are named ComboBoxEdit but are grid lookups.
    /// </summary>
    [AccessedThroughProperty("TitleAcademicGridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _TitleAcademicGridLookUpEdit;
    [AccessedThroughProperty("GridLookUpEdit1View")] private DevExpress.XtraGrid.Views.Grid.GridView _GridLookUpEdit1View;
    [AccessedThroughProperty("TitleComboBoxEdit")] private DevExpress.XtraEditors.GridLookUpEdit _TitleComboBoxEdit;
    [AccessedThroughProperty("GridView1")] private DevExpress.XtraGrid.Views.Grid.GridView _GridView1;
    [AccessedThroughProperty("ProfessionComboBoxEdit")] private DevExpress.XtraEditors.GridLookUpEdit _ProfessionComboBoxEdit;
    [AccessedThroughProperty("GridView2")] private DevExpress.XtraGrid.Views.Grid.GridView _GridView2;
    [AccessedThroughProperty("TitlePredicateGridLookUpEdit")] private DevExpress.XtraEditors.GridLookUpEdit _TitlePredicateGridLookUpEdit;
    [AccessedThroughProperty("GridView3")] private DevExpress.XtraGrid.Views.Grid.GridView _GridView3;
    [AccessedThroughProperty("SuffixComboBoxEdit")] private DevExpress.XtraEditors.GridLookUpEdit _SuffixComboBoxEdit;
    [AccessedThroughProperty("GridView4")] private DevExpress.XtraGrid.Views.Grid.GridView _GridView4;
    [AccessedThroughProperty("JobTitleComboBoxEdit")] private DevExpress.XtraEditors.GridLookUpEdit _JobTitleComboBoxEdit;
    [AccessedThroughProperty("GridView5")] private DevExpress.XtraGrid.Views.Grid.GridView _GridView5;
    /// <summary>
    /// Dock panel and ControlContainer, followed by a CategoriesControl, a project control type
    /// declared here like the DevExpress ones.
    /// </summary>
    [AccessedThroughProperty("DockPanelCategories")] private DevExpress.XtraBars.Docking.DockPanel _DockPanelCategories;
    [AccessedThroughProperty("ControlContainer3")] private DevExpress.XtraBars.Docking.ControlContainer _ControlContainer3;
    [AccessedThroughProperty("CategoriesControl1")] private CategoriesControl _CategoriesControl1;
    /// <summary>
    /// Commands named for generating from the clipboard and forwarding as a vCard. vCard is the
    /// standard text format for exchanging contact cards.
    /// </summary>
    [AccessedThroughProperty("BarButtonItemGenerateFromClipboard")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemGenerateFromClipboard;
    [AccessedThroughProperty("BarButtonItemForwardAsVCard")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemForwardAsVCard;
    /// <summary>
    /// Popup menu field of type PopupMenuDailer, then a new-document command and a
    /// PopupMenuTemplates field. Both popup types are project types.
    /// </summary>
    [AccessedThroughProperty("PopupMenuDailer1")] private PopupMenuDailer _PopupMenuDailer1;
    [AccessedThroughProperty("BarButtonItemNewDocument")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemNewDocument;
    [AccessedThroughProperty("PopupMenuTemplates1")] private PopupMenuTemplates _PopupMenuTemplates1;
    /// <summary>
    /// Dock panel, ControlContainer and a ContactLinkControl. Like the other panels, it is reached
    /// through the DockManager above.
    /// </summary>
    [AccessedThroughProperty("DockPanelContactLinks")] private DevExpress.XtraBars.Docking.DockPanel _DockPanelContactLinks;
    [AccessedThroughProperty("ControlContainer5")] private DevExpress.XtraBars.Docking.ControlContainer _ControlContainer5;
    [AccessedThroughProperty("ContactLinkControl1")] private ContactLinkControl _ContactLinkControl1;
    /// <summary>
    /// DXValidationProvider: it holds validation rules per editor. Its Validate method checks them
    /// and shows error icons on editors that fail, and it can also validate an editor when it loses
    /// focus.
    /// </summary>
    [AccessedThroughProperty("DxValidationProvider1")] private DevExpress.XtraEditors.DXErrorProvider.DXValidationProvider _DxValidationProvider1;
    /// <summary>
    /// Hobby and referred-by TextEdits with their layout items.
    /// </summary>
    [AccessedThroughProperty("HobbyTextEdit")] private DevExpress.XtraEditors.TextEdit _HobbyTextEdit;
    [AccessedThroughProperty("ReferredByTextEdit")] private DevExpress.XtraEditors.TextEdit _ReferredByTextEdit;
    [AccessedThroughProperty("LayoutControlItemReferredBy")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemReferredBy;
    [AccessedThroughProperty("LayoutControlItemHobby")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemHobby;
    /// <summary>
    /// Command named BarButtonItemLoadFormular.
    /// </summary>
    [AccessedThroughProperty("BarButtonItemLoadFormular")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemLoadFormular;
    /// <summary>
    /// Three CheckEdits, then three ButtonEdits, forming business, home and other address pairs. A
    /// ButtonEdit is a text box with embedded buttons that raise ButtonClick, separate from typing
    /// in the text.
    /// </summary>
    [AccessedThroughProperty("CheckEditBusinessAdress")] private DevExpress.XtraEditors.CheckEdit _CheckEditBusinessAdress;
    [AccessedThroughProperty("CheckEditHomeAdresss")] private DevExpress.XtraEditors.CheckEdit _CheckEditHomeAdresss;
    [AccessedThroughProperty("CheckEditOtherAdress")] private DevExpress.XtraEditors.CheckEdit _CheckEditOtherAdress;
    [AccessedThroughProperty("ButtonEditBusinessAdress")] private DevExpress.XtraEditors.ButtonEdit _ButtonEditBusinessAdress;
    [AccessedThroughProperty("ButtonEditHomeAdress")] private DevExpress.XtraEditors.ButtonEdit _ButtonEditHomeAdress;
    [AccessedThroughProperty("ButtonEditOtherAdress")] private DevExpress.XtraEditors.ButtonEdit _ButtonEditOtherAdress;
    /// <summary>
    /// Layout group for the address pairs: three check items, then three address items, declared in
    /// the same order as the editors.
    /// </summary>
    [AccessedThroughProperty("LayoutControlGroupAddress")] private DevExpress.XtraLayout.LayoutControlGroup _LayoutControlGroupAddress;
    [AccessedThroughProperty("LayoutControlItemCheckBusiness")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemCheckBusiness;
    [AccessedThroughProperty("LayoutControlItemCheckPrivate")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemCheckPrivate;
    [AccessedThroughProperty("LayoutControlItemCheckOther")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemCheckOther;
    [AccessedThroughProperty("LayoutControlItemBusinessAddr")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemBusinessAddr;
    [AccessedThroughProperty("LayoutControlItemPrivateAddr")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemPrivateAddr;
    [AccessedThroughProperty("LayoutControlItemOthherAddr")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemOthherAddr;
    /// <summary>
    /// PopupMenu and its overwrite command, both named for the clipboard.
    /// </summary>
    [AccessedThroughProperty("PopupMenuRefreshClipboard")] private DevExpress.XtraBars.PopupMenu _PopupMenuRefreshClipboard;
    [AccessedThroughProperty("BarButtonItemGenerateFromClipboardOverwrite")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemGenerateFromClipboardOverwrite;
    /// <summary>
    /// PopupMenu named PopupMenuSaveAndNewActivity, then a new-appointment-with-body command. The
    /// flag isOpendPopupMenuSaveAndNewActivity further down shares its name.
    /// </summary>
    [AccessedThroughProperty("PopupMenuSaveAndNewActivity")] private DevExpress.XtraBars.PopupMenu _PopupMenuSaveAndNewActivity;
    [AccessedThroughProperty("BarButtonItemNewAppointmentWithBody")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemNewAppointmentWithBody;
    /// <summary>
    /// Unsuffixed closing and title combo boxes of type ComboBoxEditMultiLine. Their group,
    /// gpBriefStandard, is declared near the top of this list.
    /// </summary>
    [AccessedThroughProperty("LetterCloseComboBoxEdit")] private ComboBoxEditMultiLine _LetterCloseComboBoxEdit;
    [AccessedThroughProperty("LetterTitleComboBoxEdit")] private ComboBoxEditMultiLine _LetterTitleComboBoxEdit;
    /// <summary>
    /// Command and page group named for ProcessStart, followed by support, remote-maintenance,
    /// info, close, master-data, configuration and update commands.
    /// </summary>
    [AccessedThroughProperty("BarButtonItemProcessStart")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemProcessStart;
    [AccessedThroughProperty("RibbonPageGroupProcessStart")] private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupProcessStart;
    [AccessedThroughProperty("BarButtonItemSupportanfrage")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemSupportanfrage;
    [AccessedThroughProperty("BarButtonItemFernwartung")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemFernwartung;
    [AccessedThroughProperty("BarButtonItemInfo")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemInfo;
    [AccessedThroughProperty("BarButtonItemClose")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemClose;
    [AccessedThroughProperty("BarButtonItemShowMasterData")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowMasterData;
    [AccessedThroughProperty("BarButtonItemShowUserConfig")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowUserConfig;
    [AccessedThroughProperty("BarButtonItemShowConfig")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowConfig;
    [AccessedThroughProperty("BarButtonItemCheckUpdate")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemCheckUpdate;
    [AccessedThroughProperty("BarButtonItemSupport")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemSupport;
    /// <summary>
    /// Folder-configuration popup of a project type, then a NewItemController, another project
    /// type. A second pair of these same two types, for contacts, ends this list.
    /// </summary>
    [AccessedThroughProperty("PopupMenuOutlookFolderConfigTasks")] private PopupMenuOutlookFolderConfig _PopupMenuOutlookFolderConfigTasks;
    [AccessedThroughProperty("NewTaskItemController")] private NewItemController _NewTaskItemController;
    /// <summary>
    /// Info-document command with its page group, then a forward-as-business-card command.
    /// </summary>
    [AccessedThroughProperty("BarButtonItemInfoDokument")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemInfoDokument;
    [AccessedThroughProperty("RibbonPageGroupDocs")] private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupDocs;
    [AccessedThroughProperty("BarButtonItemForwardAsBusinessCard")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemForwardAsBusinessCard;
    /// <summary>
    /// Component of type ContainerFixComponent from the project's own helper namespace.
    /// </summary>
    [AccessedThroughProperty("ContainerFixComponent1")] private Elledex.VisualStudioHelper.ContainerFixComponent _ContainerFixComponent1;
    /// <summary>
    /// DocumentManager with two views. A DocumentManager shows its documents through one View at a
    /// time, so holding both a NoDocumentsView and a TabbedView lets code switch between them.
    /// </summary>
    [AccessedThroughProperty("DocumentManager1")] private DevExpress.XtraBars.Docking2010.DocumentManager _DocumentManager1;
    [AccessedThroughProperty("NoDocumentsView1")] private DevExpress.XtraBars.Docking2010.Views.NoDocuments.NoDocumentsView _NoDocumentsView1;
    [AccessedThroughProperty("TabbedView1")] private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView _TabbedView1;
    /// <summary>
    /// Dock panel and ControlContainer followed by two TaskViewControl fields, TaskViewAp and
    /// TaskViewCompany. Which panel hosts which view is set where the controls are added, not here.
    /// </summary>
    [AccessedThroughProperty("DockPanelTasksAp")] private DevExpress.XtraBars.Docking.DockPanel _DockPanelTasksAp;
    [AccessedThroughProperty("ControlContainer4")] private DevExpress.XtraBars.Docking.ControlContainer _ControlContainer4;
    [AccessedThroughProperty("TaskViewAp")] private TaskViewControl _TaskViewAp;
    [AccessedThroughProperty("TaskViewCompany")] private TaskViewControl _TaskViewCompany;
    /// <summary>
    /// TextEdit named TextEdit1 and its item LayoutControlItem1. The generic names give no hint of
    /// the bound field.
    /// </summary>
    [AccessedThroughProperty("TextEdit1")] private DevExpress.XtraEditors.TextEdit _TextEdit1;
    [AccessedThroughProperty("LayoutControlItem1")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItem1;
    /// <summary>
    /// CheckEdit named CheckEditTerminCreateReport with its layout item and an empty-space item.
    /// </summary>
    [AccessedThroughProperty("CheckEditTerminCreateReport")] private DevExpress.XtraEditors.CheckEdit _CheckEditTerminCreateReport;
    [AccessedThroughProperty("LayoutControlItemCreateAppointmentReport")] private DevExpress.XtraLayout.LayoutControlItem _LayoutControlItemCreateAppointmentReport;
    [AccessedThroughProperty("EmptySpaceItem6")] private DevExpress.XtraLayout.EmptySpaceItem _EmptySpaceItem6;
    /// <summary>
    /// ImageCollection: it stores images by index, so controls using it refer to images by
    /// position. Reordering it changes which image each index shows.
    /// </summary>
    [AccessedThroughProperty("ImageCollectionAttachments")] private DevExpress.Utils.ImageCollection _ImageCollectionAttachments;
    /// <summary>
    /// Page group and command named for moving, with a folder-config popup used as the archive-move
    /// menu.
    /// </summary>
    [AccessedThroughProperty("RibbonPageGroupMoveActivity")] private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupMoveActivity;
    [AccessedThroughProperty("BarButtonItemMoveContact")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemMoveContact;
    [AccessedThroughProperty("ArchiveMoveContactPopupMenu")] private PopupMenuOutlookFolderConfig _ArchiveMoveContactPopupMenu;
    /// <summary>
    /// Certificate commands and their PopupMenu.
    /// </summary>
    [AccessedThroughProperty("BarButtonItemAddCertificate")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemAddCertificate;
    [AccessedThroughProperty("PopUpMenuCertificates")] private DevExpress.XtraBars.PopupMenu _PopUpMenuCertificates;
    [AccessedThroughProperty("BarButtonItemShowCertificates")] private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowCertificates;
    /// <summary>
    /// Second NewItemController and folder-config popup pair, named for contacts, closing the
    /// control fields.
    /// </summary>
    [AccessedThroughProperty("NewContactItemController")] private NewItemController _NewContactItemController;
    [AccessedThroughProperty("PopupMenuOutlookFolderConfigContacts")] private PopupMenuOutlookFolderConfig _PopupMenuOutlookFolderConfigContacts;

    #endregion


    #region Fields

    /// <summary>
    /// Path string for the form layout. It is null until assigned, so code using it must handle the
    /// unset case.
    /// </summary>
    private string _FormLayoutPath;

    /// <summary>
    /// Customization flag, false until set.
    /// </summary>
    private bool _IsCustomized;

    /// <summary>
    /// CompositeDisposable, created empty at construction through the collection expression.
    /// Disposing it disposes every item it holds, and an item added after that is disposed at once.
    /// Being readonly, the instance can never be replaced, so after disposal it stays disposed for
    /// the rest of this form's life.
    /// </summary>
    private readonly CompositeDisposable dispColl = [];

    /// <summary>
    /// Activity-contact flag, false until set.
    /// </summary>
    private bool _IsActivityContact;

    /// <summary>
    /// EntryID string, null until assigned.
    /// </summary>
    private string _EntryID;

    /// <summary>
    /// MapControl reference with no AccessedThroughProperty attribute, so it sits outside the
    /// attribute-tagged control fields. It is null until assigned.
    /// </summary>
    private MapControl MapControl1;

    /// <summary>
    /// CancellationTokenSource, null until created. Once cancelled, a source cannot be reset, so
    /// starting the work again needs a new instance.
    /// </summary>
    private CancellationTokenSource spellcheckerCTS;
    /// <summary>
    /// Flag named after the save-and-new-activity popup menu, false until set.
    /// </summary>
    private bool isOpendPopupMenuSaveAndNewActivity;
    /// <summary>
    /// Starts at false, the same value an unassigned bool field would have. The explicit
    /// initializer changes nothing at runtime.
    /// </summary>
    private bool doNotSetTitle = false;

    #endregion


    #region WRAPPED PROPERTIES

    /// <summary>
    /// Field for the contact item. The attribute names the property _ContactItem, so the field
    /// carries two leading underscores to keep the rule of one underscore more than the property.
    /// </summary>
    [AccessedThroughProperty("_ContactItem")] private ContactItem __ContactItem;

    #endregion


    #region Fields

    /// <summary>
    /// Flag named for not saving form settings, false until set.
    /// </summary>
    private bool dontSaveFormsettings;

    #endregion

    #region Unchanged Members

    /// <summary>
    /// Three flags named for save-and-close, adding a validation rule and a touch change. All start
    /// false.
    /// </summary>
    private bool flagSaveAndClose;
    private bool flagAddValidationRule;
    private bool touchChanged;



    /// <summary>
    /// Flag named flagShown, false until set.
    /// </summary>
    private bool flagShown;


    /// <summary>
    /// New-contact flag, a temporary FileAs string that is null until assigned, and a flag named
    /// cboFilled.
    /// </summary>
    private bool isNewContact;
    private string tmpFileAs;
    private bool cboFilled;
    /// <summary>
    /// Flags named for the business, home and other address being shown, with changingAdressTXT
    /// between them. All start false.
    /// </summary>
    private bool flagBusinessAddressShown;
    private bool changingAdressTXT;
    private bool flagHomeAddressShown;
    private bool flagOtherAddressShown;
    /// <summary>
    /// GridLookUpEdit reference with no attribute. It has the same declared type as the AdrField,
    /// Index and title lookups, so any of those editors can be stored here. It is null until
    /// assigned.
    /// </summary>
    private DevExpress.XtraEditors.GridLookUpEdit adrFieldControl;
    /// <summary>
    /// Template flag, false until set.
    /// </summary>
    private bool isTemplateActivated;

    #endregion
}
