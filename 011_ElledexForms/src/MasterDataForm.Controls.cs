/*
 * Exposes the form's designer-created ribbon buttons, grid columns, grid views, repository
 * editors, binding source and a ContainerFixComponent as internal virtual properties over private
 * backing fields. Each getter returns its field, and every setter except one only stores the
 * value. The Save button's setter also moves its ItemClick subscription: it unhooks
 * BarButtonItemSave_ItemClick1 from the button being replaced, stores the new button, then hooks
 * the handler to it. Reassigning that property therefore leaves one subscription on the current
 * button and none on the old one.
 */
using System;
using System.Collections.Generic;
using Elledex.VisualStudioHelper;

namespace Elledex.Forms;

/// <summary>The controls that InitializeComponent creates and no other piece declares, wired to the handlers that the form's code holds for them.</summary>
public partial class MasterDataForm
{
    /// <summary>
    /// These setters only store the value and wire no events, so a control assigned through them
    /// does not pick up any handler from the property itself.
    /// </summary>
    internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemActivityBtnColor { get => _BarButtonItemActivityBtnColor; set => _BarButtonItemActivityBtnColor = value; }
    internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemDelete { get => _BarButtonItemDelete; set => _BarButtonItemDelete = value; }
    internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemNew { get => _BarButtonItemNew; set => _BarButtonItemNew = value; }
    /// <summary>
    /// The old button is unhooked before the field is overwritten, because after the assignment its
    /// reference is gone and the handler could no longer be removed from it. The null checks let
    /// either the old or the new value be null: assigning null only unhooks, and the first
    /// assignment only hooks. Assigning the same button twice runs -= and then +=, so it still ends
    /// with one subscription rather than two. Because the property is virtual, an override that
    /// skips this setter also skips the wiring, and Save clicks would then not reach
    /// BarButtonItemSave_ItemClick1.
    /// </summary>
    internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemSave { get => _BarButtonItemSave; set { if (_BarButtonItemSave != null) { _BarButtonItemSave.ItemClick -= BarButtonItemSave_ItemClick1; } _BarButtonItemSave = value; if (_BarButtonItemSave != null) { _BarButtonItemSave.ItemClick += BarButtonItemSave_ItemClick1; } } }
    internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemSaveAndClose { get => _BarButtonItemSaveAndClose; set => _BarButtonItemSaveAndClose = value; }
    internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemTimerBtns { get => _BarButtonItemTimerBtns; set => _BarButtonItemTimerBtns = value; }
    /// <summary>
    /// This is the only property whose type comes from Elledex.VisualStudioHelper, and it is the
    /// reason for that using directive.
    /// </summary>
    internal virtual Elledex.VisualStudioHelper.ContainerFixComponent ContainerFixComponent1 { get => _ContainerFixComponent1; set => _ContainerFixComponent1 = value; }
    /// <summary>
    /// The numbered columns are ordered as strings (1, 10 to 19, 2, 20, 3 to 9). Their order here
    /// says nothing about their order in any grid.
    /// </summary>
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn1 { get => _GridColumn1; set => _GridColumn1 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn10 { get => _GridColumn10; set => _GridColumn10 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn11 { get => _GridColumn11; set => _GridColumn11 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn12 { get => _GridColumn12; set => _GridColumn12 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn13 { get => _GridColumn13; set => _GridColumn13 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn14 { get => _GridColumn14; set => _GridColumn14 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn15 { get => _GridColumn15; set => _GridColumn15 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn16 { get => _GridColumn16; set => _GridColumn16 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn17 { get => _GridColumn17; set => _GridColumn17 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn18 { get => _GridColumn18; set => _GridColumn18 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn19 { get => _GridColumn19; set => _GridColumn19 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn2 { get => _GridColumn2; set => _GridColumn2 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn20 { get => _GridColumn20; set => _GridColumn20 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn3 { get => _GridColumn3; set => _GridColumn3 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn4 { get => _GridColumn4; set => _GridColumn4 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn5 { get => _GridColumn5; set => _GridColumn5 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn6 { get => _GridColumn6; set => _GridColumn6 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn7 { get => _GridColumn7; set => _GridColumn7 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn8 { get => _GridColumn8; set => _GridColumn8 = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn GridColumn9 { get => _GridColumn9; set => _GridColumn9 = value; }
    internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridViewAdrFields { get => _GridViewAdrFields; set => _GridViewAdrFields = value; }
    internal virtual DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit RepositoryItemCheckedComboBoxEditDashboardXMLFileNames { get => _RepositoryItemCheckedComboBoxEditDashboardXMLFileNames; set => _RepositoryItemCheckedComboBoxEditDashboardXMLFileNames = value; }
    internal virtual DevExpress.XtraEditors.Repository.RepositoryItemColorPickEdit RepositoryItemColorPickEdit1 { get => _RepositoryItemColorPickEdit1; set => _RepositoryItemColorPickEdit1 = value; }
    internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxContactViewXMLFileNames { get => _RepositoryItemComboBoxContactViewXMLFileNames; set => _RepositoryItemComboBoxContactViewXMLFileNames = value; }
    internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxPicture { get => _RepositoryItemComboBoxPicture; set => _RepositoryItemComboBoxPicture = value; }
    internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxSignature { get => _RepositoryItemComboBoxSignature; set => _RepositoryItemComboBoxSignature = value; }
    internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxTaskViewXMLFileNames { get => _RepositoryItemComboBoxTaskViewXMLFileNames; set => _RepositoryItemComboBoxTaskViewXMLFileNames = value; }
    internal virtual DevExpress.XtraGrid.Views.Grid.GridView RepositoryItemGridLookUpEdit7View { get => _RepositoryItemGridLookUpEdit7View; set => _RepositoryItemGridLookUpEdit7View = value; }
    internal virtual DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEditStatusOI { get => _RepositoryItemGridLookUpEditStatusOI; set => _RepositoryItemGridLookUpEditStatusOI = value; }
    internal virtual DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit RepositoryItemMemoEdit2 { get => _RepositoryItemMemoEdit2; set => _RepositoryItemMemoEdit2 = value; }
    internal virtual DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit RepositoryItemSpinEditShortCut { get => _RepositoryItemSpinEditShortCut; set => _RepositoryItemSpinEditShortCut = value; }
    internal virtual DevExpress.XtraEditors.Repository.RepositoryItemTextEdit RepositoryItemTextEditFilePath { get => _RepositoryItemTextEditFilePath; set => _RepositoryItemTextEditFilePath = value; }
    internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupActions { get => _RibbonPageGroupActions; set => _RibbonPageGroupActions = value; }
    internal virtual System.Windows.Forms.BindingSource StatesBindingSource { get => _StatesBindingSource; set => _StatesBindingSource = value; }
    internal virtual DevExpress.XtraBars.BarButtonItem btnStates { get => _btnStates; set => _btnStates = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colAccountName { get => _colAccountName; set => _colAccountName = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colActivityBtnColor { get => _colActivityBtnColor; set => _colActivityBtnColor = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colAdrFieldsOutlookFolderPathFilter { get => _colAdrFieldsOutlookFolderPathFilter; set => _colAdrFieldsOutlookFolderPathFilter = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colCanStartIndexer { get => _colCanStartIndexer; set => _colCanStartIndexer = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colCategoriesMasterDataUserOnly { get => _colCategoriesMasterDataUserOnly; set => _colCategoriesMasterDataUserOnly = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colContactViewXMLFileName { get => _colContactViewXMLFileName; set => _colContactViewXMLFileName = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colDashboardXMLFileName { get => _colDashboardXMLFileName; set => _colDashboardXMLFileName = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colIsContactModulTaskUser { get => _colIsContactModulTaskUser; set => _colIsContactModulTaskUser = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colLongText { get => _colLongText; set => _colLongText = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colModuleResources { get => _colModuleResources; set => _colModuleResources = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colNebenstelle { get => _colNebenstelle; set => _colNebenstelle = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colNumberToAddDialingDisplay { get => _colNumberToAddDialingDisplay; set => _colNumberToAddDialingDisplay = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colOutlookFolderPathFilter { get => _colOutlookFolderPathFilter; set => _colOutlookFolderPathFilter = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colPicture { get => _colPicture; set => _colPicture = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colReadOnlyUser { get => _colReadOnlyUser; set => _colReadOnlyUser = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colSQLConnectionString { get => _colSQLConnectionString; set => _colSQLConnectionString = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colShortCutSTRG { get => _colShortCutSTRG; set => _colShortCutSTRG = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colSignature { get => _colSignature; set => _colSignature = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colStatusOL { get => _colStatusOL; set => _colStatusOL = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colTKName { get => _colTKName; set => _colTKName = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colTaskViewXMLFileName { get => _colTaskViewXMLFileName; set => _colTaskViewXMLFileName = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colTotalWorkTarget { get => _colTotalWorkTarget; set => _colTotalWorkTarget = value; }
    internal virtual DevExpress.XtraGrid.Columns.GridColumn colUseActualWorkTimer { get => _colUseActualWorkTimer; set => _colUseActualWorkTimer = value; }
}
