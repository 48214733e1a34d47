#pragma warning disable IDE1006

namespace Elledex.Forms
{
    public partial class ReportDesignerForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        internal virtual DevExpress.XtraReports.UserDesigner.XRDesignRibbonPage XrDesignRibbonPage1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup XrDesignRibbonPageGroup1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup XrDesignRibbonPageGroup2 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup XrDesignRibbonPageGroup3 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup XrDesignRibbonPageGroup4 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup XrDesignRibbonPageGroup5 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup XrDesignRibbonPageGroup6 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup XrDesignRibbonPageGroup7 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup XrDesignRibbonPageGroup8 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPage PrintPreviewRibbonPage1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup PrintPreviewRibbonPageGroup1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup PrintPreviewRibbonPageGroup2 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup PrintPreviewRibbonPageGroup3 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup PrintPreviewRibbonPageGroup4 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup PrintPreviewRibbonPageGroup5 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup PrintPreviewRibbonPageGroup6 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup PrintPreviewRibbonPageGroup7 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.XRDesignMdiController XrDesignMdiController1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.XRTabbedMdiManager XrTabbedMdiManager1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItem2 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemProgressBar RepositoryItemProgressBar2 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItem2 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar RepositoryItemZoomTrackBar2 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.XRDesignDockManager XrDesignDockManager1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking.DockPanel panelContainer3 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.GroupAndSortDockPanel GroupAndSortDockPanel1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.DesignControlContainer GroupAndSortDockPanel1_Container { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.ErrorListDockPanel ErrorListDockPanel1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.DesignControlContainer ErrorListDockPanel1_Container { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.ToolBoxDockPanel ToolBoxDockPanel1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.DesignControlContainer ToolBoxDockPanel1_Container { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking.DockPanel panelContainer1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking.DockPanel panelContainer2 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.ReportExplorerDockPanel ReportExplorerDockPanel1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.DesignControlContainer ReportExplorerDockPanel1_Container { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.FieldListDockPanel FieldListDockPanel1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.DesignControlContainer FieldListDockPanel1_Container { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.PropertyGridDockPanel PropertyGridDockPanel1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraReports.UserDesigner.DesignControlContainer PropertyGridDockPanel1_Container { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraEditors.PanelControl PanelControlSignature { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraEditors.PictureEdit PictureEditSignature
        {
            get
            {
                return _PictureEditSignature;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.Windows.Forms.MouseEventHandler value1 = PictureEditSignature_MouseDown;
                global::System.Windows.Forms.MouseEventHandler value2 = PictureEditSignature_MouseMove;
                var withBlock = _PictureEditSignature;
                if (withBlock is object)
                {
                    withBlock.MouseDown -= value1;
                    withBlock.MouseMove -= value2;
                }

                _PictureEditSignature = value;
                withBlock = _PictureEditSignature;
                if (withBlock is object)
                {
                    withBlock.MouseDown += value1;
                    withBlock.MouseMove += value2;
                }
            }
        }

        internal virtual DevExpress.XtraEditors.SimpleButton SimpleButtonSignatureOK
        {
            get
            {
                return _SimpleButtonSignatureOK;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var value1 = new global::System.EventHandler(SimpleButtonSignatureOK_Click);
                var withBlock = _SimpleButtonSignatureOK;
                if (withBlock is object)
                {
                    withBlock.Click -= value1;
                }

                _SimpleButtonSignatureOK = value;
                withBlock = _SimpleButtonSignatureOK;
                if (withBlock is object)
                {
                    withBlock.Click += value1;
                }
            }
        }

        internal virtual DevExpress.XtraEditors.CheckEdit CheckEditWorkOK
        {
            get
            {
                return _CheckEditWorkOK;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var value1 = new global::System.EventHandler(CheckEditWorkOK_CheckedChanged);
                var withBlock = _CheckEditWorkOK;
                if (withBlock is object)
                {
                    withBlock.CheckedChanged -= value1;
                }

                _CheckEditWorkOK = value;
                withBlock = _CheckEditWorkOK;
                if (withBlock is object)
                {
                    withBlock.CheckedChanged += value1;
                }
            }
        }

        internal virtual DevExpress.XtraEditors.CheckEdit CheckEditWorkNotOK
        {
            get
            {
                return _CheckEditWorkNotOK;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var value1 = new global::System.EventHandler(CheckEditWorkOK_CheckedChanged);
                var withBlock = _CheckEditWorkNotOK;
                if (withBlock is object)
                {
                    withBlock.CheckedChanged -= value1;
                }

                _CheckEditWorkNotOK = value;
                withBlock = _CheckEditWorkNotOK;
                if (withBlock is object)
                {
                    withBlock.CheckedChanged += value1;
                }
            }
        }

        internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView2 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView3 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual Elledex.VisualStudioHelper.ContainerFixComponent ContainerFixComponent1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }
        internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemSaveToTask
        {
            get
            {
                return _BarButtonItemSaveToTask;
            }

            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var value1 = new DevExpress.XtraBars.ItemClickEventHandler(BarButtonItemSaveToTask_ItemClick);
                var withBlock = _BarButtonItemSaveToTask;
                if (withBlock is object)
                {
                    withBlock.ItemClick -= value1;
                }

                _BarButtonItemSaveToTask = value;
                withBlock = _BarButtonItemSaveToTask;
                if (withBlock is object)
                {
                    withBlock.ItemClick += value1;
                }
            }
        }

        internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView4 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupSaveToTask { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroup1 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView5 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView6 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView7 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView8 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView9 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }

        internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView10 { get; [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)] set; }
    }
}
