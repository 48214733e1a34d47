// Stand-in for DevExpress.XtraCharts (DevExpress's charts, a renderer): only the chart ribbon groups and the
// designer item the screens place; they are ribbon groups and a bar button of the ribbon stand-in.
namespace DevExpress.XtraCharts { internal class NamespaceMarker { } }

namespace DevExpress.XtraCharts.UI
{
    public class ChartAppearanceRibbonPageGroup : DevExpress.XtraBars.Ribbon.RibbonPageGroup { }
    public class ChartWizardRibbonPageGroup : DevExpress.XtraBars.Ribbon.RibbonPageGroup { }
    public class RunDesignerChartItem : DevExpress.XtraBars.BarButtonItem { }
}
