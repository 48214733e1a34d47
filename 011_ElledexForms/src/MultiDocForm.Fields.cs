/*
 * Exposes each control of the document-merging form as an internal virtual property over its
 * backing field, so the handlers in the other pieces reach the ribbon buttons, tree lists, preview
 * and user picker by name. Getters and setters pass straight through with no event wiring. OnLoad
 * attaches handlers to whichever instances these properties hold at that moment, so a control
 * swapped in through a setter after loading gets none of them.
 */
namespace Elledex.Forms
{
    // The controls that InitializeComponent in FrmMultiDoc.de.Designer.cs creates, over their fields.
    public partial class MultiDocForm
    {
        internal virtual DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl { get => _RibbonControl; set => _RibbonControl = value; }
        /// <summary>
        /// OnLoad wires this button to CreateDocument, and SetButtons enables it only while the
        /// order holds at least one document and no creation is running.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemCreateDokument { get => _BarButtonItemCreateDokument; set => _BarButtonItemCreateDokument = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem2 { get => _BarButtonItem2; set => _BarButtonItem2 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem3 { get => _BarButtonItem3; set => _BarButtonItem3 = value; }
        /// <summary>
        /// Calls MoveSelected(-1) on click, and SetButtons disables it when the selected document
        /// is already first in the order.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemMoveUp { get => _BarButtonItemMoveUp; set => _BarButtonItemMoveUp = value; }
        /// <summary>
        /// Calls MoveSelected(1) on click, and SetButtons disables it when the selected document is
        /// already last in the order.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemMoveDown { get => _BarButtonItemMoveDown; set => _BarButtonItemMoveDown = value; }
        /// <summary>
        /// Enabled whenever an entry of the order is focused; its click removes that entry and
        /// unticks the matching node in TreeListInfoDocs.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemRemove { get => _BarButtonItemRemove; set => _BarButtonItemRemove = value; }
        /// <summary>
        /// OnLoad sets this to Common.Benutzer, and CreateDocument writes its value, converted to a
        /// string, into the PDF's Author field.
        /// </summary>
        internal virtual DevExpress.XtraBars.BarEditItem BarEditItemUserSelection { get => _BarEditItemUserSelection; set => _BarEditItemUserSelection = value; }
        /// <summary>
        /// OnLoad fills this with the names of users in Common.MDB that are not inactive and whose
        /// name is not empty.
        /// </summary>
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemComboBox RepositoryItemComboBoxUser { get => _RepositoryItemComboBoxUser; set => _RepositoryItemComboBoxUser = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPage RibbonPage1 { get => _RibbonPage1; set => _RibbonPage1 = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupDoc { get => _RibbonPageGroupDoc; set => _RibbonPageGroupDoc = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupFormat { get => _RibbonPageGroupFormat; set => _RibbonPageGroupFormat = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupUserSelection { get => _RibbonPageGroupUserSelection; set => _RibbonPageGroupUserSelection = value; }
        internal virtual DevExpress.XtraBars.Ribbon.RibbonStatusBar RibbonStatusBar { get => _RibbonStatusBar; set => _RibbonStatusBar = value; }
        internal virtual DevExpress.XtraLayout.LayoutControl LayoutControl1 { get => _LayoutControl1; set => _LayoutControl1 = value; }
        /// <summary>
        /// Shows the focused document of either tree list once the throttle fires. A .txt file is
        /// read and loaded as plain text; other files load only when their path differs from the
        /// one already shown.
        /// </summary>
        internal virtual PreviewControl PreviewControl1 { get => _PreviewControl1; set => _PreviewControl1 = value; }
        /// <summary>
        /// Bound in OnLoad to multiDocItems, so its rows are the picked documents in merge order;
        /// ShowSelection refreshes it after every change.
        /// </summary>
        internal virtual DevExpress.XtraTreeList.TreeList TreeListSelection { get => _TreeListSelection; set => _TreeListSelection = value; }
        internal virtual DevExpress.XtraTreeList.Columns.TreeListColumn colName2 { get => _colName2; set => _colName2 = value; }
        internal virtual DevExpress.XtraTreeList.Columns.TreeListColumn TreeListColumn1 { get => _TreeListColumn1; set => _TreeListColumn1 = value; }
        /// <summary>
        /// Its ticked nodes decide which documents are in the order, and only FileEntry records
        /// count, so ticked folders add nothing.
        /// </summary>
        internal virtual DevExpress.XtraTreeList.TreeList TreeListInfoDocs { get => _TreeListInfoDocs; set => _TreeListInfoDocs = value; }
        internal virtual DevExpress.XtraTreeList.Columns.TreeListColumn colName { get => _colName; set => _colName = value; }
        internal virtual DevExpress.XtraTreeList.Columns.TreeListColumn colPath { get => _colPath; set => _colPath = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlGroup LayoutControlGroup1 { get => _LayoutControlGroup1; set => _LayoutControlGroup1 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemTemplateSelection { get => _LayoutControlItemTemplateSelection; set => _LayoutControlItemTemplateSelection = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemPosition { get => _LayoutControlItemPosition; set => _LayoutControlItemPosition = value; }
        internal virtual DevExpress.XtraLayout.SplitterItem SplitterItem1 { get => _SplitterItem1; set => _SplitterItem1 = value; }
        internal virtual DevExpress.XtraLayout.SplitterItem SplitterItem2 { get => _SplitterItem2; set => _SplitterItem2 = value; }
        internal virtual DevExpress.XtraLayout.LayoutControlItem LayoutControlItemPreview { get => _LayoutControlItemPreview; set => _LayoutControlItemPreview = value; }
        internal virtual DevExpress.XtraBars.PopupMenu PopupMenu1 { get => _PopupMenu1; set => _PopupMenu1 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem4 { get => _BarButtonItem4; set => _BarButtonItem4 = value; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem5 { get => _BarButtonItem5; set => _BarButtonItem5 = value; }
        internal virtual Elledex.VisualStudioHelper.ContainerFixComponent ContainerFixComponent1 { get => _ContainerFixComponent1; set => _ContainerFixComponent1 = value; }
    }
}
