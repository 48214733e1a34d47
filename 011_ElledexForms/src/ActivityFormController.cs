using PGK.Extensions;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Xpo;
using Elledex.Core;
using static Elledex.Core.Configuration.Config.OutlookConfig;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;

namespace Elledex.Forms
{
    /// <summary>Opens, finds and creates activities, as ContactFormController does for contacts.</summary>
    public class ActivityFormController
    {
        public static ActivityForm ShowForm(string entryID, string storeID = null)
        {
            ActivityItem activityItem = null;
            if (StringExtensions.IsNotEmpty(entryID))
            {
                activityItem = OutlookController.GetActivityItemFromOlTask(entryID, null, true, storeID);
                // An ID was given but no item came back: the activity was deleted and no window opens.
                if (activityItem.IsNull())
                {
                    Utils.ShowMsgItemIsDeleted();
                    return null;
                }
            }
            return ShowForm(entryID, activityItem);
        }

        public static ActivityForm ShowForm(string entryID, ActivityItem activityItem)
        {
            ActivityForm activityForm = null;
            try
            {
                if (Common.flagCancelShowItemForm) return null;
                if (activityItem is null)
                {
                    activityItem = CreateActivityItem();
                    if (activityItem.IsNull() || activityItem.FolderPath.IsEmpty()) return null;
                }
                entryID = activityItem.EntryID;
                // Unsaved activities have no EntryID; a tick-based key keeps two new ones apart.
                if (StringExtensions.IsEmpty(entryID)) entryID = System.DateTime.Now.Ticks.ToString();

                activityForm = FindForm(entryID);
                if (activityForm.IsNull())
                {
                    activityForm = new ActivityForm { EntryID = entryID, ActivityItem = activityItem };
                }
                if (activityForm.WindowState == FormWindowState.Minimized) activityForm.WindowState = FormWindowState.Normal;
                activityForm.Show();
                activityForm.Activate();
            }
            catch (System.Exception ex)
            {
                Common.ShowError(ex);
            }
            return activityForm;
        }

        public static ActivityForm FindForm(string eid)
        {
            return Application.OpenForms.OfType<ActivityForm>().FirstOrDefault(f => f.EntryID == eid);
        }

        /// <summary>Opens the activity with this OI task ID; a document path given is added to it.</summary>
        public static ActivityForm ShowActivityFromOITaskID(string oiTaskID, string path = "")
        {
            if (oiTaskID.IsEmpty()) return null;
            using (var unitOfWork = new UnitOfWork())
            {
                XPOActivity activity = XPOExtension.GetActivityByTaskID(unitOfWork, oiTaskID);
                if (activity.IsNull()) return null;
                ActivityForm form = ShowForm(activity.EntryID, activity.GetStoreID());
                if (form.IsNotNull() && path.IsNotEmpty()) form.AddDocumentToActivities(path, false);
                return form;
            }
        }

        /// <summary>Opens the activity and the info document dialog for it: the document made there joins the activity.</summary>
        public static ActivityForm ShowFormAndCreateInfoDokument(string entryID, string storeID)
        {
            ActivityForm form = ShowForm(entryID, storeID);
            if (form != null)
                using (var multiDoc = new MultiDocForm { ActivityForm = form })
                    multiDoc.ShowDialog(form);
            return form;
        }

        public static ActivityItem CreateActivityItem()
        {
            return CreateActivityItem((OLFolderConfig)null);
        }

        public static ActivityItem CreateActivityItem(OLFolderConfig folder)
        {
            // With no folder given, the user picks a task folder. Cancelling returns null.
            folder = folder.IfNull(() => OlFolderSelectionForm.ShowOlFolderSelectionForm(OlFolderSelectionForm.OlFolderType.TaskFolders));
            if (folder.IsNull()) return null;
            return CreateActivityItem(folder.FolderPath);
        }

        public static ActivityItem CreateActivityItem(string olFolderPath)
        {
            return Importer.CreateActivityItem(olFolderPath);
        }

        /// <summary>The project folder beside a contact folder: the contact folder's parent path.</summary>
        public static string GetProjectPathFromContactFolderPath(string contactFolderPath)
        {
            if (contactFolderPath.IsEmpty()) return "";
            int i = contactFolderPath.LastIndexOf('\\');
            return i > 0 ? contactFolderPath.Substring(0, i) : "";
        }

        public static ActivityForm ShowFormForCustomize()
        {
            var customizeForm = new ActivityForm(customize: true) { ActivityItem = new ActivityItem() };
            customizeForm.Show();
            return customizeForm;
        }

        /// <summary>Asks first, then adds the mails with these entry IDs to the activity and saves it.</summary>
        public static bool AddMailsToActivityWithPreDialog(ActivityItem activity, ICollection<string> entryIDs)
        {
            if (activity.IsNull() || entryIDs is null || entryIDs.Count == 0) return false;
            if (ControlExtension.ShowMsgBox($"{entryIDs.Count} E-Mail(s) dem Vorgang '{activity.Subject}' hinzufügen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes) return false;
            foreach (string entryID in entryIDs)
            {
                activity.ActivityEntries.AddNewMailItem(ActivityEntry.ActivityEntryDirectionType.None, new MailItem { EntryID = entryID }, Common.Benutzer);
            }
            OutlookController.SaveActivityItem(activity);
            return true;
        }

        /// <summary>Asks first, then adds the files to the activity as documents and saves it.</summary>
        public static bool AddFilesToActivityWithPreDialog(ActivityItem activity, ICollection<string> fileNames, bool fileMove)
        {
            if (activity.IsNull() || fileNames is null || fileNames.Count == 0) return false;
            if (ControlExtension.ShowMsgBox($"{fileNames.Count} Datei(en) dem Vorgang '{activity.Subject}' hinzufügen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes) return false;
            foreach (string fileName in fileNames)
            {
                activity.ActivityEntries.AddNewDocument(ActivityEntry.ActivityEntryDirectionType.None, FileDocument(activity, fileName, fileMove));
            }
            OutlookController.SaveActivityItem(activity);
            return true;
        }

        /// <summary>
        /// Files a document in the activity's document folder (Documents.CreateDocumentPath) and gives its path there:
        /// moved with fileMove, else copied. Without a document path for the activity the document stays where it is.
        /// </summary>
        public static string FileDocument(ActivityItem activity, string path, bool fileMove, string subject = null)
        {
            if (!System.IO.File.Exists(path)) return path;
            var target = Documents.CreateDocumentPath(activity, Documents.FileNameOptions.Create(activity, System.DateTime.Now, path, subject));
            if (target.IsEmpty()) return path;
            var file = new System.IO.FileInfo(path);
            return (fileMove ? file.Move(target) : FileExtensions.CopyToAndCompareSize(file, target)).FullName;
        }
    }
}
