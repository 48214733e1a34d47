/*
 * Creates and fills activity items for the importer and builds their subjects and status notices.
 * CreateActivityItem makes a new item with creation data, a folder path and a not-started status.
 * CreateSeminarVorgang fills a follow-up item from an earlier seminar item. CreateStatusMail finds
 * or adds a status mail for the responsible user's e-mail in the shared statusMails object and
 * adds the task to it. GetTaskSubject joins the mail subject and an imported field as the profile
 * chooses. The status-mail and subject methods report errors through Common.ShowError instead of
 * throwing.
 */
using System;
using System.Collections.Concurrent;
using System.Runtime.CompilerServices;
using System.Threading;
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Thinktecture.DataObjectModel;

namespace Elledex.Core;

public partial class Importer : IDisposable
{
    /// <summary>
    /// Changes and returns the same item it is given, so the caller's reference already holds the
    /// copied subject, index and seminar data. The note entry stores the old item's OITaskID, which
    /// links the follow-up back to its source.
    /// </summary>
    private static ActivityItem CreateSeminarVorgang(ActivityItem oldActivity, ActivityItem item)
    {
        item.Subject = oldActivity.Subject;
        item.Index.Apply<DataObject>("Index", oldActivity.Index);
        item.ConferenceInfo.Apply<DataObject>("Seminar", oldActivity.ConferenceInfo);
        // For example, a SeminarNr of 42 gives the VorgangID "Seminar: 42".
        item.VorgangID = StringType.FromObject(StringExtensions.FormatWith("Seminar: {0}", oldActivity.ConferenceInfo.SeminarNr));
        ActivityEntry activityEntry = item.ActivityEntries.AddNew();
        activityEntry.ElledexID = oldActivity.OITaskID;
        activityEntry.Text = "Dies ist ein Folgevorgang aus einem Seminarstammdaten Vorgang";
        activityEntry.Type = ActivityEntry.ActivityEntryType.Notiz;
        activityEntry.User = Common.Benutzer;
        return item;
    }

    public static ActivityItem CreateActivityItem(string olFolderPath)
    {
        ActivityItem activityItem = new ActivityItem(Common.Benutzer);
        ((DataObject)activityItem).BeginEdit();
        activityItem.SetCreationProperties(Common.Benutzer);
        ElledexIDs.GetOITaskID(activityItem);
        // An empty path falls back to the configured task folder path.
        if (olFolderPath.IsEmpty())
        {
            olFolderPath = Common.OIConfig.Outlook.Vorgang.FolderPath;
        }
        activityItem.FolderPath = olFolderPath;
        activityItem.Status = Common.MDB.GetOutlookTaskStatus(OutlookTaskStatus.NotStarted);
        activityItem.EndEdit();
        return activityItem;
    }

    private void CreateStatusMail(ActivityItem task)
    {
        try
        {
            if (task != null)
            {
                User userFromName = Common.MDB.GetUserFromName(task.VorgangZustaendig);
                // Inactive users and users without an e-mail address get no status mail.
                if (!userFromName.Inactiv && userFromName.EMail.IsNotEmpty())
                {
                    // A new StatusMail is built on every call, before GetOrAdd decides whether to
                    // use it or an entry already stored for that address.
                    object[] getOrAddArgs = new object[2]
                    {
                        userFromName.EMail,
                        StatusMail.CreateNew(userFromName.EMail)
                    };
                    // The copy-back flags let the late-bound call write the first argument back.
                    // The e-mail string is then copied back onto the user.
                    bool[] getOrAddCopyBack = new bool[2] { true, false };
                    object statusMail = NewLateBinding.LateGet(statusMails, null, "GetOrAdd", getOrAddArgs, null, null, getOrAddCopyBack);
                    if (getOrAddCopyBack[0])
                        userFromName.EMail = (string)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(getOrAddArgs[0]), typeof(string));
                    object[] addTaskArgs = new object[1] { task };
                    bool[] addTaskCopyBack = new bool[1] { true };
                    // Adds the task to the status mail that was found or added for that address.
                    NewLateBinding.LateCall(statusMail, null, "AddTaskInfo", addTaskArgs, null, null, addTaskCopyBack, true);
                    if (addTaskCopyBack[0])
                        task = (ActivityItem)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(addTaskArgs[0]), typeof(ActivityItem));
                }
            }
        }
        catch (ThreadAbortException ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            Common.ShowError(ex);
            ProjectData.ClearProjectError();
        }
    }

    private static string GetTaskSubject(ElledexImportSettings.Profile profile, string mailSubject, string importSubject)
    {
        string subject = "";
        try
        {
            // An empty import field returns the mail subject whatever the profile says.
            if (Operators.CompareString(importSubject, "", TextCompare: false) == 0)
            {
                subject = mailSubject;
            }
            else
            {
                // For example, an import field "Order", a mail subject "Hello" and
                // Importfield_M_SubjectFormMail give "Order - Hello". An unlisted setting uses
                // only the import field.
                switch (profile.TaskSubjectSettings)
                {
                    case ElledexImportSettings.eTaskSubjectSettings.ImportField:
                        subject = importSubject;
                        break;
                    case ElledexImportSettings.eTaskSubjectSettings.Importfield_DP_SubjectFormMail:
                        subject = string.Format("{0}: {1}", importSubject, mailSubject);
                        break;
                    case ElledexImportSettings.eTaskSubjectSettings.Importfield_M_SubjectFormMail:
                        subject = string.Format("{0} - {1}", importSubject, mailSubject);
                        break;
                    case ElledexImportSettings.eTaskSubjectSettings.Importfield_SubjectFormMail:
                        subject = string.Format("{0} {1}", importSubject, mailSubject);
                        break;
                    case ElledexImportSettings.eTaskSubjectSettings.SubjectFormMail_DP_Importfield:
                        subject = string.Format("{0}: {1}", mailSubject, importSubject);
                        break;
                    case ElledexImportSettings.eTaskSubjectSettings.SubjectFormMail_Importfield:
                        subject = string.Format("{0} {1}", mailSubject, importSubject);
                        break;
                    case ElledexImportSettings.eTaskSubjectSettings.SubjectFormMail_M_Importfield:
                        subject = string.Format("{0} - {1}", mailSubject, importSubject);
                        break;
                    default:
                        subject = importSubject;
                        break;
                }
            }
        }
        catch (ThreadAbortException ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
        catch (Exception ex)
        {
            // If any step fails, the error is shown and the plain mail subject is used instead.
            ProjectData.SetProjectError(ex);
            Common.ShowError(ex);
            subject = mailSubject;
            ProjectData.ClearProjectError();
        }
        // Strings.Trim returns an empty string for null, so a null subject becomes "".
        return Strings.Trim(subject);
    }
}
