// Stand-in for DevExpress.XtraPivotGrid: the screens import its namespace but take nothing from it; an
// internal marker lets the import resolve.
namespace DevExpress.XtraPivotGrid { internal class NamespaceMarker { } }
