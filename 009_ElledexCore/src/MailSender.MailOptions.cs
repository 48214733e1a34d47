/*
 * Fills the recipient fields of a prepared Outlook mail based on its mail type and distribution
 * flags, and cleans up once the popup inspector closes. SetMailOptions merges category and
 * distribution addresses into one list, then routes it to To, CC or BCC. Until olInsp_Close
 * unsubscribes it, SetMailTemplatePropertiesHandler hands itemPropList to the controller for the
 * matching mail. olInsp_Close also deletes the items listed in distList and releases the COM
 * references.
 */
using System;

namespace Elledex.Core;

public partial class MailSender
{
    /// <summary>
    /// Setzt die Propertys der Mailtemplates
    /// </summary>
    private void SetMailOptions()
    {
        try
        {
            var categoriesEmailList = GetCategoriesAsEMailList();
            // The merged list is updated through ref, so categoriesEmailList holds the category
            // and distribution addresses for every later branch.
            SetMailAddressesString(ref categoriesEmailList, activity.GetVerteilerEmailAddresses(Common.OIConfig.SendMailEmail1));
            switch (mailWorkerItem.MailType)
            {
                case Items.MailItem.MailType.Normal:
                    // An existing To is kept. SendMailEmail1 chooses between the contact's trimmed
                    // first address and its full mail-to string.
                    if (olMail.To.IsEmpty())
                        olMail.To = Common.OIConfig.SendMailEmail1 ? activity.ContactItem.Email1Address?.Trim() : activity.ContactItem.GetMailToString();
                    break;
                // The plain template types leave the recipients unchanged here.
                case Items.MailItem.MailType.Template:
                    break;
                case Items.MailItem.MailType.SmsTemplate:
                    break;
                case Items.MailItem.MailType.FaxTemplate:
                    break;
                case Items.MailItem.MailType.ReplyTemplate:
                    break;
                case Items.MailItem.MailType.SendTemplate:
                    // SMS sending puts a bracketed marker in To, for example "[SMS:0171 123]", but
                    // only when a mobile number exists.
                    if (activity.ContactItem.ContactTelephonePhoneNumbers.MobileTelephoneNumber.IsNotEmptyOrWhiteSpace())
                        olMail.To = "[SMS:{0}]".FormatWith(activity.ContactItem.ContactTelephonePhoneNumbers.MobileTelephoneNumber);
                    break;
                case Items.MailItem.MailType.FaxSendTemplate:
                    if (activity.ContactItem.ContactTelephonePhoneNumbers.BusinessFaxNumber.IsNotEmptyOrWhiteSpace())
                    {
                        if (Common.OIConfigUser.FaxMonitoringFolder.IsNotEmptyOrWhiteSpace())
                            olMail.To = "{0}@fax.de".FormatWith(activity.ContactItem.ContactTelephonePhoneNumbers.BusinessFaxNumber.Replace("Fax:", "").ReplaceAll(new[] { "(", " ", ")", "-" }, ""));
                        else
                            olMail.To = "[FAX:{0}]".FormatWith(activity.ContactItem.ContactTelephonePhoneNumbers.BusinessFaxNumber.Replace("Fax:", ""));
                    }
                    break;
                case Items.MailItem.MailType.AbsenceTemplate:
                case Items.MailItem.MailType.VerteilerTemplate:
                    // A property cannot be passed by ref, so To is copied to a local, extended and
                    // written back.
                    var ml = olMail.To;
                    SetMailAddressesString(ref ml, categoriesEmailList);
                    olMail.To = ml;
                    break;
                case Items.MailItem.MailType.AbsenceSaveTemplate:
                case Items.MailItem.MailType.VerteilerSaveTemplate:
                    // The save variants address the current user and hide the whole category list
                    // in BCC.
                    olMail.To = Common.BenutzerAbs.EMail;
                    var bcc = olMail.BCC;
                    SetMailAddressesString(ref bcc, categoriesEmailList);
                    olMail.BCC = bcc;
                    break;
            }
            // For the sending types, external distribution goes to BCC when anonymous, so the
            // addresses stay hidden from the recipients, and to CC otherwise.
            if (mailWorkerItem.MailType is Items.MailItem.MailType.Normal or Items.MailItem.MailType.SendTemplate or Items.MailItem.MailType.FaxSendTemplate)
            {
                if (mailWorkerItem.SendVerteilerExtern)
                {
                    if (mailWorkerItem.SendVerteilerAnonym)
                    {
                        var bcc = olMail.BCC;
                        SetMailAddressesString(ref bcc, categoriesEmailList);
                        olMail.BCC = bcc;
                    }
                    else
                    {
                        var mailItem = olMail.CC;
                        SetMailAddressesString(ref mailItem, categoriesEmailList);
                        olMail.CC = mailItem;
                    }
                }
            }
            // Internal distribution is added to CC for every mail type.
            if (mailWorkerItem.SendVerteilerIntern)
            {
                var mailItem = olMail.CC;
                SetMailAddressesString(ref mailItem, activity.VerteilerInternString);
                olMail.CC = mailItem;
            }
            if (mailWorkerItem.ReadReceiptRequested)
            {
                olMail.ReadReceiptRequested = true;
            }
        }
        catch (Exception ex)
        {
            ex.Save();
        }
    }
        
    /// <summary>
    /// Der Mailversand_Popup hat seinen Close ereicht
    /// </summary>
    private void olInsp_Close()
    {
        try
        {
            try
            {
                // Each item is deleted on its own, so one failure does not stop the rest. The list
                // is cleared afterwards.
                foreach (var id in distList)
                {
                    try
                    {
                        dynamic btItem = Common.GetOlItem(id, "", false);
                        btItem.Delete();
                    }
                    catch (Exception)
                    {
                    }
                }
                distList.Clear();
            }
            catch (Exception)
            {
            }
            // ReleaseComObject takes a ref object, so both fields go through a local variable.
            object comObject = olMail;
            OutlookExtension.ReleaseComObject(ref comObject);
            comObject = olInsp;
            OutlookExtension.ReleaseComObject(ref comObject);
            // ReSharper disable once DelegateSubtraction
            MailItemController.SetMailTemplatePropertiesEvent -= SetMailTemplatePropertiesHandler;
        }
        catch (Exception)
        {
        }
    }

    /// <summary>
    /// Der Eventhandler der die Maileigenschaften in das Popup schreibt
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    private void SetMailTemplatePropertiesHandler(object sender, MailItemController.SetMailTemplatePropertiesEventArgs e)
    {
        try
        {
            if (olMail == null)
                return;
            // A mail created by this sender carries "oi-new-" plus mailGuid in Mileage and gets
            // the properties directly. Any other mail is matched by identical creation-time ticks,
            // accepted only when olMail's creation year lies between 2000 and 3000.
            if (e.CurrentMailItem.Mileage != $"oi-new-{mailGuid}")
            {
                if (e.CurrentMailItem.CreationTime.Ticks == olMail.CreationTime.Ticks &&
                    olMail.CreationTime.Year.IsBetween(2000, 3000))
                    e.ItemPropertiesList = itemPropList;
            }
            else
            {
                e.ItemPropertiesList = itemPropList;
            }
        }
        catch (Exception)
        {
        }
    }
}
