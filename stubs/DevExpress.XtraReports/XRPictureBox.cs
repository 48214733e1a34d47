// Stand-in for DevExpress.XtraReports (DevExpress's reports), a member the report designer screen calls
// beside the others: a picture box of a report (the signature is set into it).
using System.Drawing;

namespace DevExpress.XtraReports.UI
{
    public class XRPictureBox : XRControl
    {
        public Image Image { get; set; }
    }
}
