using Elledex.Core;
using PGK.Extensions;
namespace Elledex.Forms
{
    public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, global::Elledex.Forms.IValidateChildrenWorkaround
    {
        private string FormLayoutPath
        {
            get
            {
                return _FormLayoutPath;
            }

            set
            {
                _FormLayoutPath = value;
            }
        }

        private bool IsCustomized
        {
            get
            {
                return _IsCustomized;
            }

            set
            {
                _IsCustomized = value;
            }
        }

        public bool IsActivityContact
        {
            get
            {
                return _IsActivityContact;
            }

            set
            {
                _IsActivityContact = value;
            }
        }

        public string EntryID
        {
            get
            {
                return _EntryID;
            }

            set
            {
                _EntryID = value;
            }
        }

        private global::Elledex.Core.Items.ContactItem _ContactItem
        {
            get
            {
                return __ContactItem;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var handler = new System.ComponentModel.PropertyChangedEventHandler(_ContactItem_PropertyChanged);
                var handler1 = new global::System.EventHandler<global::Thinktecture.DataObjectModel.DataObjectUndoListChangedEventArgs>(_ContactItem_UndoListChanged);
                var obj = __ContactItem;
                if (((object)obj != null))
                {
                    ((global::Thinktecture.DataObjectModel.DataObject)obj).PropertyChanged -= handler;
                    ((global::Thinktecture.DataObjectModel.DataObject)obj).UndoListChanged -= handler1;
                }

                __ContactItem = value;
                obj = __ContactItem;
                if (((object)obj != null))
                {
                    ((global::Thinktecture.DataObjectModel.DataObject)obj).PropertyChanged += handler;
                    ((global::Thinktecture.DataObjectModel.DataObject)obj).UndoListChanged += handler1;
                }
            }
        }

        public global::Elledex.Core.Items.ContactItem ContactItem
        {
            get
            {
                return _ContactItem;
            }
            set
            {
                _ContactItem = value;
                ContactItemBindingSource.DataSource = value;
                ContactItemBindingSource.ResetBindings(metadataChanged: false);
                ContactLinkControl1.EditValue = ContactItem.ContactLinksObject;
                AddUserProperties();
                LadeStatusBarItems();
                CheckProcessStartVisibility();
            }
        }

        public ContactForm()
            : this(false)
        {
        }

        public ContactForm(bool customize)
        {
            Activated += new global::System.EventHandler(ContactForm_Activated);
            Closed += new global::System.EventHandler(ContactForm_Closed);
            FormClosing += new global::System.Windows.Forms.FormClosingEventHandler(ContactForm_FormClosing);
            Load += new global::System.EventHandler(ContactForm_Load);
            StyleChanged += new global::System.EventHandler(ContactForm_StyleChanged);
            Shown += new global::System.EventHandler(ElledexItemForm_Shown);
            HelpButtonClicked += new global::System.ComponentModel.CancelEventHandler(ContactForm_HelpButtonClicked);
            dispColl = new System.Reactive.Disposables.CompositeDisposable();
            touchChanged = DevExpress.XtraEditors.WindowsFormsSettings.TouchUIMode == DevExpress.LookAndFeel.TouchUIMode.True;
            cboFilled = false;
            flagHomeAddressShown = false;
            flagOtherAddressShown = false;
            InitializeComponent();
            IsCustomized = customize;
            if (IsCustomized)
            {
                UserPropertiesLayoutControlHelper.AddUserPropertiesControls(Elledex.Core.UserPropertiesExtension.GetUserPropertiesTable(), ElledexItemFormLayoutControl, true, false);
                FormLayoutPath = FormSettingsExtensions.GetCurrentContactViewXMLPath(this, true);
                if (global::System.IO.File.Exists(FormLayoutPath))
                {
                    ElledexItemFormLayoutControl.RestoreLayoutFromXml(FormLayoutPath);
                }

                ElledexItemFormLayoutControl.AllowCustomization = true;
                ElledexItemFormLayoutControl.OptionsCustomizationForm.ShowPropertyGrid = true;
                ElledexItemFormLayoutControl.OptionsCustomizationForm.DefaultRestoreDirectory = Elledex.Core.Common.PublicFormDesignContactPath;
                ElledexItemFormLayoutControl.OptionsCustomizationForm.DefaultSaveDirectory = Elledex.Core.Common.PublicFormDesignContactPath;
                RibbonPageCategoryCustomize.Visible = true;
                RibbonControl1.SelectedPage = RibbonPageCustomize;
                RibbonPageContact.Visible = false;
                BarButtonItemdesignForm.Down = true;
                ElledexItemFormLayoutControl.SetDefaultLayout();
                StartPosition = global::System.Windows.Forms.FormStartPosition.CenterScreen;
                BarButtonItemEnableAutoTabOrder.Down = ElledexItemFormLayoutControl.OptionsFocus.EnableAutoTabOrder;
            }
            else
            {
                ElledexItemFormLayoutControl.BeginInit();
                ElledexItemFormLayoutControl.AllowCustomization = false;
                FormLayoutPath = FormSettingsExtensions.GetCurrentContactViewXMLPath(this, false);
                if (global::System.IO.File.Exists(FormLayoutPath))
                {
                    UserPropertiesLayoutControlHelper.AddUserPropertiesControls(Elledex.Core.UserPropertiesExtension.GetUserPropertiesTable(), ElledexItemFormLayoutControl, true, false);
                    ElledexItemFormLayoutControl.RestoreLayoutFromXml(FormLayoutPath);
                    ElledexItemFormLayoutControl.OptionsFocus.EnableAutoTabOrder = true;
                    ElledexItemFormLayoutControl.OptionsFocus.MoveFocusDirection = DevExpress.XtraLayout.MoveFocusDirection.AcrossThenDown;
                }

                ElledexItemFormLayoutControl.SetDefaultLayout();
            }
        }

        public void ReloadFormWithOutSaveFormSettings(bool deleteFormSettings = false)
        {
            dontSaveFormsettings = true;
            if (deleteFormSettings)
            {
                FormSettingsExtensions.DeleteFormSettingsFile(this);
                FormSettingsExtensions.DeleteLayoutFile(DockManager1);
                FormSettingsExtensions.DeleteLayoutFile(RibbonControl1.Toolbar);
                FormSettingsExtensions.DeleteLayoutFile(TaskViewCompany.GridView);
                FormSettingsExtensions.DeleteLayoutFile(TaskViewAp.GridView);
                FormSettingsExtensions.DeleteLayoutFile(ContactLinkControl1.ContactLinksGridView);
            }

            ((global::System.ComponentModel.Component)ContactLinkControl1).Dispose();
            Close();
            ContactFormController.ShowForm(EntryID, ContactItem);
        }
    }
}
