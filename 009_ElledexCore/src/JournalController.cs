/*
 * Links an Outlook journal item to an ActivityItem: it loads the journal from the active inspector
 * or by entry ID, tags it with the activity's task ID, appends a text block to its body, records
 * an ActivityEntry on the activity and saves both. The journal item and the activity are held in
 * fields that every method reads, so AddActivityToJournal must run first to set them.
 * AddActivityEntry does its work on the UI thread through MainForm.RunInUIThread and raises
 * JournalSaved once it has filled in an entry. Inspector_Close records an entry and then releases
 * the journal's COM object.
 */
using System;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using Elledex.Core.OutlookHelper;
using Elledex.Enums;
using Microsoft.Office.Interop.Outlook;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using UserProperty = Microsoft.Office.Interop.Outlook.UserProperty;

namespace Elledex.Core
{
    public class JournalController
    {
        /// <summary>
        /// Copied into the ElledexID of each entry that AddActivityEntry creates.
        /// </summary>
        string journalID;

        public delegate void JournalSavedEventHandler(object sender, JournalSavedEventArgs e);

        /// <summary>
        /// Raised from AddActivityEntry on the UI thread after a new entry is filled in; the
        /// arguments carry the current activity.
        /// </summary>
        public event JournalSavedEventHandler JournalSaved;

        Microsoft.Office.Interop.Outlook.JournalItem _olJournalItem;
        Microsoft.Office.Interop.Outlook.Inspector _inspector;
        ActivityItem activity;

        public class JournalSavedEventArgs
        {
            public ActivityItem Activity { get; set; }
        }

        public JournalController()
        {
        }

        JournalItem olJournalItem
        {
            get
            {
                return _olJournalItem;
            }
            set
            {
                _olJournalItem = value;
            }
        }

        Inspector inspector
        {
            get
            {
                return _inspector;
            }
        }



        /// <summary>
        /// Closing with olSave before Display stores pending edits and then shows the item again;
        /// nothing happens when no journal is loaded.
        /// </summary>
        public void SetFocusJournal()
        {
            if (olJournalItem != null)
            {
                olJournalItem.Close(OlInspectorClose.olSave);
                olJournalItem.Display();
            }
        }

        #region "Writing Activities into Journal"

        /// <summary>
        /// Appends a dated block to the journal body and does nothing when no journal is loaded;
        /// the index line stays empty when no activity is set.
        /// </summary>
        private void AddBodyToJournal(Items.ContactItem contact, string präTxt = "Journal / Anruf erstellt aus")
        {
            if (olJournalItem.IsNotNull())
            {
                string txtIndex = "";
                if (activity.IsNotNull())
                {
                    txtIndex = $"Index: {activity.Index.GetTextIndex()}";
                }
                if (präTxt.IsNotNull())
                {
                    präTxt = präTxt.Trim();
                }

                string oldBody = olJournalItem.Body;
                // A non-blank body gets two line breaks, a separator line and two more line
                // breaks, so the new block starts below it; an empty or whitespace body is used as
                // it is.
                if (oldBody.IsNotNull() && !string.IsNullOrWhiteSpace(oldBody))
                {
                    oldBody = $"{oldBody}{"\r\n"}{"\r\n"}____________________________________________________________________________{"\r\n"}{"\r\n"}";
                }

                // Layout: old body with separator, a line "<prefix> Outlook Elledex - <now> von
                // <user>", the index line, the contact address, then a closing separator line.
                olJournalItem.Body = $"{oldBody}{"\r\n"}{präTxt} Outlook Elledex - {DateTime.Now:g} von {Common.Benutzer}{"\r\n"}{"\r\n"}{txtIndex}{"\r\n"}{"\r\n"}{ContactExtensions.GetTextAdresse(contact)}{"\r\n"}{"\r\n"}{"\r\n"}____________________________________________________________________________";
            }
        }

        /// <summary>
        /// The entry is recorded before the release because AddActivityEntry reads the item's Saved
        /// state, properties and body; after the release the field is reassigned from the ref
        /// variable.
        /// </summary>
        private void Inspector_Close()
        {
            AddActivityEntry();
            object comObject = olJournalItem;
            OutlookExtension.ReleaseComObject(ref comObject);
            olJournalItem = (JournalItem)comObject;
        }

