// Stand-in for DevExpress.XtraEditors: namespaces that the screens import (using) but take nothing from;
// each holds one internal marker so that the import resolves.
namespace DevExpress.XtraEditors.Container { internal class NamespaceMarker { } }
namespace DevExpress.XtraEditors.Filtering { internal class NamespaceMarker { } }
namespace DevExpress.XtraEditors.Popup { internal class NamespaceMarker { } }
namespace DevExpress.XtraEditors.ViewInfo { internal class NamespaceMarker { } }
namespace DevExpress.XtraFilterEditor { internal class NamespaceMarker { } }
namespace DevExpress.XtraExport { internal class NamespaceMarker { } }
