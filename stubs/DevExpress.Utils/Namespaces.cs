// Stand-in for DevExpress.Utils: namespaces that the screens import (using) but take nothing from; each
// holds one internal marker so that the import resolves.
namespace DevExpress.Utils.DragDrop { internal class NamespaceMarker { } }
namespace DevExpress.Utils.Drawing { internal class NamespaceMarker { } }
namespace DevExpress.Utils.Extensions { internal class NamespaceMarker { } }
namespace DevExpress.Utils.Html.Internal { internal class NamespaceMarker { } }
namespace DevExpress.Utils.Internal { internal class NamespaceMarker { } }
namespace DevExpress.Utils.Scheduler { internal class NamespaceMarker { } }
namespace DevExpress.Utils.ViewInfo { internal class NamespaceMarker { } }
namespace DevExpress.Skins { internal class NamespaceMarker { } }
