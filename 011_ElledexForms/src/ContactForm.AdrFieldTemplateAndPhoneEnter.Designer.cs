using PGK.Extensions;
using DevExpress.XtraLayout;
using System;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using DevExpress.Data.Filtering;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using static Elledex.Core.Common;
using static Elledex.Core.Configuration.Config.AdrFeldBezAndUser;
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using Elledex.Enums;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    public partial class ContactForm : IValidateChildrenWorkaround
    {
        private void SetAdrFieldTemplateProperties(Elledex.Core.Items.MasterData.AdrField adrFieldRow, int senderIndex)
        {
            try
            {
                if (adrFieldRow.IsNull())
                    return;

                foreach (AdrFeldConfig adrFeldBez in OIConfig.AdrFeld.AdrFeldBez.Where(a => a.Name.IsNotEmptyOrWhiteSpace()))
                {
                    var adrFieldTemplate = adrFieldRow.GetAdrFieldTemplate(adrFeldBez.Index);
                    if (adrFieldTemplate.IsNull())
                        continue;

                    string adrFieldName = $"AdrField{adrFeldBez.Index}";

                    if (adrFeldBez.Index == senderIndex)
                    {
                        this.ElledexItemFormLayoutControl.Controls[$"{adrFieldName}GridLookUpEdit"].CastTo<DevExpress.XtraEditors.GridLookUpEdit>().EditValue = adrFieldRow.Name;
                    }

                    if (adrFieldTemplate.ItemsString.IsNotEmpty())
                    {
                        var adrFieldGridLookUpEdit = this.ElledexItemFormLayoutControl.Controls[$"AdrField{adrFeldBez.Index}GridLookUpEdit"].CastTo<DevExpress.XtraEditors.GridLookUpEdit>();
                        var view = (GridView)adrFieldGridLookUpEdit.Properties.View;

                        ((BindingList<AdrField>)this.MasterDataBindingSource.DataSource.GetPropertyValue(adrFieldName)).ForEach(adrItem =>
                        {
                            if (adrFieldTemplate.GetPropertyValue(adrItem.Name) as bool? == true)
                                adrItem.IsSelected = true;
                            else
                                adrItem.IsSelected = false;
                        });
                        view.ClearColumnsFilter();

                        if (adrFieldTemplate.Items.Any())
                        {
                            adrFieldGridLookUpEdit.Properties.SearchMode = DevExpress.XtraEditors.Repository.GridLookUpSearchMode.AutoSearch;
                            view.ActiveFilterString = $"[IsSelected] = True";
                        }
                        else
                        {
                            adrFieldGridLookUpEdit.Properties.SearchMode = DevExpress.XtraEditors.Repository.GridLookUpSearchMode.OnlyInPopup;
                        }

                        if (!adrFieldTemplate.Items.Any(a => a == this.ContactItem.AdrFields.GetValue(adrFieldName) as string))
                        {
                            this.ElledexItemFormLayoutControl.Controls[$"{adrFieldName}GridLookUpEdit"].CastTo<DevExpress.XtraEditors.GridLookUpEdit>().EditValue = "";
                        }
                    }

                    if (adrFeldBez.Index != senderIndex)
                    {
                        var adrFieldValue = this.ContactItem.AdrFields.GetValue(adrFieldName) as string;

                        if (adrFieldTemplate.DefaultValue.IsNotEmpty() && !adrFieldTemplate.DefaultValue.EquivalentTo(adrFieldValue))
                        {
                            this.isTemplateActivated = true;
                            this.ElledexItemFormLayoutControl.Controls[$"{adrFieldName}GridLookUpEdit"].CastTo<DevExpress.XtraEditors.GridLookUpEdit>().EditValue = adrFieldTemplate.DefaultValue;
                        }
                    }
                }
            }
            catch (InvalidOperationException ex) {}
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        private void BusinessTelephoneNumberTextEdit_Enter(object sender, EventArgs e)
        {
            try
            {
                if (sender is DevExpress.XtraEditors.TextEdit textEditor && textEditor.IsNotNull() && textEditor.Text.IsEmptyOrWhiteSpace() && this.ContactItem.ContactTelephonePhoneNumbers.BusinessTelephoneNumber.IsNotEmptyOrWhiteSpace() && !OIConfigUser.DisablePreSelectionContact)
                {
                    var matchesStart = Regex.Match(this.ContactItem.ContactTelephonePhoneNumbers.BusinessTelephoneNumber, @"(?'telStart'[^-]+-)");
                    
                    if (matchesStart.Success)
                    {
                        textEditor.Text = matchesStart.Groups["telStart"].Value + " ";
                        if (!textEditor.Name.ToLower().Contains("fax"))
                        {
                            textEditor.Text += "0";
                        }
                    }
                    else
                    {
                        textEditor.Text = this.ContactItem.ContactTelephonePhoneNumbers.BusinessTelephoneNumber;
                    }

                    System.Windows.Forms.Application.DoEvents();
                    textEditor.SelectAll();
                }
            }
            catch (Exception ex) {}
        }

        private void HomeTelephoneNumberTextEdit_Enter(object sender, EventArgs e)
        {
            try
            {
                if (sender is DevExpress.XtraEditors.TextEdit textEditor && textEditor.IsNotNull() && textEditor.Text.IsEmptyOrWhiteSpace() && this.ContactItem.ContactTelephonePhoneNumbers.HomeTelephoneNumber.IsNotEmptyOrWhiteSpace() && !OIConfigUser.DisablePreSelectionContact)
                {
                    var matchesStart = Regex.Match(this.ContactItem.ContactTelephonePhoneNumbers.HomeTelephoneNumber, @"(?'telStart'[^-]+-)");

                    if (matchesStart.Success)
                    {
                        textEditor.Text = matchesStart.Groups["telStart"].Value + " ";
                    }
                    else
                    {
                        textEditor.Text = this.ContactItem.ContactTelephonePhoneNumbers.HomeTelephoneNumber;
                    }
                }
            }
            catch (Exception ex) {}
        }
    }
}
