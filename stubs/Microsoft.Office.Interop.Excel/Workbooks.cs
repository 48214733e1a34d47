// Stand-in for Excel's interop, the member 013 (Postbuch) calls: closing every open workbook.
using System.Linq;

namespace Microsoft.Office.Interop.Excel
{
    public partial class Workbooks
    {
        public void Close()
        {
            foreach (var workbook in list.ToList()) workbook.Close();
        }
    }
}
