using DevExpress.Utils;
using DevExpress.XtraLayout;
namespace Elledex.Forms
{
    // The controls that InitializeComponent in FileCreationForm.Designer.cs creates.
    public partial class FileCreationForm
    {
        internal LayoutControl ElledexItemFormLayoutControl;
        internal DevExpress.XtraEditors.CheckEdit CheckEditIndexToActivity;
        internal DevExpress.XtraEditors.SimpleButton SimpleButtonUseForAll;
        internal DevExpress.XtraEditors.SimpleButton SimpleButtonCancel;
        internal DevExpress.XtraEditors.SimpleButton SimpleButtonOK;
        internal DevExpress.XtraEditors.PopupContainerEdit IndexIsFirmaPopupContainerEdit;
        internal DevExpress.XtraEditors.GridLookUpEdit Index1GridLookUpEdit;
        internal System.Windows.Forms.BindingSource Index1BindingSource;
        internal System.Windows.Forms.BindingSource MasterDataBindingSource;
        internal DevExpress.XtraEditors.GridLookUpEdit Index2GridLookUpEdit;
        internal System.Windows.Forms.BindingSource Index2BindingSource;
        internal DevExpress.XtraEditors.GridLookUpEdit Index3GridLookUpEdit;
        internal System.Windows.Forms.BindingSource Index3BindingSource;
        internal DevExpress.XtraEditors.GridLookUpEdit Index4GridLookUpEdit;
        internal System.Windows.Forms.BindingSource Index4BindingSource;
        internal DevExpress.XtraEditors.GridLookUpEdit Index6GridLookUpEdit;
        internal System.Windows.Forms.BindingSource Index6BindingSource;
        internal DevExpress.XtraEditors.GridLookUpEdit Index5GridLookUpEdit;
        internal System.Windows.Forms.BindingSource Index5BindingSource;
        internal DevExpress.XtraEditors.ButtonEdit TextEditFileName;
        internal DevExpress.XtraEditors.ButtonEdit TextEditSubject;
        internal DevExpress.XtraEditors.CheckEdit CheckBoxMarkEntry;
        internal LayoutControlGroup LayoutControlGroup1;
        internal LayoutControlItem LayoutControlItem8;
        internal LayoutControlItem LayoutControlItem9;
        internal LayoutControlGroup IndexLayoutControlGroup;
        internal LayoutControlItem Index6LayoutControlItem;
        internal LayoutControlItem Index5LayoutControlItem;
        internal LayoutControlItem Index4LayoutControlItem;
        internal LayoutControlItem Index3LayoutControlItem;
        internal LayoutControlItem Index2LayoutControlItem;
        internal LayoutControlItem Index1LayoutControlItem;
        internal EmptySpaceItem EmptySpaceItem4;
        internal LayoutControlItem IndexIsFirmaLayoutControlItem;
        internal LayoutControlItem FileNameLayoutControlItem;
        internal LayoutControlItem SubjectLayoutControlItem;
        internal LayoutControlItem LayoutControlItemUseForAll;
        internal EmptySpaceItem EmptySpaceItem1;
        internal EmptySpaceItem EmptySpaceItem2;
        internal LayoutControlItem LayoutControlItemCheckMarked;
        internal LayoutControlItem LayoutControlItemIndexToActivity;
        internal DevExpress.Xpo.XPInstantFeedbackSource XpInstantFeedbackSourceContact;
        internal DevExpress.XtraEditors.DXErrorProvider.DXValidationProvider DxValidationProvider1;
        internal DevExpress.Xpo.UnitOfWork UnitOfWork1;
        internal DevExpress.XtraGrid.GridControl PopupGridControlContacts;
        internal DevExpress.XtraGrid.Views.Grid.GridView PopupGridViewContacts;
        internal DevExpress.XtraGrid.Columns.GridColumn colFirstNamePopupGrid;
        internal DevExpress.XtraGrid.Columns.GridColumn colLastNamePopupGrid;
        internal DevExpress.XtraGrid.Columns.GridColumn colCompanyNamePopupGrid;
        internal DevExpress.XtraGrid.Columns.GridColumn colDepartmentPopupGrid;
        internal DevExpress.XtraGrid.Columns.GridColumn colFileAsPopupGrid;
        internal DevExpress.XtraGrid.Columns.GridColumn colEntryIDPopupGrid;
        internal DevExpress.XtraGrid.Views.Grid.GridView GridView1;
        internal DevExpress.XtraEditors.PopupContainerControl PopupContainerControlContacts;
        internal VisualStudioHelper.ContainerFixComponent ContainerFixComponent1;
        internal DevExpress.XtraEditors.SimpleButton SimpleButtonOKAndIndexToActivity;
        internal LayoutControlItem LayoutControlItemAddIndexToActivity;
        internal EmptySpaceItem EmptySpaceItem3;
    }
}
