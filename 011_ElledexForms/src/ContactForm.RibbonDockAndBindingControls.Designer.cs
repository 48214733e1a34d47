using Elledex.Core;
using PGK.Extensions;
namespace Elledex.Forms
{
    
    public partial class ContactForm : global::DevExpress.XtraBars.Ribbon.RibbonForm, global::Elledex.Forms.IValidateChildrenWorkaround
    {
        internal virtual global::DevExpress.XtraBars.BarButtonItem BarButtonItemShowOlContact
        {
            get
            {
                return _BarButtonItemShowOlContact;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler obj = BarButtonItemShowOlContact_ItemClick;
                DevExpress.XtraBars.BarButtonItem temp = _BarButtonItemShowOlContact;
                if (temp != null)
                {
                    temp.ItemClick -= obj;
                }
                _BarButtonItemShowOlContact = value;
                temp = _BarButtonItemShowOlContact;
                if (temp != null)
                {
                    temp.ItemClick += obj;
                }
            }
        }

        internal virtual global::DevExpress.XtraBars.Docking.AutoHideContainer hideContainerBottom
        {
            get
            {
                return _hideContainerBottom;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _hideContainerBottom = value;
            }
        }

        internal virtual global::DevExpress.XtraEditors.SimpleButton SimpleButtonNewText
        {
            get
            {
                return _SimpleButtonNewText;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = SimpleButtonNewText_Click;
                DevExpress.XtraEditors.SimpleButton temp = _SimpleButtonNewText;
                if (temp != null)
                {
                    temp.Click -= obj;
                }
                _SimpleButtonNewText = value;
                temp = _SimpleButtonNewText;
                if (temp != null)
                {
                    temp.Click += obj;
                }
            }
        }

        internal virtual global::DevExpress.XtraBars.Docking.DockPanel DockPanelTasksCompany
        {
            get
            {
                return _DockPanelTasksCompany;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _DockPanelTasksCompany = value;
            }
        }

        internal virtual global::DevExpress.XtraBars.Docking.ControlContainer ControlContainer1
        {
            get
            {
                return _ControlContainer1;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ControlContainer1 = value;
            }
        }

        internal virtual global::DevExpress.XtraBars.BarButtonItem BarButtonItemSave
        {
            get
            {
                return _BarButtonItemSave;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler obj = BarButtonItemSave_ItemClick;
                DevExpress.XtraBars.BarButtonItem temp = _BarButtonItemSave;
                if (temp != null)
                {
                    temp.ItemClick -= obj;
                }
                _BarButtonItemSave = value;
                temp = _BarButtonItemSave;
                if (temp != null)
                {
                    temp.ItemClick += obj;
                }
            }
        }

        internal virtual global::DevExpress.XtraBars.BarButtonItem BarButtonItemNewMail
        {
            get
            {
                return _BarButtonItemNewMail;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler obj = BarButtonItemNewMail_ItemClick;
                DevExpress.XtraBars.BarButtonItem temp = _BarButtonItemNewMail;
                if (temp != null)
                {
                    temp.ItemClick -= obj;
                }
                _BarButtonItemNewMail = value;
                temp = _BarButtonItemNewMail;
                if (temp != null)
                {
                    temp.ItemClick += obj;
                }
            }
        }

        internal virtual global::System.Windows.Forms.BindingSource Index1BindingSource
        {
            get
            {
                return _Index1BindingSource;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Index1BindingSource = value;
            }
        }

        internal virtual global::System.Windows.Forms.BindingSource MasterDataBindingSource
        {
            get
            {
                return _MasterDataBindingSource;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _MasterDataBindingSource = value;
            }
        }

        internal virtual global::System.Windows.Forms.BindingSource Index2BindingSource
        {
            get
            {
                return _Index2BindingSource;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Index2BindingSource = value;
            }
        }

        internal virtual global::System.Windows.Forms.BindingSource Index3BindingSource
        {
            get
            {
                return _Index3BindingSource;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Index3BindingSource = value;
            }
        }

