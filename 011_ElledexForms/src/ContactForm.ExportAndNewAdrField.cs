using PGK.Extensions;
using System;
using DevExpress.XtraEditors;
using System.Linq;
using DevExpress.XtraReports.UI;
using System.Windows.Forms;
using Elledex.Core;
using DevExpress.XtraGrid.Views.Grid;
using static Elledex.Core.Items.MasterData;
using Elledex.Core.Items;
using System.ComponentModel;
using DevExpress.Utils.Extensions;

namespace Elledex.Forms
{
    public partial class ContactForm
    {
        private void BarButtonItemExport_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                // GetReport may return null; the using block still handles that. The preview
                // dialog is modal, so the report is disposed only after it closes.
                using (var report = GetReport())
                {
                    if (report.IsNotNull())
                    {
                        var printTool = new ReportPrintTool(report);
                        printTool.ShowRibbonPreviewDialog(this);
                    }
                }
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

#if EMAIL_TEMPLATES
        // Left out of the build: nothing calls LoadTemplates, and the e-mail template feature it reads
        // (the Common.Show* switches, Common.TemplateFilterAsync, Common.ContactItem, the contact's
        // related templates and doublets, a richEditControl) stands nowhere in the project.
        /// <summary>
        /// async void cannot report errors to its caller, so failures are caught and shown here.
        /// </summary>
        private async void LoadTemplates()
        {
            try
            {
                if (Common.ShowRelationSelection)
                {
                    // This call is not awaited, so template loading starts while it may still be
                    // running.
                    ContactItem.LoadKontimdoubletsAsync();
                }

                // With neither flag set, the item's related templates load. With both set,
                // templates load without a category filter. With one set, they are filtered by
                // that category.
                if (!Common.ShowInquiryTemplates & !Common.ShowBewerbungTemplates)
                {
                    await ContactItem.LoadRelatedEmailTemplatesAsync();
                }
                else if (Common.ShowInquiryTemplates & Common.ShowBewerbungTemplates)
                {
                    ContactItem.RelatedEmailTemplatesBindingSource.DataSource = await Common.TemplateFilterAsync(Common.ContactItem.ObjectSession);
                }
                else if (Common.ShowInquiryTemplates)
                {
                    ContactItem.RelatedEmailTemplatesBindingSource.DataSource = await Common.TemplateFilterAsync(Common.ContactItem.ObjectSession, "Anfrage");
                }
                else if (Common.ShowBewerbungTemplates)
                {
                    ContactItem.RelatedEmailTemplatesBindingSource.DataSource = await Common.TemplateFilterAsync(Common.ContactItem.ObjectSession, "Bewerbung");
                }
                if (Common.ShowRichEditTextArea)
                    richEditControl?.Open();
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }
#endif

        private void BarButtonItemNewAdrField_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                try
                {
                    // The ninth character of the control's name picks the AdrField property. A
                    // name shorter than nine characters throws, and the general catch handles it.
                    string nr = adrFieldControl.Name.Substring(8, 1);
                    Common.MDB.ThrowExceptionIfNotCanWrite();
                    var mdb = Common.MDB;
                    // Reload takes the instance by ref and may replace it, so the result is stored
                    // back into Common.MDB.
                    Elledex.Core.MasterDataExtensions.Reload(ref mdb);
                    Common.MDB = mdb;
                    LadeCbos();
                    var @List = (BindingList<AdrField>)Common.MDB.GetPropertyValue($"AdrField{nr}");

                    using (var Form = new IndexForm())
                    {
                        Form.IndexValue = BarButtonItemNewAdrField.Tag?.ToString();
                        Form.Index.AddRange(@List.ToList());
                        if (Form.ShowDialog(this) == DialogResult.OK)
                        {
                            // The write check is repeated because the modal dialog may have stayed
                            // open for some time.
                            Common.MDB.ThrowExceptionIfNotCanWrite();
                            if (Form.IndexValue.IsEmpty())
                                return;
                            // An existing name, compared case-sensitively, is only selected and no
                            // duplicate is added.
                            var existieren = @List.Where(vorhanden => vorhanden.Name == Form.IndexValue).Count();
                            if (existieren != 0)
                            {
                                adrFieldControl.EditValue = Form.IndexValue;
                                adrFieldControl.Text = Form.IndexValue;
                                return;
                            }
                            var newEntry = @List.AddNew();
                            newEntry.Name = Form.IndexValue;
                            Elledex.Core.MasterDataExtensions.SavePublic(Common.MDB);

                            var grid = ((GridView)(adrFieldControl.Properties.View));
                            var bindingSource = (BindingSource)(adrFieldControl.Properties.DataSource);
                            bindingSource.Add(newEntry);
                            grid.RefreshData();
                            if (grid.ActiveFilterEnabled)
                            {
                                // This widens the active filter so the new entry stays visible.
                                // Single quotes are doubled for the criteria literal.
                                grid.ActiveFilterString += $"OR [Name] = '{Form.IndexValue.Replace("'", "''")}'";
                            }

                            adrFieldControl.EditValue = Form.IndexValue;
                            adrFieldControl.Text = Form.IndexValue;
                            grid = null;
                        }
                    }

                    // The early returns above skip this reload.
                    Common.ReloadMDB();
                }

                catch (UnauthorizedAccessException ex)
                {
                    this.ShowMsgBox($"Sie haben keine Schreib-Berechtigung auf die MasterData.xml{"\r\n"}oder die Stammdaten werden gerade von einem Benutzer bearbeitet.");
                }
                catch (Exception ex)
                {
                    ex.Show();
                }
            }
            finally
            {
                // Runs on every path, including the early returns and errors.
                adrFieldControl?.DoValidate();
                this.ValidateChildren();
                adrFieldControl = null;
            }
        }

        private void AddNumbersToUserField(string value)
        {
            try
            {
                // Unparsable, out-of-range or non-positive input leaves 0 and clears both fields.
                int.TryParse(value, out int s);

                int intANR = 10000;
                int intKunde = 70000;
                if (s > 0)
                {
                    // For example, "42" gives "10042" and "70042". Both sums are computed before
                    // either field is set, so an overflow leaves both fields unchanged.
                    intANR = checked(intANR + s);
                    intKunde = checked(intKunde + s);
                    ContactItem.User1 = intANR.ToString();
                    ContactItem.User2 = intKunde.ToString();
                }
                else
                {
                    ContactItem.User1 = "";
                    ContactItem.User2 = "";
                }
            }
            catch (Exception ex)
            {
                Common.ShowError(ex, true, "");
            }
        }
    }
}
