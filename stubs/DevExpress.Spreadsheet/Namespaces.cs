// Stand-in for DevExpress.Spreadsheet: namespaces that the screens import (using) but take nothing from;
// each holds one internal marker so that the import resolves.
namespace DevExpress.Spreadsheet.Model { internal class NamespaceMarker { } }
namespace DevExpress.XtraSpreadsheet.Commands { internal class NamespaceMarker { } }
namespace DevExpress.XtraSpreadsheet.Utils { internal class NamespaceMarker { } }
