using DevExpress.XtraBars.Docking;
using DevExpress.XtraEditors;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    /// <summary>
    /// The contact's place in a dock panel of ContactForm. No map service can be reached here, so the
    /// panel shows the contact's postal address as text.
    /// </summary>
    public class MapControl : XtraUserControl
    {
        readonly LabelControl addressLabel = new LabelControl { Dock = System.Windows.Forms.DockStyle.Fill };
        ContactItem contactItem;

        public MapControl() => Controls.Add(addressLabel);

        public ContactItem ContactItem
        {
            get => contactItem;
            set { contactItem = value; addressLabel.Text = value?.MailingAddress?.ToString() ?? ""; }
        }

        /// <summary>Puts the control into a new panel of the dock manager ("Karte"), shown or hidden.</summary>
        public void Init(DockManager dockManager, bool visible)
        {
            var panel = dockManager.AddPanel(DockingStyle.Right);
            panel.Text = "Karte";
            Dock = System.Windows.Forms.DockStyle.Fill;
            panel.Controls.Add(this);
            panel.Visibility = visible ? DockVisibility.Visible : DockVisibility.Hidden;
        }
    }
}
