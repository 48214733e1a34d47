using DevExpress.XtraBars.Ribbon;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Runtime.CompilerServices;
namespace Elledex.Forms
{
    public partial class ViewsForm : RibbonForm
    {
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemNewContact { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemNewMail { get { return _BarButtonItemNewMail; } [MethodImpl(MethodImplOptions.Synchronized)] set { var value_1 = new DevExpress.XtraBars.ItemClickEventHandler(BarBtnNewMail_ItemClick); var tmp = _BarButtonItemNewMail; if (tmp != null) tmp.ItemClick -= value_1; _BarButtonItemNewMail = value; tmp = _BarButtonItemNewMail; if (tmp != null) tmp.ItemClick += value_1; } }

        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItemCount { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.BarAndDockingController BarAndDockingController1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking.DockManager DockManager1 { get { return _DockManager1; } [MethodImpl(MethodImplOptions.Synchronized)] set { var value_1 = new DevExpress.Utils.LayoutAllowEventHandler(DockManager1_BeforeLoadLayout); var tmp = _DockManager1; if (tmp != null) tmp.BeforeLoadLayout -= value_1; _DockManager1 = value; tmp = _DockManager1; if (tmp != null) tmp.BeforeLoadLayout += value_1; } }

        internal virtual DevExpress.XtraBars.Docking.DockPanel DockPanelAnsichten { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking.ControlContainer DockPanel1_Container { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking.DockPanel DockPanelLesebereich { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking.ControlContainer ControlContainer1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraNavBar.NavBarControl NavBarControl1 { get { return _NavBarControl1; } [MethodImpl(MethodImplOptions.Synchronized)] set { var value_1 = new DevExpress.XtraNavBar.NavBarLinkEventHandler(NavBarControl1_LinkClicked); var tmp = _NavBarControl1; if (tmp != null) tmp.LinkClicked -= value_1; _NavBarControl1 = value; tmp = _NavBarControl1; if (tmp != null) tmp.LinkClicked += value_1; } }

        internal virtual DevExpress.XtraNavBar.NavBarGroup NavBarGroupAnsichten { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraNavBar.NavBarGroup NavBarGroupAnsichtenUser { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraEditors.SimpleButton cmdAnsichtLoeschen { get { return _cmdAnsichtLoeschen; } [MethodImpl(MethodImplOptions.Synchronized)] set { var value_1 = new EventHandler(cmdAnsichtLoeschen_Click); var tmp = _cmdAnsichtLoeschen; if (tmp != null) tmp.Click -= value_1; _cmdAnsichtLoeschen = value; tmp = _cmdAnsichtLoeschen; if (tmp != null) tmp.Click += value_1; } }

        internal virtual DevExpress.XtraEditors.SimpleButton cmdAnsichtUmbennen { get { return _cmdAnsichtUmbennen; } [MethodImpl(MethodImplOptions.Synchronized)] set { var value_1 = new EventHandler(cmdAnsichtUmbennen_Click); var tmp = _cmdAnsichtUmbennen; if (tmp != null) tmp.Click -= value_1; _cmdAnsichtUmbennen = value; tmp = _cmdAnsichtUmbennen; if (tmp != null) tmp.Click += value_1; } }

        internal virtual DevExpress.XtraEditors.SimpleButton cmdAktuelleAnsichSpeichern { get { return _cmdAktuelleAnsichSpeichern; } [MethodImpl(MethodImplOptions.Synchronized)] set { var value_1 = new EventHandler(cmdAktuelleAnsichSpeichern_Click); var tmp = _cmdAktuelleAnsichSpeichern; if (tmp != null) tmp.Click -= value_1; _cmdAktuelleAnsichSpeichern = value; tmp = _cmdAktuelleAnsichSpeichern; if (tmp != null) tmp.Click += value_1; } }

        internal virtual DevExpress.XtraEditors.SimpleButton cmdNeueAnsicht { get { return _cmdNeueAnsicht; } [MethodImpl(MethodImplOptions.Synchronized)] set { var value_1 = new EventHandler(cmdNeueAnsicht_Click); var tmp = _cmdNeueAnsicht; if (tmp != null) tmp.Click -= value_1; _cmdNeueAnsicht = value; tmp = _cmdNeueAnsicht; if (tmp != null) tmp.Click += value_1; } }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemRefresh { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemNewCall { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemClearFilter { get { return _BarButtonItemClearFilter; } [MethodImpl(MethodImplOptions.Synchronized)] set { var value_1 = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemClearFilter_ItemClick); var tmp = _BarButtonItemClearFilter; if (tmp != null) tmp.ItemClick -= value_1; _BarButtonItemClearFilter = value; tmp = _BarButtonItemClearFilter; if (tmp != null) tmp.ItemClick += value_1; } }

        internal virtual DevExpress.XtraBars.Docking.DockPanel DockPanelTasksCompany { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking.ControlContainer ControlContainer3 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking.DockPanel DockPanelTasksAP { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking.ControlContainer ControlContainer4 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual Elledex.Forms.FSXtraGrid.FSGridControl GridControlMain { get { return _GridControlMain; } [MethodImpl(MethodImplOptions.Synchronized)] set { var value_1 = new System.Windows.Forms.MouseEventHandler(GridControlMain_MouseDown); var value_2 = new EventHandler(GridControlMain_MouseEnter); var value_3 = new System.Windows.Forms.DragEventHandler(GridControlMain_DragEnter); var value_4 = new System.Windows.Forms.DragEventHandler(GridControlMain_DragOver); var value_5 = new System.Windows.Forms.DragEventHandler(GridControlMain_DragDrop); var value_6 = new EventHandler(GridControlMain_MouseLeave); var tmp = _GridControlMain; if (tmp != null) { tmp.MouseDown -= value_1; tmp.MouseEnter -= value_2; tmp.DragEnter -= value_3; tmp.DragOver -= value_4; tmp.DragDrop -= value_5; tmp.MouseLeave -= value_6; } _GridControlMain = value; tmp = _GridControlMain; if (tmp != null) { tmp.MouseDown += value_1; tmp.MouseEnter += value_2; tmp.DragEnter += value_3; tmp.DragOver += value_4; tmp.DragDrop += value_5; tmp.MouseLeave += value_6; } } }

        internal virtual Elledex.Forms.FSXtraGrid.FSGridView GridViewMain { get { return _GridViewMain; } [MethodImpl(MethodImplOptions.Synchronized)] set { var value_1 = new DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventHandler(GridViewMain_PopupMenuShowing); var value_2 = new DevExpress.XtraGrid.Views.Grid.RowIndicatorCustomDrawEventHandler(GridViewMain_CustomDrawRowIndicator); var value_3 = new EventHandler(GridView_ColumnFilterChanged); var value_4 = new DevExpress.XtraGrid.Views.Grid.RowClickEventHandler(GridViewMain_RowClick); var value_5 = new EventHandler(GridViewMain_ColumnFilterChanged); var value_6 = new DevExpress.XtraGrid.Views.Base.RowFilterEventHandler(GridViewMain_CustomRowFilter); var value_7 = new EventHandler(gridView1_ShowCustomizationForm); var value_8 = new EventHandler(GridViewMain_DoubleClick); var value_9 = new DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler(GridViewMain_FocusedRowChanged); var tmp = _GridViewMain; if (tmp != null) { tmp.PopupMenuShowing -= value_1; tmp.CustomDrawRowIndicator -= value_2; tmp.ColumnFilterChanged -= value_3; tmp.RowClick -= value_4; tmp.ColumnFilterChanged -= value_5; tmp.CustomRowFilter -= value_6; tmp.ShowCustomizationForm -= value_7; tmp.DoubleClick -= value_8; tmp.FocusedRowChanged -= value_9; } _GridViewMain = value; tmp = _GridViewMain; if (tmp != null) { tmp.PopupMenuShowing += value_1; tmp.CustomDrawRowIndicator += value_2; tmp.ColumnFilterChanged += value_3; tmp.RowClick += value_4; tmp.ColumnFilterChanged += value_5; tmp.CustomRowFilter += value_6; tmp.ShowCustomizationForm += value_7; tmp.DoubleClick += value_8; tmp.FocusedRowChanged += value_9; } } }

        internal virtual DevExpress.XtraBars.BarButtonItem BarBtnContactsToMail { get { return _BarBtnContactsToMail; } [MethodImpl(MethodImplOptions.Synchronized)] set { var value_1 = new DevExpress.XtraBars.ItemClickEventHandler(BarBtnContactsToMail_ItemClick); var tmp = _BarBtnContactsToMail; if (tmp != null) tmp.ItemClick -= value_1; _BarBtnContactsToMail = value; tmp = _BarBtnContactsToMail; if (tmp != null) tmp.ItemClick += value_1; } }

        internal virtual DevExpress.XtraBars.BarButtonItem BarBtnFensterWiederherstellen { get { return _BarBtnFensterWiederherstellen; } [MethodImpl(MethodImplOptions.Synchronized)] set { var value_1 = new DevExpress.XtraBars.ItemClickEventHandler(BarBtnFensterWiederherstellen_ItemClick); var tmp = _BarBtnFensterWiederherstellen; if (tmp != null) tmp.ItemClick -= value_1; _BarBtnFensterWiederherstellen = value; tmp = _BarBtnFensterWiederherstellen; if (tmp != null) tmp.ItemClick += value_1; } }

        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemMarquee { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemExport { get { return _BarButtonItemExport; } [MethodImpl(MethodImplOptions.Synchronized)] set { var value_1 = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemExport_ItemClick); var tmp = _BarButtonItemExport; if (tmp != null) tmp.ItemClick -= value_1; _BarButtonItemExport = value; tmp = _BarButtonItemExport; if (tmp != null) tmp.ItemClick += value_1; } }

        internal virtual System.Windows.Forms.SaveFileDialog SaveFileDialog1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFirstName { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLastName { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colCompanyName { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colConversationTopic { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colCategories { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFileAs { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFullName { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit RepositoryItemMemoExEdit1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit RepositoryItemHyperLinkEdit1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex2 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex3 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex4 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex5 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex6 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colFolderName { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colCreationTime { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraGrid.Columns.GridColumn colLastModificationTime { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking.AutoHideContainer hideContainerBottom { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
    }
}
