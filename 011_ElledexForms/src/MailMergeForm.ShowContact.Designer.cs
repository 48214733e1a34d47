using PGK.Extensions;
using System;
using System.Windows.Forms;
using DevExpress.Snap;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    public partial class MailMergeForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {

        private void GridView1_DoubleClick(object sender, EventArgs e)
        {
            ShowContact();
        }

        private void GridView1_KeyUp(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
            {
                ShowContact();
            }
        }

        private void ShowContact()
        {
            string contactID;
            
            try
            {
                
                contactID = Conversions.ToString(GridView1.GetFocusedRowCellValue("EntryID"));
                
                if (contactID.IsNotEmpty())
                {
                    ContactFormController.ShowForm(contactID);
                }
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        private void SnapControl1_EmptyDocumentCreated(object sender, DevExpress.Snap.DocumentImportedEventArgs e)
        {
            // Set Anfangsschriftsatz
            try
            {
                var doc = (sender as SnapControl).Document;
                doc.DefaultCharacterProperties.FontName = "Arial";
                doc.DefaultCharacterProperties.FontSize = 10;
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

    }
}
