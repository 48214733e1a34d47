using System.Windows.Forms;
using DevExpress.XtraEditors;
using Elledex.Core;

namespace Elledex.Forms
{
    /// <summary>Shows a licence's data (as LicenceInfo writes it) or a hint text; it checks nothing.</summary>
    public class LicenceInfoControl : XtraUserControl
    {
        private readonly MemoEdit MemoEditLicence = new MemoEdit { Dock = DockStyle.Fill };

        public LicenceInfoControl()
        {
            MemoEditLicence.Properties.ReadOnly = true;
            Controls.Add(MemoEditLicence);
        }

        public void SetLicenceInfo(LicenceInfo licenceInfo)
        {
            MemoEditLicence.Text = licenceInfo?.ToString() ?? "";
        }

        public void SetLicenceInfoText(string text)
        {
            MemoEditLicence.Text = text;
        }
    }
}
