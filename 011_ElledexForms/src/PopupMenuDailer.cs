using System.ComponentModel;
using DevExpress.XtraBars;

namespace Elledex.Forms
{
    /// <summary>The phone numbers' drop-down of the contact form and the views.</summary>
    public class PopupMenuDailer : PopupMenu
    {
        public PopupMenuDailer()
        {
        }

        public PopupMenuDailer(IContainer container) : base(container)
        {
        }
    }
}
