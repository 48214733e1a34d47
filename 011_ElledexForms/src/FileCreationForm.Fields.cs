/*
 * Exposes the dialog's controls and components as internal virtual properties, so other code in
 * the assembly reaches them by property. Each getter returns one private field and each setter
 * overwrites it, with nothing in between. A setter changes only the reference: the control it held
 * stays in the form and in the layout, and no event handler moves to the new object.
 */
using DevExpress.Utils;
using DevExpress.XtraLayout;
namespace Elledex.Forms
{
    // The controls that InitializeComponent in FileCreationForm.Designer.cs creates, over their fields.
    public partial class FileCreationForm
    {
        /// <summary>
        /// Being virtual, a subclass can override what reading a property returns, but code that
        /// uses the backing field directly still sees the field.
        /// </summary>
        internal virtual LayoutControl ElledexItemFormLayoutControl { get => _ElledexItemFormLayoutControl; set => _ElledexItemFormLayoutControl = value; }
        /// <summary>
        /// A CheckEdit is a check box editor whose state is read through Checked or EditValue;
        /// CheckBoxMarkEntry below is the same kind.
        /// </summary>
        internal virtual DevExpress.XtraEditors.CheckEdit CheckEditIndexToActivity { get => _CheckEditIndexToActivity; set => _CheckEditIndexToActivity = value; }
        /// <summary>
        /// A SimpleButton raises Click like a standard button. Which handler runs depends on where
        /// Click is wired, not on these properties.
        /// </summary>
        internal virtual DevExpress.XtraEditors.SimpleButton SimpleButtonUseForAll { get => _SimpleButtonUseForAll; set => _SimpleButtonUseForAll = value; }
        internal virtual DevExpress.XtraEditors.SimpleButton SimpleButtonCancel { get => _SimpleButtonCancel; set => _SimpleButtonCancel = value; }
        internal virtual DevExpress.XtraEditors.SimpleButton SimpleButtonOK { get => _SimpleButtonOK; set => _SimpleButtonOK = value; }
        /// <summary>
        /// A PopupContainerEdit shows as its dropdown whatever PopupContainerControl it is given;
        /// PopupContainerControlContacts below is a control of that kind.
        /// </summary>
        internal virtual DevExpress.XtraEditors.PopupContainerEdit IndexIsFirmaPopupContainerEdit { get => _IndexIsFirmaPopupContainerEdit; set => _IndexIsFirmaPopupContainerEdit = value; }
        /// <summary>
        /// A GridLookUpEdit shows a dropdown grid and keeps the chosen row's value as its
        /// EditValue. The six numbered editors are declared out of order, which has no effect, and
        /// share no state here.
        /// </summary>
        internal virtual DevExpress.XtraEditors.GridLookUpEdit Index1GridLookUpEdit { get => _Index1GridLookUpEdit; set => _Index1GridLookUpEdit = value; }
        /// <summary>
        /// A BindingSource sits between a data source and the controls bound to it and tracks the
        /// current position. Replacing it through this setter rebinds nothing, so controls bound to
        /// the old instance stay bound to it.
        /// </summary>
        internal virtual System.Windows.Forms.BindingSource Index1BindingSource { get => _Index1BindingSource; set => _Index1BindingSource = value; }
        internal virtual System.Windows.Forms.BindingSource MasterDataBindingSource { get => _MasterDataBindingSource; set => _MasterDataBindingSource = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit Index2GridLookUpEdit { get => _Index2GridLookUpEdit; set => _Index2GridLookUpEdit = value; }
        internal virtual System.Windows.Forms.BindingSource Index2BindingSource { get => _Index2BindingSource; set => _Index2BindingSource = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit Index3GridLookUpEdit { get => _Index3GridLookUpEdit; set => _Index3GridLookUpEdit = value; }
        internal virtual System.Windows.Forms.BindingSource Index3BindingSource { get => _Index3BindingSource; set => _Index3BindingSource = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit Index4GridLookUpEdit { get => _Index4GridLookUpEdit; set => _Index4GridLookUpEdit = value; }
        internal virtual System.Windows.Forms.BindingSource Index4BindingSource { get => _Index4BindingSource; set => _Index4BindingSource = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit Index6GridLookUpEdit { get => _Index6GridLookUpEdit; set => _Index6GridLookUpEdit = value; }
        internal virtual System.Windows.Forms.BindingSource Index6BindingSource { get => _Index6BindingSource; set => _Index6BindingSource = value; }
        internal virtual DevExpress.XtraEditors.GridLookUpEdit Index5GridLookUpEdit { get => _Index5GridLookUpEdit; set => _Index5GridLookUpEdit = value; }
        internal virtual System.Windows.Forms.BindingSource Index5BindingSource { get => _Index5BindingSource; set => _Index5BindingSource = value; }
        /// <summary>
        /// Both this and TextEditSubject are ButtonEdit editors, so clicks on their embedded
        /// buttons arrive through ButtonClick rather than Click.
        /// </summary>
        internal virtual DevExpress.XtraEditors.ButtonEdit TextEditFileName { get => _TextEditFileName; set => _TextEditFileName = value; }
        internal virtual DevExpress.XtraEditors.ButtonEdit TextEditSubject { get => _TextEditSubject; set => _TextEditSubject = value; }
        internal virtual DevExpress.XtraEditors.CheckEdit CheckBoxMarkEntry { get => _CheckBoxMarkEntry; set => _CheckBoxMarkEntry = value; }
        /// <summary>
        /// Layout groups, layout items and empty space items are elements of a LayoutControl's
        /// layout, not controls. Each LayoutControlItem holds one control with its caption, and a
        /// group holds items and other groups.
        /// </summary>
        internal virtual LayoutControlGroup LayoutControlGroup1 { get => _LayoutControlGroup1; set => _LayoutControlGroup1 = value; }
        internal virtual LayoutControlItem LayoutControlItem8 { get => _LayoutControlItem8; set => _LayoutControlItem8 = value; }
        internal virtual LayoutControlItem LayoutControlItem9 { get => _LayoutControlItem9; set => _LayoutControlItem9 = value; }
        internal virtual LayoutControlGroup IndexLayoutControlGroup { get => _IndexLayoutControlGroup; set => _IndexLayoutControlGroup = value; }
        internal virtual LayoutControlItem Index6LayoutControlItem { get => _Index6LayoutControlItem; set => _Index6LayoutControlItem = value; }
        internal virtual LayoutControlItem Index5LayoutControlItem { get => _Index5LayoutControlItem; set => _Index5LayoutControlItem = value; }
        internal virtual LayoutControlItem Index4LayoutControlItem { get => _Index4LayoutControlItem; set => _Index4LayoutControlItem = value; }
        internal virtual LayoutControlItem Index3LayoutControlItem { get => _Index3LayoutControlItem; set => _Index3LayoutControlItem = value; }
        internal virtual LayoutControlItem Index2LayoutControlItem { get => _Index2LayoutControlItem; set => _Index2LayoutControlItem = value; }
        internal virtual LayoutControlItem Index1LayoutControlItem { get => _Index1LayoutControlItem; set => _Index1LayoutControlItem = value; }
        /// <summary>
        /// An EmptySpaceItem reserves blank space in the layout and holds no control.
        /// </summary>
        internal virtual EmptySpaceItem EmptySpaceItem4 { get => _EmptySpaceItem4; set => _EmptySpaceItem4 = value; }
        internal virtual LayoutControlItem IndexIsFirmaLayoutControlItem { get => _IndexIsFirmaLayoutControlItem; set => _IndexIsFirmaLayoutControlItem = value; }
        internal virtual LayoutControlItem FileNameLayoutControlItem { get => _FileNameLayoutControlItem; set => _FileNameLayoutControlItem = value; }
        internal virtual LayoutControlItem SubjectLayoutControlItem { get => _SubjectLayoutControlItem; set => _SubjectLayoutControlItem = value; }
        internal virtual LayoutControlItem LayoutControlItemUseForAll { get => _LayoutControlItemUseForAll; set => _LayoutControlItemUseForAll = value; }
        internal virtual EmptySpaceItem EmptySpaceItem1 { get => _EmptySpaceItem1; set => _EmptySpaceItem1 = value; }
        internal virtual EmptySpaceItem EmptySpaceItem2 { get => _EmptySpaceItem2; set => _EmptySpaceItem2 = value; }
        internal virtual LayoutControlItem LayoutControlItemCheckMarked { get => _LayoutControlItemCheckMarked; set => _LayoutControlItemCheckMarked = value; }
        internal virtual LayoutControlItem LayoutControlItemIndexToActivity { get => _LayoutControlItemIndexToActivity; set => _LayoutControlItemIndexToActivity = value; }
        /// <summary>
        /// An XPInstantFeedbackSource feeds a grid rows loaded in the background on demand rather
        /// than all at once.
        /// </summary>
        internal virtual DevExpress.Xpo.XPInstantFeedbackSource XpInstantFeedbackSourceContact { get => _XpInstantFeedbackSourceContact; set => _XpInstantFeedbackSourceContact = value; }
        /// <summary>
        /// A DXValidationProvider keeps validation rules per editor. When Validate is called, it
        /// marks each editor that fails with an error icon.
        /// </summary>
        internal virtual DevExpress.XtraEditors.DXErrorProvider.DXValidationProvider DxValidationProvider1 { get => _DxValidationProvider1; set => _DxValidationProvider1 = value; }
        /// <summary>
        /// A UnitOfWork keeps changes to persistent objects until CommitChanges writes them.
        /// Replacing it here neither commits nor disposes the old one.
        /// </summary>
        internal virtual DevExpress.Xpo.UnitOfWork UnitOfWork1 { get => _UnitOfWork1; set => _UnitOfWork1 = value; }
        /// <summary>
        /// A GridControl displays rows through a view such as PopupGridViewContacts. Each
        /// GridColumn below shows the field named by its FieldName.
        /// </summary>
        internal virtual DevExpress.XtraGrid.GridControl PopupGridControlContacts { get => _PopupGridControlContacts; set => _PopupGridControlContacts = value; }
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView PopupGridViewContacts { get => _PopupGridViewContacts; set => _PopupGridViewContacts = value; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFirstNamePopupGrid { get => _colFirstNamePopupGrid; set => _colFirstNamePopupGrid = value; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLastNamePopupGrid { get => _colLastNamePopupGrid; set => _colLastNamePopupGrid = value; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colCompanyNamePopupGrid { get => _colCompanyNamePopupGrid; set => _colCompanyNamePopupGrid = value; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colDepartmentPopupGrid { get => _colDepartmentPopupGrid; set => _colDepartmentPopupGrid = value; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFileAsPopupGrid { get => _colFileAsPopupGrid; set => _colFileAsPopupGrid = value; }
        internal virtual DevExpress.XtraGrid.Columns.GridColumn colEntryIDPopupGrid { get => _colEntryIDPopupGrid; set => _colEntryIDPopupGrid = value; }
        /// <summary>
        /// A second GridView, separate from PopupGridViewContacts; nothing here ties it to a
        /// particular grid or editor.
        /// </summary>
        internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridView1 { get => _GridView1; set => _GridView1 = value; }
        /// <summary>
        /// A PopupContainerControl is a panel shown only as the dropdown of a PopupContainerEdit
        /// and can hold other controls such as a grid.
        /// </summary>
        internal virtual DevExpress.XtraEditors.PopupContainerControl PopupContainerControlContacts { get => _PopupContainerControlContacts; set => _PopupContainerControlContacts = value; }
        internal virtual VisualStudioHelper.ContainerFixComponent ContainerFixComponent1 { get => _ContainerFixComponent1; set => _ContainerFixComponent1 = value; }
        internal virtual DevExpress.XtraEditors.SimpleButton SimpleButtonOKAndIndexToActivity { get => _SimpleButtonOKAndIndexToActivity; set => _SimpleButtonOKAndIndexToActivity = value; }
        internal virtual LayoutControlItem LayoutControlItemAddIndexToActivity { get => _LayoutControlItemAddIndexToActivity; set => _LayoutControlItemAddIndexToActivity = value; }
        internal virtual EmptySpaceItem EmptySpaceItem3 { get => _EmptySpaceItem3; set => _EmptySpaceItem3 = value; }
    }
}
