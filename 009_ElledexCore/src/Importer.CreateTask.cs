/*
 * Builds or reuses an activity from imported mail field values and an optional contact, then saves
 * it. It first looks for an existing activity through the "Vorgang Nr." mapping. If none is found,
 * it creates a new item in the profile's task folder. It then applies mappings, contact data, user
 * properties and the subject. When a mail item is given, its file and attachments are moved into
 * the activity's document folder, logged as an entry, and optionally answered with a reply drafted
 * from a per-profile RTF template. A matched seminar activity gets a follow-up entry and is saved
 * after the task.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;
using Elledex.Core.Items;
using Elledex.Core.OutlookHelper;
using Elledex.Enums;
using DevExpress.Xpo;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Redemption;

namespace Elledex.Core
{
  public partial class Importer : IDisposable
  {
    /// <summary>
    /// Returns the saved activity and a flag that is true only when the task-number lookup produced
    /// an item; on any caught error the result is (null, false).
    /// </summary>
    private (ActivityItem Task, bool existingTask) CreateTask(ElledexImportSettings.Profile profile,
      ICollection<ElledexImportSettings.Profile.Mapping> mailImportPropValues, ContactItem contact, MailItem mailItem = null)
    {
      var existingTask = default(bool);
      ActivityItem actTask = null;
      ActivityItem actTaskSeminar = null;

      try
      {
        // Lookup errors are swallowed here, saved only in debug mode, so the import falls back to
        // creating a fresh activity.
        try
        {
          var importMapping = profile.TaskMappings.Where(m => m.FieldName == "Vorgang Nr.").FirstOrDefault();
          if (importMapping.IsNotNull())
          {
            var taskNr = Conversions.ToString((
              from x in mailImportPropValues
              where x.FieldName == importMapping.FieldName
              select x).FirstOrDefault()?.StandardValue);
            if (taskNr.IsNotEmptyOrWhiteSpace())
            {
              taskNr = taskNr.Trim();
              // Keeps only a leading "T" plus digits: " T1234-x " trims to "T1234-x" and matches
              // "T1234"; "X12" yields an empty string, so the lookup below is skipped.
              taskNr = Regex.Match(taskNr, @"\AT\d+").Value;
            }

            if (taskNr.IsNotEmptyOrWhiteSpace())
            {
              using (var unitOfWork = Items.UnitOfWorkExtensions.CreateUnitOfWork())
              {
                var existingActivity = unitOfWork.GetActivityByTaskID(taskNr);
                if (existingActivity.IsNotNull())
                {
                  actTask = OutlookController.GetActivityItemFromOlTask(
                    session.GetMessageFromID(existingActivity.EntryID).CastTo<RDOTaskItem>());
                  if (actTask.IsNotNull())
                    existingTask = true;
                }
              }
            }
          }
        }
        catch (Exception ex)
        {
          ProjectData.SetProjectError(ex);
          ex.SaveIfDebugmodus();
          ProjectData.ClearProjectError();
        }

        if (actTask.IsNull())
          actTask = CreateActivityItem(profile.TaskFolderPath);

        // GetImportItem may return a different item; a null result stops the import before
        // anything is saved.
        if ((actTask = GetImportItem(actTask, profile.TaskMappings, mailImportPropValues)).IsNull())
          return (null, false);

        var updateContact = false;
        // With no contact passed, one is resolved from the activity's own contact data; with a
        // contact passed, a Default mailing-address choice on the current activity contact is
        // switched to ContactPerson before that contact is replaced.
        if (contact.IsNull())
          contact = actTask.FindContactFromActivityContact();
        else if (actTask.ContactItem.SelectedMailingAddress == ContactItem.MailingAddressSelection.Default)
          actTask.ContactItem.SelectedMailingAddress = ContactItem.MailingAddressSelection.ContactPerson;

        if (contact.IsNotNull())
        {
          actTask.ContactItem = contact;
          actTask.SetContactNameToIndex(Common.OIConfig.Documents.IndexIsFirma, (int)Common.OIConfig.Documents.IndexIs);
          actTask.UserProperties = contact.UserProperties;
          // When the contact has values, a new table is filled from a reader over the contact's
          // table and replaces the reference assigned on the line above.
          if (contact.UserProperties.IsNotNull() && contact.UserProperties.HasValues())
          {
            actTask.UserProperties = new dsUserProperties.UserPropertyDataTable();
            actTask.UserProperties.Load(contact.UserProperties.CreateDataReader());
          }

          // Passed to SaveActivityItem at the end so the contact is written back too.
          updateContact = true;
        }

        if (profile.CreateTaskSeminar)
        {
          // Unlike the lookup above, the raw "Vorgang Nr." value is compared here, without
          // trimming or pattern filtering.
          var mapping = mailImportPropValues.FirstOrDefault(m => m.FieldName == "Vorgang Nr.");
          if (mapping.IsNotNull() && (mapping.StandardValue as string).IsNotEmpty())
          {
            var xpCollection = new XPQuery<XPOActivity>(XpoDefault.Session);
            // Only the first activity whose SeminarNr equals the value and whose subject contains
            // the seminar marker is used.
            var su = xpCollection.FirstOrDefault(x =>
              Conversions.ToBoolean(Operators.AndObject(
                Operators.CompareObjectEqual(x.SeminarNr, mapping.StandardValue, false),
                x.Subject.Contains(profile.SubjectSeminar))));

            if (su.IsNotNull())
            {
              actTaskSeminar =
                OutlookController.GetActivityItemFromOlTask(su.EntryID);

              if (actTask.IsNotNull())
                actTask = CreateSeminarVorgang(actTaskSeminar, actTask);
            }
          }
        }

        var addUserProperties = actTask.UserProperties;
        SetUserProperties(ref addUserProperties, mailImportPropValues);
        actTask.UserProperties = addUserProperties;
        var mailImportSubject = actTask.Subject;
        // In seminar mode, a subject containing the marker has it replaced with a fixed text;
        // otherwise GetTaskSubject combines the "Betreff" value (empty if unmapped) with the
        // current subject.
        if (profile.CreateTaskSeminar & mailImportSubject.Contains(profile.SubjectSeminar))
          actTask.Subject = mailImportSubject.Replace(profile.SubjectSeminar, "Teilnehmeranmeldung");
        else
        {
          var mapping = mailImportPropValues.FirstOrDefault((m => m.FieldName == "Betreff"));
          var subjectValue = "";
          if (mapping.IsNotNull())
            subjectValue = Conversions.ToString(mapping.StandardValue);
          actTask.Subject = GetTaskSubject(profile, subjectValue, mailImportSubject);
        }

        if (actTask.ContactItem.IsNotNull())
          actTask.ContactItem.SetLetterProperties();

        if (mailItem.IsNotNull())
        {
          // For one specific license name only, a new Index6 number is drawn from shared master
          // data.
          if (Common.OIConfig.LizenzName.EqualsAny("Quabetra GmbH"))
          {
            var retry = 0;
            // Up to 11 write checks, one second apart; setting retry to 11 ends the loop on
            // success, and after the last failure execution continues anyway.
            while (retry <= 10)
            {
              try
              {
                Common.MDB.ThrowExceptionIfNotCanWrite();
                retry = 11;
              }
              catch (Exception ex)
              {
                ProjectData.SetProjectError(ex);
                Thread.Sleep(1000);
                retry++;
                ProjectData.ClearProjectError();
              }
            }

            // Reload takes a ref argument, so a local copy is reloaded and then stored back.
            var mdb = Common.MDB;
            MasterDataExtensions.Reload(ref mdb);
            Common.MDB = mdb;
            var addItems = new List<object>();
            addItems.AddRange(Common.MDB.Index6.ToList());
            // The next number is computed from the reloaded Index6 entries, added to master data,
            // set on the activity and saved at once.
            var nextNumber = addItems.GetNextNumber("", true);
            Common.MDB.Index6.Add(new MasterData.Index { Name = nextNumber });
            actTask.Index.Index6 = nextNumber;
            Common.MDB.SavePublic();
          }

          var fileNameOptions = Documents.FileNameOptions.Create(actTask, mailItem);
          if (fileNameOptions.IsNotNull())
          {
            var isOutgoing = mailItem.IsOutgoing;
            var docPath = Documents.CreateDocumentPath(actTask, fileNameOptions);
            var fileInfo = new FileInfo(docPath);
            // An existing mail file is moved to the document path; otherwise the mail is re-read
            // from the session by EntryID and only its Path is set.
            if (File.Exists(mailItem.Path))
            {
              if (APIOI.IsSharepointOnlineModus)
              {
                var moveResult = APIOI.MoveToAPI(actTask, fileNameOptions, mailItem.Path, docPath);
                if (moveResult.Succsess)
                  mailItem.Path = moveResult.DocumentPath;
                else
                  throw new Exception(moveResult.Errormsg);
              }
              else
              {
                // The target directory is created first because a move into a missing directory
                // fails.
                fileInfo.Directory.Create();
                mailItem.Path.CreateFileInfo().Move(docPath);
                mailItem.Path = docPath;
              }
            }
            else
            {
              var messageFromId = session.GetMessageFromID(mailItem.EntryID);
              mailItem = MailItemController.GetMailItemFromOlItem(messageFromId);
              mailItem.Path = docPath;
            }

            // Attachment failures are saved but do not stop the import; if one occurs mid-loop,
            // the attachment list is left unchanged.
            try
            {
              var attachmentPaths = new List<string>();
              foreach (var attachment in mailItem.Attachments)
              {
                // Each attachment goes into the same directory as the mail document, using the
                // name CheckFileExists returns.
                var targetPath = Documents.CheckFileExists(Path.Combine(new[] { fileInfo.Directory.FullName }), new FileInfo(attachment).Name);
                if (APIOI.IsSharepointOnlineModus)
                {
                  var moveResult = APIOI.MoveToAPI(actTask, fileNameOptions, attachment, targetPath);
                  if (moveResult.Succsess)
                    attachmentPaths.Add(moveResult.DocumentPath);
                  else
                    throw new Exception(moveResult.Errormsg);
                }
                else
                {
                  File.Move(attachment, targetPath);
                  attachmentPaths.Add(targetPath);
                }
              }

              // The attachment list is replaced only when at least one attachment was moved.
              if (!attachmentPaths.IsNullOrEmpty())
              {
                mailItem.Attachments.Clear();
                attachmentPaths.ForEach(f => mailItem.Attachments.Add(f));
              }
            }
            catch (Exception ex)
            {
              ProjectData.SetProjectError(ex);
              ex.Save();
              ProjectData.ClearProjectError();
            }

            // The mail is recorded as an incoming entry for the current user.
            var addNewMailItem =
              actTask.ActivityEntries.AddNewMailItem(ActivityEntry.ActivityEntryDirectionType.Incoming, mailItem, Common.Benutzer);
            addNewMailItem.Text = "Importierte E-Mail";
            // The template is looked up locally first, then under the configured template path; if
            // neither exists, no reply is drafted.
            var fileName = Common.GetLocalPath($"Templates\\Importmodul\\{profile.ProfileName}.rtf");
            if (!File.Exists(fileName))
              fileName = Path.Combine(Common.OIConfig.Documents.TemplatePath, "Importmodul",
                $"{profile.ProfileName}.rtf");
            if (File.Exists(fileName))
            {
              var mailWorkerItem = new MailWorkerItem
              {
                SetLetterTitle = !Common.OIConfig.DisableAutoMailTitle,
                MailType = MailItem.MailType.InternAnPartner,
                Activity = actTask,
                ReplyMailPath = addNewMailItem.FilePath,
                ReplyOption = MailReplyOption.ReplyAll,
                FileNameOptions = Documents.FileNameOptions.Create(actTask, DateAndTime.Now,
                  "", actTask.Subject)
              };
              // Drafts a reply-all mail to the imported message's stored file, with the template
              // text as body.
              new MailSender().CreateOlMailItem(mailWorkerItem, "", File.ReadAllText(fileName));
            }
          }
        }

        OutlookController.SaveActivityItem(actTask, updateContact, session);
        // The seminar activity gets a follow-up entry pointing at the just-saved task and is saved
        // without updating its contact.
        if (actTaskSeminar.IsNotNull())
        {
          actTaskSeminar.AddEntryFolgeVorgangCreated(actTask, Common.Benutzer);
          OutlookController.SaveActivityItem(actTaskSeminar, false, session);
        }

        return (actTask, existingTask);
      }
      catch (ThreadAbortException ex)
      {
        ProjectData.SetProjectError(ex);
        ProjectData.ClearProjectError();
      }
      catch (Exception ex)
      {
        ProjectData.SetProjectError(ex);
        Common.ShowError(ex, true, "");
        ProjectData.ClearProjectError();
      }

      return (null, false);
    }
  }
}
