/*
 * Extension methods that release or look up an ActivityItem's file lock, keyed by its OITaskID,
 * and merge a TransDataTask into the item. FillDataFromTransDataTask only fills empty subject and
 * index fields and unions the semicolon lists. AddEntryFromTransDataTask finds or creates the
 * entry matching the task's entry timestamp, overwrites its fields and appends text. Both merge
 * methods return the same item so calls can be chained.
 */
using System.Linq;
using DevExpress.XtraRichEdit;
using Elledex.Core.Items;
using Elledex.Transfer;
using PGK.Extensions;

namespace Elledex.Core
{
    public static partial class ActivityExtension
    {
        /// <summary>
        /// The lock is identified by the Activity lock type plus OITaskID, so GetLock below refers
        /// to the same lock.
        /// </summary>
        public static bool Unlock(this ActivityItem obj, bool doNotShowSplasScreen = false)
        {
            return FileLock.Unlock(FileLock.LockTyp.Activity, obj.OITaskID, doNotShowSplasScreen);
        }

        public static FileLock GetLock(this ActivityItem obj)
        {
            return FileLock.GetLock(FileLock.LockTyp.Activity, obj.OITaskID);
        }

        public static ActivityItem FillDataFromTransDataTask(this ActivityItem obj, TransDataTask data)
        {
            obj.Subject = obj.Subject.IfEmpty(data.TaskSubject);
            obj.Index.Index1 = obj.Index.Index1.IfEmpty(data.Index1);
            obj.Index.Index2 = obj.Index.Index2.IfEmpty(data.Index2);
            obj.Index.Index3 = obj.Index.Index3.IfEmpty(data.Index3);
            obj.Index.Index4 = obj.Index.Index4.IfEmpty(data.Index4);
            obj.Index.Index5 = obj.Index.Index5.IfEmpty(data.Index5);
            obj.Index.Index6 = obj.Index.Index6.IfEmpty(data.Index6);

            if (data.VerteilerContactIDs.Any())
            {
                // Splits the stored list on ";", adds the incoming IDs, drops nulls and
                // duplicates, then rejoins, e.g. "1;2" plus ["2","3"] gives "1;2;3".
                obj.VerteilerContactIDs = obj.VerteilerContactIDs.IfEmpty("").Split(";").Concat(data.VerteilerContactIDs).IgnoreNulls().Distinct().ConcatWith(";");
            }

            if (data.Categories.Any())
            {
                obj.Categories = obj.Categories.IfEmpty("").Split(";").Concat(data.Categories).IgnoreNulls().Distinct().ConcatWith(";");
            }

            return obj;
        }

        public static ActivityItem AddEntryFromTransDataTask(this ActivityItem obj, TransDataTask data)
        {
            // Comparing Date and TimeOfDay together matches the full timestamp to the tick.
            // TaskEntryDate must have a value, because .Value throws otherwise.
            ActivityEntry oEntry = obj.ActivityEntries.FirstOrDefault(x => x.EntryDate.Date == data.TaskEntryDate.Value.Date && x.EntryDate.TimeOfDay == data.TaskEntryDate.Value.TimeOfDay);

            if (oEntry.IsNull())
            {
                oEntry = obj.ActivityEntries.AddNew();
                // The user is set only on new entries, so an existing entry keeps its author.
                oEntry.User = Common.Benutzer;
            }

            oEntry.EntryDate = data.TaskEntryDate.Value;
            oEntry.Direction = (ActivityEntry.ActivityEntryDirectionType)data.TaskEntryDirection;
            oEntry.FilePath = data.TaskEntryFilePath;
            oEntry.Subject = data.TaskEntrySubject;

            if (data.TaskEntryText.IsNotEmpty())
            {
                // Null or plain text is joined with a blank line. RTF text is appended through the
                // document server so the result stays valid RTF.
                if (oEntry.Text.IsNull() || !oEntry.Text.StartsWith("{\\rtf"))
                {
                    oEntry.Text = new[] { oEntry.Text, data.TaskEntryText }.IgnoreNulls().ConcatWith("\r\n\r\n");
                }
                else
                {
                    using (RichEditDocumentServer oConverter = new RichEditDocumentServer())
                    {
                        oConverter.RtfText = oEntry.Text;
                        oConverter.Document.AppendText("\r\n");
                        oConverter.Document.AppendText("\r\n");
                        oConverter.Document.AppendText(data.TaskEntryText);
                        oEntry.Text = oConverter.RtfText;
                    }
                }
            }

            oEntry.Type = (ActivityEntry.ActivityEntryType)data.TaskEntryType;
            oEntry.OIContactID = data.OIContactID;

            if (data.PhoneCallNumber.IsNotEmpty())
            {
                // Empty parts become null and are dropped, e.g. no name, company "X" and number
                // "123" give "X, 123".
                string sPerson = new[] { string.Format("{0} {1}", data.FirstName, data.LastName).Trim().IfEmpty(null), data.CompanyName.IfEmpty(null), data.PhoneCallNumber }.IgnoreNulls().ConcatWith(", ");
                // Any previous Mail is replaced. An incoming call stores the caller as sender, any
                // other direction stores them as recipient.
                oEntry.Mail = new MailItem();
                if (oEntry.Direction == ActivityEntry.ActivityEntryDirectionType.Ein)
                {
                    oEntry.Mail.SenderEmailAddress = sPerson;
                }
                else
                {
                    oEntry.Mail.To = sPerson;
                }
            }

            return obj;
        }
    }
}
