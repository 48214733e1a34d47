/*
 * Turns an incoming mail into import values, then creates a contact, a task or both from them as
 * an import profile directs. GetMailImportPropValuesFromMail scans the mail body for "field
 * separator value" pairs and adds four fixed mappings for sender address, entry ID, body and
 * subject. CreateItems passes that collection on to CreateContact and CreateTask. Before creating
 * either item it resolves the configured folder path and writes the resolved path back into the
 * profile, so the call changes the profile object.
 */
using DevExpress.XtraSplashScreen;
using static Elledex.Core.Configuration.Config;
using static Elledex.Core.Configuration.Config.OutlookConfig;
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;

#nullable disable
namespace Elledex.Core;

public partial class Importer : IDisposable
{
    /// <summary>
    /// No exception leaves this method: a failing match is skipped, and any other failure returns
    /// the mappings gathered up to that point.
    /// </summary>
    private static ICollection<ElledexImportSettings.Profile.Mapping> GetMailImportPropValuesFromMail(
      Importer.MailInfo mail,
      string seperator)
    {
        List<ElledexImportSettings.Profile.Mapping> importProps = new List<ElledexImportSettings.Profile.Mapping>();
        try
        {
            // FormatWith puts the escaped separator into each {0}. Field is text without separator
            // or newline that ends in a word character or dot, and Value runs up to a line end.
            // With ":" the body "Name: Meier\nOrt: Berlin\n" yields Name=Meier and Ort=Berlin.
            foreach (Match match in Regex.Matches(mail.Body, "(?'Field'[^{0}\\n]+(\\w|\\.))\\s*{0}\\s*(?'Value'[^{0}]+(\\n|$))".FormatWith("\\" + seperator)))
            {
                try
                {
                    string rawField = match.Groups["Field"].Value;
                    string rawValue = match.Groups["Value"].Value;
                    string fieldText = string.Empty;
                    // Tabs, CR, LF and other control characters are removed from the field name
                    // before trimming.
                    foreach (char c in rawField)
                    {
                        if (!char.IsControl(c))
                            fieldText += Conversions.ToString(c);
                    }
                    string fieldName = Strings.Trim(fieldText);
                    if (fieldName.IsEmpty())
                        continue;
                    string valueText = string.Empty;
                    // The split is on the whole "\r\n" string. Lines separated only by "\n" are
                    // not split, and because "\n" is a control character they are joined with no
                    // space between them.
                    foreach (string valueLine in rawValue.Split("\r\n"))
                    {
                        foreach (char c in valueLine)
                        {
                            if (!char.IsControl(c))
                                valueText += Conversions.ToString(c);
                        }
                        // Blank lines collapse because the break is added only if the text does
                        // not already end with one: "A\r\n\r\nB" splits into "A", "" and "B",
                        // builds "A\r\nB\r\n", and trims to "A\r\nB".
                        if (!valueText.EndsWith("\r\n"))
                            valueText += "\r\n";
                    }
                    string value = valueText.Trim();
                    // A value that is empty or only whitespace after cleaning produces no mapping.
                    if (value.IsNotEmpty())
                    {
                        ElledexImportSettings.Profile.Mapping mapping = new ElledexImportSettings.Profile.Mapping();
                        mapping.FieldName = fieldName;
                        mapping.StandardValue = value;
                        importProps.Add(mapping);
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }
            }
            // The four fixed mappings come after the parsed ones and are added even if the body
            // held a field of the same name, so that name can then occur twice.
            ElledexImportSettings.Profile.Mapping senderAddress = new ElledexImportSettings.Profile.Mapping();
            senderAddress.FieldName = "Absender-Email-Adresse";
            senderAddress.StandardValue = mail.SenderAddress;
            importProps.Add(senderAddress);
            ElledexImportSettings.Profile.Mapping senderEntryID = new ElledexImportSettings.Profile.Mapping();
            senderEntryID.FieldName = "Absender-Email-EntryID";
            senderEntryID.StandardValue = mail.EntryID;
            importProps.Add(senderEntryID);
            ElledexImportSettings.Profile.Mapping mailBody = new ElledexImportSettings.Profile.Mapping();
            mailBody.FieldName = "Absender-Email-Body";
            mailBody.StandardValue = mail.Body;
            importProps.Add(mailBody);
            ElledexImportSettings.Profile.Mapping mailSubject = new ElledexImportSettings.Profile.Mapping();
            mailSubject.FieldName = "Absender-Email-Subject";
            mailSubject.StandardValue = mail.Subject;
            importProps.Add(mailSubject);
        }
        catch (ThreadAbortException ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
        return (ICollection<ElledexImportSettings.Profile.Mapping>) importProps;
    }

    /// <summary>
    /// Returns true when every enabled step finished, and also when neither contact nor task
    /// creation is enabled. Returns false on an error, when no task activity is created, or when
    /// only a contact is wanted and it was not created or is marked not to be refreshed.
    /// </summary>
    private bool CreateItems(
      ElledexImportSettings.Profile profile,
      ICollection<ElledexImportSettings.Profile.Mapping> mailImportPropValues,
      MailItem mailitem = null)
    {
        try
        {
            ContactItem contact = null;
            if (profile.CreateConatct)
            {
                OLFolderConfig folderByFolderPath = Common.OIConfig.Outlook.GetFolderByFolderPath(profile.ContactFolderPath, true);
                ObjectExtensions.ExceptionIfNullOrEmpty((object) folderByFolderPath, "Der Ordnerpfad des Kontakteordner '{0}' konnte nicht aufgelöst werden!".FormatWith(profile.ContactFolderPath), nameof (profile.ContactFolderPath));
                // Later code gets the resolved folder path through the profile.
                profile.ContactFolderPath = folderByFolderPath.FolderPath;
                contact = this.CreateContact(profile, mailImportPropValues);
                // The null test on the right stops the left side reading DoNotRefreshFromImport on
                // null. If a task is also wanted, processing goes on and contact may be null when
                // passed to CreateTask.
                if ((contact.IsNotNull() ? (contact.DoNotRefreshFromImport ? 1 : 0) : 0) != 0 | contact.IsNull())
                {
                    if (!profile.CreateTask)
                        return false;
                }
            }
            if (profile.CreateTask)
            {
                OLFolderConfig folderByFolderPath = Common.OIConfig.Outlook.GetFolderByFolderPath(profile.TaskFolderPath, true);
                ObjectExtensions.ExceptionIfNullOrEmpty((object) folderByFolderPath, "Der Ordnerpfad des Vorgangsordner '{0}' konnte nicht aufgelöst werden!".FormatWith(profile.TaskFolderPath), nameof (profile.TaskFolderPath));
                profile.TaskFolderPath = folderByFolderPath.FolderPath;
                (ActivityItem Item1, bool Item2) tuple = this.CreateTask(profile, mailImportPropValues, contact, mailitem);
                ActivityItem activity = tuple.Item1;
                if (activity.IsNull())
                    return false;
                // The status mail is sent whenever the second tuple value is false.
                bool flag = true;
                if (tuple.Item2)
                {
                    // CompareString with textCompare false compares ordinally, so the match is
                    // case-sensitive.
                    if (Operators.CompareString(activity.VorgangZustaendig, Common.Benutzer, false) == 0)
                    {
                        flag = false;
                    }
                    else
                    {
                        // Always sends the mail, Ask sets the result from the dialog below, and
                        // any other setting sends none.
                        flag = Common.OIConfig.SendOptions.SendVorgangChange == SendOptionsConfig.SendVorgangChangeValues.Always;
                        if (Common.OIConfig.SendOptions.SendVorgangChange == SendOptionsConfig.SendVorgangChangeValues.Ask)
                        {
                            try
                            {
                                // The splash screen is closed before the question dialog is shown.
                                // A failure to close it is ignored.
                                SplashScreenManager.CloseForm(false);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }
                            flag = ControlExtension.ShowMsgBox(string.Format("Möchten Sie die zuständige Person über die Änderungen durch den Import im Vorgang '{0}' informieren?", activity.Subject), MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes;
                        }
                    }
                }
                if (flag)
                    this.CreateStatusMail(activity);
            }
            return true;
        }
        catch (ThreadAbortException ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
        catch (Exception ex)
        {
            // Errors other than a thread abort are shown to the user, and the method returns
            // false.
            ProjectData.SetProjectError(ex);
            Common.ShowError(ex, true, "");
            ProjectData.ClearProjectError();
        }
        return false;
    }
}