        internal virtual global::System.Windows.Forms.BindingSource Index4BindingSource
        {
            get
            {
                return _Index4BindingSource;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Index4BindingSource = value;
            }
        }

        internal virtual global::System.Windows.Forms.BindingSource Index5BindingSource
        {
            get
            {
                return _Index5BindingSource;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Index5BindingSource = value;
            }
        }

        internal virtual global::System.Windows.Forms.BindingSource Index6BindingSource
        {
            get
            {
                return _Index6BindingSource;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Index6BindingSource = value;
            }
        }

        internal virtual global::System.Windows.Forms.BindingSource AdrField7BindingSource
        {
            get
            {
                return _AdrField7BindingSource;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _AdrField7BindingSource = value;
            }
        }

        internal virtual global::System.Windows.Forms.BindingSource AdrField6BindingSource
        {
            get
            {
                return _AdrField6BindingSource;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _AdrField6BindingSource = value;
            }
        }

        internal virtual global::System.Windows.Forms.BindingSource AdrField5BindingSource
        {
            get
            {
                return _AdrField5BindingSource;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _AdrField5BindingSource = value;
            }
        }

        internal virtual global::System.Windows.Forms.BindingSource AdrField4BindingSource
        {
            get
            {
                return _AdrField4BindingSource;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _AdrField4BindingSource = value;
            }
        }

        internal virtual global::System.Windows.Forms.BindingSource AdrField8BindingSource
        {
            get
            {
                return _AdrField8BindingSource;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _AdrField8BindingSource = value;
            }
        }

        internal virtual global::System.Windows.Forms.BindingSource AdrField3BindingSource
        {
            get
            {
                return _AdrField3BindingSource;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _AdrField3BindingSource = value;
            }
        }

        internal virtual global::System.Windows.Forms.BindingSource AdrField2BindingSource
        {
            get
            {
                return _AdrField2BindingSource;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _AdrField2BindingSource = value;
            }
        }

        internal virtual global::System.Windows.Forms.BindingSource AdrField1BindingSource
        {
            get
            {
                return _AdrField1BindingSource;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _AdrField1BindingSource = value;
            }
        }

        internal virtual global::System.Windows.Forms.BindingSource ZustaendigBindingSource
        {
            get
            {
                return _ZustaendigBindingSource;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ZustaendigBindingSource = value;
            }
        }

        internal virtual global::DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageActivityContact
        {
            get
            {
                return _RibbonPageActivityContact;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageActivityContact = value;
            }
        }

        internal virtual global::DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupActionActivityContact
        {
            get
            {
                return _RibbonPageGroupActionActivityContact;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupActionActivityContact = value;
            }
        }

        internal virtual global::DevExpress.XtraBars.BarButtonItem BarButtonItemApply
        {
            get
            {
                return _BarButtonItemApply;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler obj = BarButtonItemApply_ItemClick;
                DevExpress.XtraBars.BarButtonItem temp = _BarButtonItemApply;
                if (temp != null)
                {
                    temp.ItemClick -= obj;
                }
                _BarButtonItemApply = value;
                temp = _BarButtonItemApply;
                if (temp != null)
                {
                    temp.ItemClick += obj;
                }
            }
        }

        internal virtual global::DevExpress.XtraBars.BarButtonItem BarButtonItemCancel
        {
            get
            {
                return _BarButtonItemCancel;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItemCancel = value;
            }
        }

        private global::DevExpress.XtraBars.Ribbon.RibbonPageCategory RibbonPageCategoryActivityContact
        {
            get
            {
                return _RibbonPageCategoryActivityContact;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageCategoryActivityContact = value;
            }
        }

        internal virtual global::System.Windows.Forms.Button cmdClose
        {
            get
            {
                return _cmdClose;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = cmdClose_Click;
                global::System.Windows.Forms.Button temp = _cmdClose;
                if (temp != null)
                {
                    temp.Click -= obj;
                }
                _cmdClose = value;
                temp = _cmdClose;
                if (temp != null)
                {
                    temp.Click += obj;
                }
            }
        }

