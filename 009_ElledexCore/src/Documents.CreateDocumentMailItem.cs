/*
 * Files an e-mail as a document of an activity and returns a success flag with the resulting file
 * path. It builds a target path, tags the mail file with the activity's IDs, then either passes
 * the file to MoveToAPI or moves it on disk. It then makes sure an activity entry exists and
 * copies that entry to each further activity ID in the options. Errors while filing are shown to
 * the user and end with (false, "").
 */
using System;
using System.IO;
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;
using static Elledex.Core.APIOI;
using static Elledex.Core.FileExtensions;

namespace Elledex.Core
{
    public partial class Documents
    {
        public static (bool Result, string FilePath) CreateDocumentMailItem(ActivityItem activity, MailItem mail,
            ActivityEntry.ActivityEntryDirectionType direction, MailWorkerItem options, string entryText = "",
            bool entryMarked = false)
        {
            try
            {
                // An empty target path ends the call before the mail file is touched.
                var filename = CreateDocumentPath(activity, options.FileNameOptions);
                if (filename.IsEmpty())
                {
                    return (false, "");
                }

                ActivityEntry entry = null;

                void invoke()
                {
                }

                try
                {
                    // The IDs are written while the file is still at mail.Path, before it is moved
                    // away.
                    ElledexIDs.SetElledexIDs(mail.Path, ElledexIDs.GetElledexIDs(activity));

                    filename = CheckFileExists(filename);
                    if (CheckIfAPIDrive(filename, false))
                    {
                        // On this branch the entry is created before the transfer because
                        // MoveToAPI is handed it.
                        entry = activity.ActivityEntries.AddNew();
                        invoke();

                        var apiData = MoveToAPI(activity, options.FileNameOptions, mail.Path, filename, null, false,
                            false, entry, false, 0, false);
                        // With backup mode active, the call returns here with the API document
                        // path, skipping temp cleanup and the copies to other activities.
                        if (apiData.Succsess && FileModeBackupIsActive)
                        {
                            entry.FilePath = apiData.DocumentPath;
                            return (true, apiData.DocumentPath);
                        }
                        if (!apiData.Succsess)
                        {
                            // The exception is caught below, shown, and turned into (false, "").
                            throw new FileNotFoundException("Es gab ein Problem beim Einfügen der Datei!", filename);
                        }
                    }
                    else
                    {
                        mail.Path.CreateFileInfo().Move(filename);
                    }

                    // A missing file at the target, after either branch, counts as failure.
                    if (!File.Exists(filename))
                    {
                        return (false, "");
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ex.Show("");
                    ProjectData.ClearProjectError();
                    return (false, "");
                }

                try
                {
                    // Only an outgoing mail whose folder is a subfolder of the temp path has that
                    // folder deleted recursively; the temp root itself is never removed.
                    if (mail.IsOutgoing && Path.GetDirectoryName(mail.Path).ContainsEquivalenceTo(Path.GetTempPath()) &&
                        !Path.GetDirectoryName(mail.Path).EquivalentTo(Path.GetTempPath()))
                    {
                        new DirectoryInfo(Path.GetDirectoryName(mail.Path)).Delete(true);
                    }
                }
                catch (Exception ex)
                {
                    // Cleanup failures are cleared and ignored, so filing still counts as done.
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }

                // On the local move branch no entry exists yet, so it is created here.
                if (entry.IsNull())
                {
                    entry = activity.ActivityEntries.AddNew();
                    invoke();
                }

                if (options.ActivityIDs?.Count > 0)
                {
                    // The source entry is marked NotDelete once other activities share its file.
                    entry.NotDelete = true;
                    options.ActivityIDs.ForEach(id =>
                    {
                        // Each extra ID gets a new entry with the same file, direction, text,
                        // classification and roles, and its activity takes over contact, property,
                        // tasks backup and archive path.
                        var newEntry = Activities.activities.ActivityEntries.NewItem(id);
                        var thisActivity = newEntry.Activity;
                        newEntry.FilePath = entry.FilePath;
                        newEntry.Direction = entry.Direction;
                        newEntry.Text = entry.Text;
                        newEntry.DocClassification = entry.DocClassification;

                        newEntry.CopyRolesFrom(entry, false, false, "Email");

                        thisActivity.ActivityContact = activity.ActivityContact;
                        thisActivity.ActivityProperty = activity.ActivityProperty;
                        thisActivity.TasksBackup = activity.TasksBackup;
                        thisActivity.ArchiveFilePath = activity.ArchiveFilePath;

                        try
                        {
                            Activities.activities.ActivityEntries.Save(newEntry);
                            Activities.activities.ActivityEntries.Complete(newEntry);
                        }
                        catch (Exception ex)
                        {
                            // A save failure for one ID is shown, and the loop continues with the
                            // rest.
                            Microsoft.VisualBasic.Interaction.MsgBox(ex);
                        }
                    });
                }

                return (true, entry.FilePath);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
