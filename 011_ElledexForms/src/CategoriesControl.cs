using DevExpress.XtraEditors;

namespace Elledex.Forms
{
    /// <summary>The categories panel the contact form docks beside its layout.</summary>
    public class CategoriesControl : XtraUserControl
    {
    }
}
