// Stand-in for DevExpress.XtraPrinting: namespaces that the screens import (using) but take nothing from;
// each holds one internal marker so that the import resolves.
namespace DevExpress.XtraPrinting.Export.Pdf { internal class NamespaceMarker { } }
namespace DevExpress.XtraPrintingLinks { internal class NamespaceMarker { } }
namespace DevExpress.Export { internal class NamespaceMarker { } }