        internal virtual global::DevExpress.XtraBars.BarStaticItem BarStaticItemLizenz
        {
            get
            {
                return _BarStaticItemLizenz;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarStaticItemLizenz = value;
            }
        }

        internal virtual global::DevExpress.XtraBars.BarButtonItem BarButtonItemNewAppointment
        {
            get
            {
                return _BarButtonItemNewAppointment;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler obj = BarButtonItemNewAppointment_ItemClick;
                DevExpress.XtraBars.BarButtonItem temp = _BarButtonItemNewAppointment;
                if (temp != null)
                {
                    temp.ItemClick -= obj;
                }
                _BarButtonItemNewAppointment = value;
                temp = _BarButtonItemNewAppointment;
                if (temp != null)
                {
                    temp.ItemClick += obj;
                }
            }
        }

        internal virtual global::DevExpress.XtraBars.PopupMenu PopupMenuAppointment
        {
            get
            {
                return _PopupMenuAppointment;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _PopupMenuAppointment = value;
            }
        }

        internal virtual global::DevExpress.XtraBars.BarButtonItem BarButtonItemNewMeetingRequest
        {
            get
            {
                return _BarButtonItemNewMeetingRequest;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _BarButtonItemNewMeetingRequest = value;
            }
        }

        private global::DevExpress.XtraBars.Ribbon.RibbonPageCategory RibbonPageCategoryCustomize
        {
            get
            {
                return _RibbonPageCategoryCustomize;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageCategoryCustomize = value;
            }
        }

        internal virtual global::DevExpress.XtraBars.Ribbon.RibbonPage RibbonPageCustomize
        {
            get
            {
                return _RibbonPageCustomize;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageCustomize = value;
            }
        }

        internal virtual global::DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupcustomizeActions
        {
            get
            {
                return _RibbonPageGroupcustomizeActions;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupcustomizeActions = value;
            }
        }

        internal virtual global::DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupForm
        {
            get
            {
                return _RibbonPageGroupForm;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RibbonPageGroupForm = value;
            }
        }

        internal virtual global::DevExpress.XtraBars.BarButtonItem BarButtonItemSaveAs
        {
            get
            {
                return _BarButtonItemSaveAs;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler obj = BarButtonItemSaveAs_ItemClick;
                DevExpress.XtraBars.BarButtonItem temp = _BarButtonItemSaveAs;
                if (temp != null)
                {
                    temp.ItemClick -= obj;
                }
                _BarButtonItemSaveAs = value;
                temp = _BarButtonItemSaveAs;
                if (temp != null)
                {
                    temp.ItemClick += obj;
                }
            }
        }

        internal virtual global::DevExpress.XtraBars.BarButtonItem BarButtonItemCustomizeClose
        {
            get
            {
                return _BarButtonItemCustomizeClose;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler obj = BarButtonItemCustomizeClose_ItemClick;
                DevExpress.XtraBars.BarButtonItem temp = _BarButtonItemCustomizeClose;
                if (temp != null)
                {
                    temp.ItemClick -= obj;
                }
                _BarButtonItemCustomizeClose = value;
                temp = _BarButtonItemCustomizeClose;
                if (temp != null)
                {
                    temp.ItemClick += obj;
                }
            }
        }

        internal virtual global::DevExpress.XtraBars.BarButtonItem BarButtonItemdesignForm
        {
            get
            {
                return _BarButtonItemdesignForm;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler obj = BarButtonItemDesignForm_DownChanged;
                DevExpress.XtraBars.BarButtonItem temp = _BarButtonItemdesignForm;
                if (temp != null)
                {
                    temp.DownChanged -= obj;
                }
                _BarButtonItemdesignForm = value;
                temp = _BarButtonItemdesignForm;
                if (temp != null)
                {
                    temp.DownChanged += obj;
                }
            }
        }

        internal virtual global::DevExpress.XtraBars.BarButtonItem BarButtonItemPublishForm
        {
            get
            {
                return _BarButtonItemPublishForm;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler obj = BarButtonItemPublishForm_ItemClick;
                DevExpress.XtraBars.BarButtonItem temp = _BarButtonItemPublishForm;
                if (temp != null)
                {
                    temp.ItemClick -= obj;
                }
                _BarButtonItemPublishForm = value;
                temp = _BarButtonItemPublishForm;
                if (temp != null)
                {
                    temp.ItemClick += obj;
                }
            }
        }

