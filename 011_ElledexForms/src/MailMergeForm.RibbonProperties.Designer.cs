using Elledex.Core.Items;

namespace Elledex.Forms;

[Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
public partial class MailMergeForm : DevExpress.XtraBars.Ribbon.RibbonForm
{
    internal virtual DevExpress.XtraCharts.UI.ChartAppearanceRibbonPageGroup ChartAppearanceRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraCharts.UI.ChartWizardRibbonPageGroup ChartWizardRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.FileRibbonPage FileRibbonPage1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.CommonRibbonPageGroup CommonRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.Snap.Extensions.UI.DataRibbonPageGroup DataRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.HomeRibbonPage HomeRibbonPage1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.ClipboardRibbonPageGroup ClipboardRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.FontRibbonPageGroup FontRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.ParagraphRibbonPageGroup ParagraphRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.StylesRibbonPageGroup StylesRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.EditingRibbonPageGroup EditingRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.InsertRibbonPage InsertRibbonPage1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.PagesRibbonPageGroup PagesRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.TablesRibbonPageGroup TablesRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.IllustrationsRibbonPageGroup IllustrationsRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.Snap.Extensions.UI.ToolboxRibbonPageGroup ToolboxRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.LinksRibbonPageGroup LinksRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.HeaderFooterRibbonPageGroup HeaderFooterRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.TextRibbonPageGroup TextRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.SymbolsRibbonPageGroup SymbolsRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.PageLayoutRibbonPage PageLayoutRibbonPage1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.PageSetupRibbonPageGroup PageSetupRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.PageBackgroundRibbonPageGroup PageBackgroundRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.ViewRibbonPage ViewRibbonPage1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.DocumentViewsRibbonPageGroup DocumentViewsRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.ShowRibbonPageGroup ShowRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.ZoomRibbonPageGroup ZoomRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.Snap.Extensions.UI.ViewRibbonPageGroup ViewRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.Snap.Extensions.UI.ViewFieldsRibbonPageGroup ViewFieldsRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.ReviewRibbonPage ReviewRibbonPage1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.DocumentProofingRibbonPageGroup DocumentProofingRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.ReferencesRibbonPage ReferencesRibbonPage1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.TableOfContentsRibbonPageGroup TableOfContentsRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraRichEdit.UI.CaptionsRibbonPageGroup CaptionsRibbonPageGroup1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.Snap.Extensions.SnapDockManager SnapDockManager1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.Snap.Extensions.UI.FieldListDockPanel FieldListDockPanel1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraBars.Docking.ControlContainer FieldListDockPanel1_Container { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.Snap.Extensions.UI.ReportExplorerDockPanel ReportExplorerDockPanel1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraBars.Docking.ControlContainer ReportExplorerDockPanel1_Container { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.Snap.Extensions.SnapDocumentManager SnapDocumentManager1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraBars.Docking2010.Views.NoDocuments.NoDocumentsView NoDocumentsView1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.Snap.Extensions.SnapBarController SnapBarController1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemStartMailMerge
    {
        get => _BarButtonItemStartMailMerge;
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            DevExpress.XtraBars.ItemClickEventHandler handler = StartMailMergeBarButtonItem_ItemClick;
            if (_BarButtonItemStartMailMerge is not null)
            {
                _BarButtonItemStartMailMerge.ItemClick -= handler;
            }

            _BarButtonItemStartMailMerge = value;
            if (_BarButtonItemStartMailMerge is not null)
            {
                _BarButtonItemStartMailMerge.ItemClick += handler;
            }
        }
    }

    internal virtual DevExpress.XtraBars.Docking.AutoHideContainer hideContainerRight { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraBars.Docking.DockPanel DockPanelContacts { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraBars.Docking.ControlContainer DockPanel1_Container { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraGrid.GridControl GridControl1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraGrid.Views.Grid.GridView GridView1
    {
        get => _GridView1;
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            System.EventHandler columnFilterChangedEventHandler = GridView1_ColumnFilterChanged;
            System.EventHandler endSortingEventHandler = GridView1_EndSorting;
            DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler focusedRowChangedEventHandler = GridView1_FocusedRowChanged;
            System.EventHandler rowCountChangedEventHandler = GridView1_RowCountChanged;
            System.EventHandler doubleClickEventHandler = GridView1_DoubleClick;
            System.Windows.Forms.KeyEventHandler gridView1_KeyUpEventHandler = GridView1_KeyUp;

            if (_GridView1 is not null)
            {
                _GridView1.ColumnFilterChanged -= columnFilterChangedEventHandler;
                _GridView1.EndSorting -= endSortingEventHandler;
                _GridView1.FocusedRowChanged -= focusedRowChangedEventHandler;
                _GridView1.RowCountChanged -= rowCountChangedEventHandler;
                _GridView1.DoubleClick -= doubleClickEventHandler;
                _GridView1.KeyUp -= gridView1_KeyUpEventHandler;
            }

            _GridView1 = value;
            if (_GridView1 is not null)
            {
                _GridView1.ColumnFilterChanged += columnFilterChangedEventHandler;
                _GridView1.EndSorting += endSortingEventHandler;
                _GridView1.FocusedRowChanged += focusedRowChangedEventHandler;
                _GridView1.RowCountChanged += rowCountChangedEventHandler;
                _GridView1.DoubleClick += doubleClickEventHandler;
                _GridView1.KeyUp += gridView1_KeyUpEventHandler;
            }
        }
    }

    internal virtual DevExpress.XtraGrid.Columns.GridColumn colOid { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraGrid.Columns.GridColumn colAdrFeld1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraGrid.Columns.GridColumn colAdrFeld2 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraGrid.Columns.GridColumn colAdrFeld3 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraGrid.Columns.GridColumn colAdrFeld4 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraGrid.Columns.GridColumn colAdrFeld5 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraGrid.Columns.GridColumn colAdrFeld6 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraGrid.Columns.GridColumn colAdrFeld7 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraGrid.Columns.GridColumn colAdrFeld8 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

    internal virtual DevExpress.XtraGrid.Columns.GridColumn colIndex1 { get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }
}
