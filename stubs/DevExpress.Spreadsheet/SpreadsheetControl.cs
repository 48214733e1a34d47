// Stand-in for DevExpress.XtraSpreadsheet's SpreadsheetControl (the preview screens of 011 and 013):
// a read-only text box showing the text of the workbook it loads (the Workbook stand-in).
using System.Windows.Forms;
using DevExpress.Spreadsheet;

namespace DevExpress.XtraSpreadsheet
{
    public enum DocumentCapability { Default, Disabled, Enabled, Hidden }

    public enum CellEditorEnterValueMode { Default, Cancel, ActiveCell, SelectedCells, ArrayFormula }

    public class SpreadsheetBehaviorOptions
    {
        public DocumentCapability FreezePanes { get; set; }
    }

    public class SpreadsheetControlOptions
    {
        public SpreadsheetBehaviorOptions Behavior { get; } = new SpreadsheetBehaviorOptions();
    }

    public class SpreadsheetControl : TextBox
    {
        public SpreadsheetControl() { Multiline = true; ScrollBars = ScrollBars.Both; WordWrap = false; }

        public SpreadsheetControlOptions Options { get; } = new SpreadsheetControlOptions();

        public bool LoadDocument(string path) => Show(w => w.LoadDocument(path));

        public bool LoadDocument(byte[] data) => Show(w => w.LoadDocument(data));

        bool Show(System.Func<Workbook, bool> load)
        {
            var workbook = new Workbook();
            if (!load(workbook)) return false;
            Text = workbook.Text;
            return true;
        }

        /// <summary>
        /// Does nothing in this stub, unlike DevExpress's control, which closes the open cell
        /// editor and applies or cancels the entered value as the mode says.
        /// </summary>
        public void CloseCellEditor(CellEditorEnterValueMode mode) { }
    }
}
