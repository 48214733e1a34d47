namespace Elledex.Forms
{
    // The controls that InitializeComponent in FrmMultiDoc.de.Designer.cs creates.
    public partial class MultiDocForm
    {
        internal DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl;
        internal DevExpress.XtraBars.BarButtonItem BarButtonItemCreateDokument;
        internal DevExpress.XtraBars.BarButtonItem BarButtonItem2;
        internal DevExpress.XtraBars.BarButtonItem BarButtonItem3;
        internal DevExpress.XtraBars.BarButtonItem BarButtonItemMoveUp;
        internal DevExpress.XtraBars.BarButtonItem BarButtonItemMoveDown;
        internal DevExpress.XtraBars.BarButtonItem BarButtonItemRemove;
        internal DevExpress.XtraBars.BarEditItem BarEditItemUserSelection;
        internal DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxUser;
        internal DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage1;
        internal DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupDoc;
        internal DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupFormat;
        internal DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupUserSelection;
        internal DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar;
        internal DevExpress.XtraLayout.LayoutControl LayoutControl1;
        internal PreviewControl PreviewControl1;
        internal DevExpress.XtraTreeList.TreeList TreeListSelection;
        internal DevExpress.XtraTreeList.Columns.TreeListColumn colName2;
        internal DevExpress.XtraTreeList.Columns.TreeListColumn TreeListColumn1;
        internal DevExpress.XtraTreeList.TreeList TreeListInfoDocs;
        internal DevExpress.XtraTreeList.Columns.TreeListColumn colName;
        internal DevExpress.XtraTreeList.Columns.TreeListColumn colPath;
        internal DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroup1;
        internal DevExpress.XtraLayout.LayoutControlItem LayoutControlItemTemplateSelection;
        internal DevExpress.XtraLayout.LayoutControlItem LayoutControlItemPosition;
        internal DevExpress.XtraLayout.SplitterItem SplitterItem1;
        internal DevExpress.XtraLayout.SplitterItem SplitterItem2;
        internal DevExpress.XtraLayout.LayoutControlItem LayoutControlItemPreview;
        internal DevExpress.XtraBars.PopupMenu PopupMenu1;
        internal DevExpress.XtraBars.BarButtonItem BarButtonItem4;
        internal DevExpress.XtraBars.BarButtonItem BarButtonItem5;
        internal Elledex.VisualStudioHelper.ContainerFixComponent ContainerFixComponent1;
    }
}
