using PGK.Extensions;
using System;
using Elledex.Core;
using static Elledex.Core.Items.MasterData;

namespace Elledex.Forms
{
    public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void BarButtonItemGenerateFromClipboard_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                ValidateChildren();
                string val = this.ContactItem.SetOrRefreshContactDataFormClipboard(Common.MDB, Common.OIConfig.AdrFeld.SalutionCheck, Common.OIConfig.AdrFeld.JobTitleCheck);
                ValidateChildren();
                if (val.IsNotEmptyOrWhiteSpace() & ! this.IsActivityContact)
                {
                    DevExpress.XtraRichEdit.API.Native.DocumentRange documentRange = this.RichEditControlBody.Document.Range;
                    this.RichEditControlBody.Document
                        .InsertText(documentRange.Start, 
                                    string.Format("---- Restlicher Text der Aktualisierung aus der Zwischenablage ----{0}{1}{0}", 
                                    "\r\n", 
                                    val));
                    this.RichEditControlBody.Focus();
                }
                this.LoadAddresses();
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        private void BarButtonItemGenerateFromClipboardOverwrite_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                ValidateChildren();
                string val = this.ContactItem.SetOrRefreshContactDataFormClipboard(Common.MDB, Common.OIConfig.AdrFeld.SalutionCheck, Common.OIConfig.AdrFeld.JobTitleCheck, true);
                ValidateChildren();
                if (val.IsNotEmptyOrWhiteSpace() & ! this.IsActivityContact)
                {
                    DevExpress.XtraRichEdit.API.Native.DocumentRange documentRange = this.RichEditControlBody.Document.Range;
                    this.RichEditControlBody.Document
                        .InsertText(documentRange.Start,
                                    string.Format("---- Restlicher Text der Aktualisierung aus der Zwischenablage ----{0}{1}{0}",
                                    "\r\n",
                                    val));
                    this.RichEditControlBody.Focus();
                }
                this.LoadAddresses();
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        private void AdrFieldGridLookUpEdit_Validated(object sender, EventArgs e)
        {
            if (! this.isTemplateActivated)
            {
                try
                {
                    var adrFieldComboboxLookupEdit = sender as DevExpress.XtraEditors.GridLookUpEdit;
                    if (! adrFieldComboboxLookupEdit.IsNull() && ! (adrFieldComboboxLookupEdit.OldEditValue as string ?? "").EquivalentTo(adrFieldComboboxLookupEdit.Text))
                        this.SetAdrFieldTemplateProperties(adrFieldComboboxLookupEdit.GetSelectedDataRow() as AdrField
                      , Convert.ToInt32((adrFieldComboboxLookupEdit.Name).ExtractDigits()));
                }
                catch (Exception ex)
                {
                    ex.Show();
                }
                finally
                {
                    this.isTemplateActivated = false;
                }
            }
        }
    }
}
