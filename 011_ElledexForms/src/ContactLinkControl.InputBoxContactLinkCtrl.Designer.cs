using Elledex.Core;
using PGK.Extensions;
namespace Elledex.Forms
{
    public partial class ContactLinkControl : DevExpress.XtraEditors.XtraUserControl
    {
        private partial class InputBoxContactLinkCtrl : DevExpress.XtraEditors.XtraUserControl
        {
            public InputBoxContactLinkCtrl()
                : base()
            {
                teName = new DevExpress.XtraEditors.ComboBoxEdit();
                ceKeep = new DevExpress.XtraEditors.CheckEdit
                {
                    Text = "An neuen Vorgang übergeben?"
                };

                // Create a layout using the layout control
                var layoutControl = new DevExpress.XtraLayout.LayoutControl();
                layoutControl.Dock = System.Windows.Forms.DockStyle.Fill;

                Elledex.Core.Common.MDB.Profession.Select(x => x.Name, true)?.ForEach(x => teName.Properties.Items.Add(x));

                // Add the ComboBoxEdit and CheckEdit to the layout
                layoutControl.AddItem("", teName).Text = "Beziehung des ANDEREN Kontaktes:";
                layoutControl.AddItem("", ceKeep);

                // Add the layout to the control
                layoutControl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
                Controls.Add(layoutControl);
                Height = 100;
                Dock = System.Windows.Forms.DockStyle.Top;
            }
        }
    }
}