        internal virtual global::DevExpress.XtraBars.BarButtonItem BarButtonItemCustomizeUndo
        {
            get
            {
                return _BarButtonItemCustomizeUndo;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler obj = BarButtonItemCustomizeUndo_ItemClick;
                DevExpress.XtraBars.BarButtonItem temp = _BarButtonItemCustomizeUndo;
                if (temp != null)
                {
                    temp.ItemClick -= obj;
                }
                _BarButtonItemCustomizeUndo = value;
                temp = _BarButtonItemCustomizeUndo;
                if (temp != null)
                {
                    temp.ItemClick += obj;
                }
            }
        }

        internal virtual global::DevExpress.XtraBars.BarButtonItem BarButtonItemCustomizeOrgDesign
        {
            get
            {
                return _BarButtonItemCustomizeOrgDesign;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                DevExpress.XtraBars.ItemClickEventHandler obj = BarButtonItemCustomizeOrgDesign_ItemClick;
                DevExpress.XtraBars.BarButtonItem temp = _BarButtonItemCustomizeOrgDesign;
                if (temp != null)
                {
                    temp.ItemClick -= obj;
                }
                _BarButtonItemCustomizeOrgDesign = value;
                temp = _BarButtonItemCustomizeOrgDesign;
                if (temp != null)
                {
                    temp.ItemClick += obj;
                }
            }
        }

        internal virtual global::DevExpress.XtraBars.Docking.DockPanel DockPanelUserProperties
        {
            get
            {
                return _DockPanelUserProperties;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _DockPanelUserProperties = value;
            }
        }

        internal virtual global::DevExpress.XtraBars.Docking.ControlContainer ControlContainer2
        {
            get
            {
                return _ControlContainer2;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ControlContainer2 = value;
            }
        }

        internal virtual global::DevExpress.XtraLayout.LayoutControl LayoutControlUserProperties
        {
            get
            {
                return _LayoutControlUserProperties;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _LayoutControlUserProperties = value;
            }
        }

        internal virtual global::DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroupUserProperties
        {
            get
            {
                return _LayoutControlGroupUserProperties;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _LayoutControlGroupUserProperties = value;
            }
        }

        internal virtual global::DevExpress.XtraBars.Docking.AutoHideContainer hideContainerRight
        {
            get
            {
                return _hideContainerRight;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _hideContainerRight = value;
            }
        }

        internal virtual global::DevExpress.XtraLayout.LayoutControlItem MiddleNameTextEdititem
        {
            get
            {
                return _MiddleNameTextEdititem;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _MiddleNameTextEdititem = value;
            }
        }

        internal virtual global::DevExpress.XtraLayout.LayoutControlItem SpouseTextEdititem
        {
            get
            {
                return _SpouseTextEdititem;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _SpouseTextEdititem = value;
            }
        }

        internal virtual global::DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroupCompany
        {
            get
            {
                return _LayoutControlGroupCompany;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _LayoutControlGroupCompany = value;
            }
        }

        internal virtual global::DevExpress.XtraLayout.LayoutControlItem CompanyNameTextEdititem
        {
            get
            {
                return _CompanyNameTextEdititem;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler obj = CompanyNameTextEdititem_DoubleClick;
                DevExpress.XtraLayout.LayoutControlItem temp = _CompanyNameTextEdititem;
                if (temp != null)
                {
                    temp.DoubleClick -= obj;
                }
                _CompanyNameTextEdititem = value;
                temp = _CompanyNameTextEdititem;
                if (temp != null)
                {
                    temp.DoubleClick += obj;
                }
            }
        }

        internal virtual global::DevExpress.XtraLayout.LayoutControlItem DepartmentTextEdititem
        {
            get
            {
                return _DepartmentTextEdititem;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _DepartmentTextEdititem = value;
            }
        }
    }
}
