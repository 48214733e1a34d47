// Stand-in for DevExpress.Data's NotLoadedObject: what a grid in asynchronous mode shows for a row or
// cell not loaded yet. The stand-in grids load at once, so none is ever handed out.
namespace DevExpress.Data
{
    public sealed class NotLoadedObject { }
}
