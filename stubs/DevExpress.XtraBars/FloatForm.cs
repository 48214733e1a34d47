// Stand-in for DevExpress XtraBars docking (see Docking.cs): the window a floating dock panel stands in;
// the preview asks whether its form is one.
namespace DevExpress.XtraBars.Docking
{
    public class FloatForm : System.Windows.Forms.Form
    {
    }
}
