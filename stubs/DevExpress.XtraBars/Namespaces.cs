// Stand-in for DevExpress.XtraBars: namespaces that the screens import (using) but take nothing from;
// each holds one internal marker so that the import resolves.
namespace DevExpress.XtraBars.Alerter { internal class NamespaceMarker { } }
namespace DevExpress.XtraBars.Helpers { internal class NamespaceMarker { } }
namespace DevExpress.XtraBars.Navigation { internal class NamespaceMarker { } }
namespace DevExpress.XtraBars.ToastNotifications { internal class NamespaceMarker { } }
