using Elledex.Core;
using PGK.Extensions;
using Microsoft.VisualBasic.CompilerServices;
namespace Elledex.Forms
{
    /// <summary>
    /// Haupt-Form für Kontakte.
    /// </summary>
    public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
    {

        #region Ribbon

        #region Actions

        private void BarButtonItemShowMasterData_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            FormConnector.GetInstance().ShowMDB();
        }

        private void BarButtonItemShowUserConfig_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            FormConnector.GetInstance().ShowUserConfig();
        }

        private void BarButtonItemShowConfig_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            FormConnector.GetInstance().ShowConfig();
        }

        private void BarButtonItemCheckUpdate_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Zeitaufwändiges Update Prüfung
            Core.Common.CheckForUpdates(true);
        }

        private void BarButtonItemInfoDokument_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            var form = new MultiDocForm();
            form.ContactItem = ContactItem;
            form.ShowDialog();
        }

        #endregion
        #endregion

    }
}
