using Elledex.Core;
using PGK.Extensions;
using System;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
    {
        [Diagnostic.Trace.LoggingAspect]
        void AdrFieldGridLookUpEdit_MouseDown(object sender, MouseEventArgs e)
        {
            CheckAllowNewMDBEntry();
            adrFieldControl = (DevExpress.XtraEditors.GridLookUpEdit)sender;
            if (e.Button == MouseButtons.Right)
            {
                BarButtonItemNewAdrField.Tag = adrFieldControl.Text;
            }
        }
        [Diagnostic.Trace.LoggingAspect]
        void CheckAllowNewMDBEntry()
        {
            try
            {
                Core.Items.MasterData.User benutzerObj;
                Core.MasterDataExtensions.ThrowExceptionIfNotCanWrite(Core.Common.MDB);
                benutzerObj = Core.Common.MDB.GetUserFromName(Core.Common.Benutzer);
                BarButtonItemNewAdrField.Enabled = (bool)benutzerObj.MasterDataUser;
                BarButtonItemNewAdrField.SetVisibility(benutzerObj.MasterDataUser);
            }
            catch (Exception ex)
            {
                BarButtonItemNewAdrField.SetVisibility(false);
                BarButtonItemNewAdrField.Enabled = false;
            }
        }
        [Diagnostic.Trace.LoggingAspect]
        private void PopupMenuIndexFields_BeforePopup(object sender, System.ComponentModel.CancelEventArgs e)
        {
            BarButtonItemNewAdrField.SetVisibility(adrFieldControl.IsNotNull());
        }
        [Diagnostic.Trace.LoggingAspect]
        private void PopupMenuIndexFields_CloseUp(object sender, EventArgs e)
        {
            // GridLookupEdit.Closeup oder ähnliches gibt es nicht also setze ich den Sender auf Nothing um Abfrage im BarButtonItemNewAdrField_ItemClick zu erreichen
            adrFieldControl = null;
        }
    }
}