        private void AddActivityEntry(string text = "", bool force = false)
        {
            try
            {
                Common.MainForm.RunInUIThread(delegate ()
                {
                    // An entry is added only when an activity is set and either the journal is
                    // saved or force is true; '&' and '|' do not short-circuit, so
                    // olJournalItem.Saved is read in every case.
                    if (activity.IsNotNull() & (olJournalItem.Saved | force))
                    {
                        ActivityEntry entry = activity.ActivityEntries.AddNew();
                        // Incoming is the default and switches to Outgoing only when the journal
                        // has an "Outgoing" user property whose value is true; any error while
                        // reading it is swallowed, so the default stays.
                        entry.Direction = ActivityEntry.ActivityEntryDirectionType.Incoming;
                        try
                        {
                            UserProperty oUsrProp = olJournalItem.UserProperties.Find("Outgoing");
                            if (oUsrProp.IsNotNull() && oUsrProp.Value.Equals(true))
                            {
                                entry.Direction = ActivityEntry.ActivityEntryDirectionType.Outgoing;
                            }
                            object comObject = oUsrProp;
                            OutlookExtension.ReleaseComObject(ref comObject);

                        }
                        catch { }
                        entry.Type = ActivityEntry.ActivityEntryType.Journal;
                        entry.User = Common.Benutzer;
                        entry.CreationTime = DateAndTime.Now;
                        entry.ElledexID = this.journalID;
                        entry.EntryID = olJournalItem.EntryID;
                        entry.Subject = olJournalItem.Subject;
                        entry.EntryDate = olJournalItem.Start;
                        try
                        {
                            // OIContactID is first taken from the activity's contact and then
                            // overwritten by the journal's own OIContactID user property; if Find
                            // returns null, reading Value throws and the catch keeps the contact's
                            // value.
                            if (activity.ContactItem.IsNotNull())
                            {
                                entry.OIContactID = activity.ContactItem.OIContactID;
                            }
                            UserProperty oUsrProp = olJournalItem.UserProperties.Find(ElledexIDs.ElledexID.OIContactID.ToString());
                            entry.OIContactID = Conversions.ToString(oUsrProp.Value);
                            object comObject = oUsrProp;
                            OutlookExtension.ReleaseComObject(ref comObject);
                        }
                        catch { }
                        entry.Text = olJournalItem.Body;

                        // Copying the event to a local before the null check means a handler
                        // removed between the check and the call cannot cause a call on null.
                        var saveEvent = JournalSaved;
                        if (saveEvent != null)
                        {
                            saveEvent(this, new JournalSavedEventArgs() { Activity = activity });
                        }
                    }
                    Common.EnsureMainGuiThread();
                });
            }
            catch (System.Exception ex)
            {
                Common.ShowError(ex, true);
            }
        }

        /// <summary>
        /// An empty JournalEntryID uses the item open in Outlook's active inspector and saves it
        /// first; otherwise the item is fetched by ID. The item is then tagged with OITaskID, gets
        /// a "Journal zugeordnet mit" block, gets a forced entry, and the activity and journal are
        /// both saved. Any exception goes to ShowError.
        /// </summary>
        public void AddActivityToJournal(string JournalEntryID, ActivityItem activity, bool import = false)
        {
            try
            {
                this.activity = activity;

                if (StringExtensions.IsEmpty(JournalEntryID))
                {
                    olJournalItem = (JournalItem)Common.OutlookInstance.ActiveInspector().CurrentItem;
                    olJournalItem.Save();
                }
                else
                {
                    olJournalItem = (JournalItem)Common.GetOlItem(JournalEntryID, "", true);
                }
                if (olJournalItem.IsNotNull())
                {
                    olJournalItem.UserProperties.Add(ElledexIDs.ElledexID.OITaskID.ToString(), OlUserPropertyType.olText, false).Value = activity.OITaskID;
                    AddBodyToJournal(activity.ContactItem, "Journal zugeordnet mit");
                    // force is needed because Saved may be false after the body and property edits
                    // above, and the entry would otherwise be skipped.
                    AddActivityEntry(force: true);
                    OutlookController.SaveActivityItem(activity);
                    olJournalItem.Save();
                }
            }
            catch (System.Exception ex)
            {
                Common.ShowError(ex, true);
            }
        }

        /// <summary>
        /// Looks up the activity from a task entry ID via GetActivityItemFromOlTask, then delegates
        /// to the overload above.
        /// </summary>
        public void AddActivityToJournal(string JournalEntryID, string activityEntryID, bool import = false)
        {
            AddActivityToJournal(JournalEntryID, OutlookController.GetActivityItemFromOlTask(activityEntryID), import);
        }

        /// <summary>
        /// Without an activity this returns BenutzerAbs. Otherwise it returns the user named in
        /// VorgangZustaendig, unless the subject begins with a bracketed short sign that maps to a
        /// known user; for example, the subject "[abc] Call" yields "abc".
        /// </summary>
        User GetUser()
        {
            User userTmp;
            if ((activity).IsNull())
            {
                userTmp = (Common.BenutzerAbs);
            }
            else
            {
                var user = Common.MDB.GetUserFromName(activity.VorgangZustaendig);
                // JournalItem.Subject startet mit [ -> Erster Treffer ist Benutzerkürzel
                if (olJournalItem.IsNotNull() && (olJournalItem.Subject.IsNotEmpty() && olJournalItem.Subject.StartsWith(@"[")))
                {
                    // The pattern requires word characters only, so "[a b]" does not match; with
                    // no match Value is an empty string rather than null, so the lookup still runs
                    // and a null result keeps the responsible user.
                    var shortSign = System.Text.RegularExpressions.Regex.Match(olJournalItem.Subject, @"^\[(?'shortSign'\w+)\]").Groups["shortSign"].Value;
                    if (shortSign.IsNotNull())
                    {
                        var x = Common.MDB.GetUserFromShortSign(shortSign);
                        if (x.IsNotNull())
                            user = x;
                    }
                }
                userTmp = (user);
            }
            return userTmp;

        }
        #endregion
    }
}
