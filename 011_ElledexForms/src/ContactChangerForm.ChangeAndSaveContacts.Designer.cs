using PGK.Extensions;
using System;
using System.Linq;
using DevExpress.XtraVerticalGrid.Rows;
using Elledex.Core;
using Elledex.Core.OutlookHelper;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms;

public partial class ContactChangerForm : DevExpress.XtraEditors.XtraForm
{
    void ChangeContacts()
    {
        try
        {
            changer.GetPropertiesToChange();
            foreach (CategoryRow category in VGridControl1.Rows)
            {
                var contactItem = category.Tag as Elledex.Core.Items.ContactItem;

                contactItem.BeginEdit();
                if (contactItem.UserProperties.IsNull())
                {
                    contactItem.UserProperties = UserPropertiesExtension.GetUserPropertiesTable();
                }

                foreach (MultiEditorRow xpMultiEditorRow in category.ChildRows)
                {
                    if (Operators.ConditionalCompareObjectEqual(xpMultiEditorRow.PropertiesCollection[1].Value, true, false))
                    {
                        var objectPropertyName = Conversions.ToString(xpMultiEditorRow.Tag);
                        var caption = xpMultiEditorRow.PropertiesCollection[0].Caption;
                        var value = changer.Contact.GetValue(objectPropertyName, caption);
                        if (!Operators.ConditionalCompareObjectEqual(contactItem.GetValue(objectPropertyName, caption), value, false))
                        {
                            contactItem.SetValue(objectPropertyName, caption, value);
                        }
                    }
                }

                if (contactItem.GetOriginalValues().Keys.Where(k => k.Equals("Address") || k.Equals("PostalCode") || k.Equals("Location") || k.Equals("State") || k.Equals("CountryOrRegion") || k.Equals("StateSelectable")).Count() != 0)
                {
                    contactItem.SetCompanyNameTotal(1);
                }

                contactItem.EndEdit();
            }
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            Common.ShowError(ex, true, "");
            ProjectData.ClearProjectError();
        }
    }

    void SaveChangedContacts()
    {
        try
        {
            var contacts = changer.GetContacts().Where(c => c.State == Thinktecture.DataObjectModel.DataObjectStateType.Changed);
            var taskCount = Conversions.ToInteger(ProgressBarControl1.EditValue);
            ProgressBarControl1.EditValue = 0;
            ProgressBarControl1.Properties.Maximum = 0;
            ProgressBarControl1.Properties.Maximum = contacts.Count();
            foreach (var contact in contacts)
            {
                global::System.Windows.Forms.Application.DoEvents();
                OutlookController.SaveContactItem(contact);
                if (contact.State == Thinktecture.DataObjectModel.DataObjectStateType.Unchanged)
                {
                    SetStausText("Kontakt: {0} wurde aktualisiert{1}".FormatWith(contact.LastNameAndFirstName, Constants.vbCrLf));
                    ProgressBarControl1.PerformStep();
                    var position = Conversions.ToInteger(ProgressBarControl1.EditValue);
                    var maximum = ProgressBarControl1.Properties.Maximum;
                    ChangeTasks(contact);
                    taskCount = Conversions.ToInteger(Operators.AddObject(taskCount, ProgressBarControl1.EditValue));
                    ProgressBarControl1.Properties.Maximum = maximum;
                    ProgressBarControl1.EditValue = position;
                }
                else
                {
                    SetStausText("Kontakt: {0} konte nicht gespeichert{1}".FormatWith(contact.LastNameAndFirstName, Constants.vbCrLf));
                }

                SetStausText("------------------------------------------------------------------------------------------\r\n");
            }

            if (Operators.ConditionalCompareObjectEqual(ProgressBarControl1.EditValue, 0, false))
            {
                SetStausText("Es wurden keine Kontakte aktualisiert{0}".FormatWith(Constants.vbCrLf));
            }
            else
            {
                SetStausText("{0} Kontakte wurden insgesamt aktualisiert{1}".FormatWith(ProgressBarControl1.EditValue, Constants.vbCrLf));
            }

            if (taskCount == 0)
            {
                SetStausText("Es wurden keine Vorgänge aktualisiert{0}".FormatWith(Constants.vbCrLf));
            }
            else
            {
                SetStausText("{0} Vorgänge wurden insgesamt aktualisiert{1}".FormatWith(taskCount, Constants.vbCrLf));
            }
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            Common.ShowError(ex, true, "");
            ProjectData.ClearProjectError();
        }
    }
}
