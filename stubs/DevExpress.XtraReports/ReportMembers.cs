// Stand-in for DevExpress.XtraReports (DevExpress's reports), further members the report designer screen
// calls: the bookmark, the print options, saving the layout, and finding a control by name (the plain
// report stand-in holds no controls, so none is found).
using System.Collections.Generic;
using System.Linq;

namespace DevExpress.XtraReports.UI
{
    public partial class XtraReport
    {
        public string Bookmark { get; set; } = "";
        public ReportPrintOptions ReportPrintOptions { get; } = new ReportPrintOptions();
        public List<XRControl> Controls { get; } = new List<XRControl>();
        public void SaveLayout(string fileName) => SaveLayoutToXml(fileName);
        public XRControl FindControl(string name, bool ignoreCase) =>
            Controls.FirstOrDefault(c => string.Equals(c.Name, name, ignoreCase ? System.StringComparison.OrdinalIgnoreCase : System.StringComparison.Ordinal));
    }

    public class ReportPrintOptions { public int DetailCountAtDesignTime { get; set; } public int DetailCountOnEmptyDataSource { get; set; } = 1; }

    /// <summary>A control of a report: a name and a text.</summary>
    public partial class XRControl
    {
        public string Name { get; set; } = "";
        public string Text { get; set; } = "";
        public bool Visible { get; set; } = true;
    }
}
