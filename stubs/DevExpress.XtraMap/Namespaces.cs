// Stand-in for DevExpress.XtraMap: namespaces that the screens import (using) but take nothing from;
// each holds one internal marker so that the import resolves.
namespace DevExpress.XtraMap.Native { internal class NamespaceMarker { } }
namespace DevExpress.Map { internal class NamespaceMarker { } }
namespace DevExpress.Map.Native { internal class NamespaceMarker { } }
