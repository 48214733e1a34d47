/*
 * Saves address-book contacts and checks task items for sync conflicts through Redemption (RDO)
 * objects. SaveContactItem either opens the stored Outlook contact by EntryID or creates a new
 * one. It copies the edited item's properties onto it and saves, then writes the store-assigned
 * values back into the item and updates the search index.
 * SetOIContactIDAndSaveWithoutSetLastChangeDate is a shorter save that returns true or false.
 * CheckOlTaskItemIsConflict copies old activity text between properties and appends conflict notes
 * from matching task items. Every path releases its COM reference in a finally block.
 */
using System.Threading;
using Elledex.Core.Items;
using Elledex.Enums;
using Redemption;
using System;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Application = System.Windows.Forms.Application;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core.OutlookHelper
{
    public static partial class OutlookController
    {
        public static void SaveContactItem(ContactItem item, bool writeAll, RDOSession session = null)
        {
            RDOContactItem olItem = default;
            {
                // With no session passed, the shared Common.RDOSession is used. The comparison at
                // the next branch depends on this, since it routes the shared session through
                // GetRDOItem.
                if (session.IsNull())
                {
                    session = Common.RDOSession;
                }

                try
                {
                    if (item.EntryID.IsNotEmpty())
                    {
                        if (session == Common.RDOSession)
                        {
                            olItem = (RDOContactItem)GetRDOItem(item.EntryID, false);
                        }
                        else
                        {
                            olItem = (RDOContactItem)session.GetMessageFromID(item.EntryID);
                        }

                        // A stored EntryID that no longer resolves produces a new contact in
                        // item.FolderPath. Unlike the branch below, this path does not fill the
                        // item's creation fields or its contact ID.
                        if (olItem.IsNull())
                        {
                            olItem = session.CreateContactItem(item.FolderPath);
                        }
                    }
                    else
                    {
                        // A brand-new contact gets its creation time, creator, letter properties,
                        // mailing address and contact ID stamped inside a single edit before any
                        // property is copied to Outlook.
                        olItem = session.CreateContactItem(item.FolderPath);
                        item.BeginEdit();
                        item.OICreationTime = DateAndTime.Now;
                        item.OICreator = Common.Benutzer;
                        item.SetLetterProperties();
                        item.SetMailingAddress(item.SelectedMailingAddress);
                        item.OIContactID = ElledexIDs.GetOIContactID(item);
                        item.EndEdit();
                    }

                    // Erlaubt nur Outlook-Standard-Kontakt, kein Form
                    if (olItem.MessageClass.Equals("IPM.Contact.Outlook Elledex Adresse", StringComparison.CurrentCultureIgnoreCase))
                    {
                        // Contacts still using the custom form class are turned into standard
                        // contacts and saved. The old COM reference is then released and the
                        // contact is opened again from the store.
                        DeleteFormDescription((RDOMail)olItem);
                        olItem.MessageClass = "IPM.Contact";
                        olItem.Subject = olItem.Subject;
                        olItem.Save();
                        {
                            object rNew = olItem;
                            var savedEntryID = olItem.EntryID;
                            OutlookExtension.ReleaseComObject(ref rNew);
                            olItem = (RDOContactItem)rNew;
                            // The re-read uses the saved item's EntryID: a new contact has none on
                            // the incoming item yet.
                            olItem = (RDOContactItem)GetRDOItem(savedEntryID, false);
                        }
                    }

                    item.CheckMailingAddressAndAddressPostalCodeCity();

                    // Hauptadresse kann durch eine independente Adresse geändert werden
                    if (item.GetOriginalValues().ContainsKey("SelectedMailingAddress"))
                    {
                        item.BeginEdit();
                        item.SetMailingAddress(item.SelectedMailingAddress);
                        item.EndEdit();
                    }

                    // muss am Anfang gesetzt werden. (Vor Propagierung)
                    if (item.GetOriginalValues().ContainsKey("RTFBody"))
                    {
                        olItem.RTFBody = item.RTFBody;
                    }

                    // The picture is written only when the item records an original value for it,
                    // and is cast to Bitmap for AddPicture.
                    if (item.GetOriginalValues().ContainsKey("Picture"))
                    {
                        RDOExtension.AddPicture(olItem, (Bitmap)item.Picture);
                    }

                    item.SetHistoryText(Common.Benutzer);

                    // A radio telephone number that holds RTF text (starting with "{\rtf") is
                    // cleared before the properties are copied, so that RTF is not written into a
                    // phone field.
                    if (item.ContactTelephonePhoneNumbers.RadioTelephoneNumber.IsNotEmpty() && item.ContactTelephonePhoneNumbers.RadioTelephoneNumber.StartsWith("{\\rtf"))
                    {
                        item.BeginEdit();
                        item.ContactTelephonePhoneNumbers.RadioTelephoneNumber = null;
                        item.EndEdit();
                    }

                    // writeAll is passed straight to SetPropsToOlItem, which decides how many of
                    // the item's properties are written.
                    olItem.GetItemPropList().SetPropsToOlItem(item, (RDOMail)olItem, writeAll);
                    // The plain body is copied only when Outlook holds neither a plain nor an RTF
                    // body, so a body already present on the Outlook item is not overwritten.
                    if (item.Body.IsNotEmptyOrWhiteSpace() && olItem.Body.IsEmptyOrWhiteSpace() && olItem.RTFBody.IsEmptyOrWhiteSpace())
                    {
                        olItem.Body = item.Body;
                    }

                    olItem.SelectedMailingAddress = olItem.SelectedMailingAddress;

                    // X400-Adresse benötigt für Outlook!
                    CheckX400AndSMTP(olItem);

                    // The non-short-circuit | evaluates both tests. The topic is rebuilt for new
                    // contacts, and wherever it equals the first name. Example: FirstName "Anna"
                    // with an empty LastName gives "Anna " and is trimmed to "Anna".
                    if (item.EntryID.IsEmpty() | Operators.CompareString(olItem.ConversationTopic, olItem.FirstName, false) == 0)
                    {
                        olItem[MAPITags.PR_CONVERSATION_TOPIC] = $"{olItem.FirstName} {olItem.LastName}".Trim();
                        olItem.CompanyName = olItem.CompanyName;
                    }

                    if (olItem.Subject.IsEmpty())
                    {
                        // An empty subject is filled from first and last name, with the company
                        // name passed to IfEmptyOrWhiteSpace as the alternative.
                        olItem.Subject = item.GetFirstLastName().IfEmptyOrWhiteSpace(item.CompanyName);
                    }

                    // Before the main save, the form description is removed, the conflict-items
                    // property is cleared and file-under is set to ad hoc.
                    olItem.DeleteFormDescription(false);
                    olItem[MAPITags.PR_CONFLICT_ITEMS] = null;
                    olItem.FileUnderId = rdoFileUnderId.fasAdHoc;

                    // Hack, I dont know why Outlook is so crazy to get an error when SetOiChangedProperties
                    olItem.SetOIChangedProperties(Common.Benutzer);
                    CheckAdrFeld4(olItem, item);
                    olItem.Save();

                    // Correct FileAs
                    if (olItem.FileAs.IsEmptyOrWhiteSpace())
                    {
                        olItem.FileAs = item.FileAs;
                        olItem.Save();
                    }

                    item.BeginEdit();// wichtig wegen der If Abfragen - sonst wird alles gesetzt!
                    // Values that Outlook fixes only on save, such as EntryID, full name and
                    // modification time, are copied back before AcceptChanges and SetItemSaved
                    // mark the item as saved.
                    item.ConversationTopic = olItem.ConversationTopic;
                    item.EntryID = olItem.EntryID;
                    item.CompanyAndFullName = olItem.CompanyAndFullName;
                    item.LastModificationTime = olItem.LastModificationTime;
                    item.FullName = olItem.FullName;
                    item.HasSaved = true;
                    item.EndEdit();
                    item.AcceptChanges();
                    item.SetItemSaved();

                    // Refresh der Indexdateien
                    if (Common.OIConfigUser.DisableInstantRefreshItems)
                    {
                        Indexer.AddItemToRefresh(olItem.EntryID, true);
                    }
                    else
                    {
                        olItem.SaveToIndex();
                    }

                    // StoreID is read only after a successful save, so it is still unset on the
                    // item when an exception occurs earlier.
                    item.StoreID = olItem.GetStoreID();
                }
                catch (ThreadAbortException ex)
                {
                }
                catch (Exception ex)
                {
                    // On failure the item is set back to Unchanged and the error dialog shows the
                    // exception message below a German notice.
                    item.SetState(Thinktecture.DataObjectModel.DataObjectStateType.Unchanged);
                    Common.ShowError($"Der Kontakt konnte nicht gespeichert werden!{Constants.vbCrLf}{Constants.vbCrLf}{ex.Message}", ex);
                }
                finally
                {
                    {
                        // Runs on success and on failure; olItem may still be its default if the
                        // exception came before it was assigned. A forced collection follows the
                        // release.
                        object comObject = olItem;
                        OutlookExtension.ReleaseComObject(ref comObject);
                        olItem = (RDOContactItem)comObject;
                        Common.GCCollect();
                    }
                }
            }
        }

        public static object SetOIContactIDAndSaveWithoutSetLastChangeDate(ContactItem item)
        {
            RDOContactItem olItem = default;
            {
                try
                {
                    // The contact ID is generated inside an edit scope, and the contact is then
                    // looked up by the item's existing EntryID, so this path needs an already
                    // stored contact.
                    item.BeginEdit();
                    ElledexIDs.GetOIContactID(item);
                    item.EndEdit();
                    olItem = (RDOContactItem)GetRDOItem(item.EntryID, false);
                    // writeAll is false here, and no creator or change stamping happens, unlike
                    // SaveContactItem.
                    olItem.GetItemPropList().SetPropsToOlItem(item, (RDOMail)olItem, false);
                    olItem.Save();

                    // muss erst nach dem olkitem.save sein.
                    item.HasSaved = true;
                    item.EndEdit(); // wichtig wegen der If Abfragen - sonst wird alles gesetzt!
                    item.AcceptChanges();
                    item.SetItemSaved();
                    // The index is updated immediately, whatever DisableInstantRefreshItems says.
                    olItem.SaveToIndex();
                    return true;
                }
                catch (ThreadAbortException ex)
                {
                }
                catch (Exception ex)
                {
                }
                finally
                {
                    {
                        object rNew = olItem;
                        OutlookExtension.ReleaseComObject(ref rNew);
                        olItem = (RDOContactItem)rNew;
                        Common.GCCollect();
                    }
                }

                // Reached only after a caught ordinary exception; success returns a boxed true
                // inside the try.
                return false;
            }
        }

        // ReSharper disable once UnusedMember.Global
        /// <summary>Runs one step of the conflict check on the task item.</summary>
        private static void TaskEntry(Action<RDOMail> step, RDOTaskItem olItem) => step(olItem);

        public static void CheckOlTaskItemIsConflict(RDOTaskItem olItem, ActivityEntries entries)
        {
            // The caller's ListHasChanged flag is held here and stays false while the task is
            // processed. The finally block restores it however the method ends.
            bool oldListHasChanged = false;
            try
            {
                if (entries.IsNotNull())
                {
                    oldListHasChanged = entries.ListHasChanged;
                    entries.ListHasChanged = false;
                }

                if (olItem.IsNull())
                    return;
                if (olItem.EntryID.IsEmpty())
                    return;
                // Items in ANSI or Unicode PST stores and BCM stores are left alone; all other
                // store kinds go on to the checks.
                switch (olItem.Store.StoreKind)
                {
                    case TxStoreKind.skPstAnsi:
                    case TxStoreKind.skPstUnicode:
                    case TxStoreKind.skBCM:
                        {
                            return;
                        }

                    default:
                        {
                            break;
                        }
                }

                Action<RDOMail> logOldUpdates;
                Action<RDOMail> checkForConflicts;

                //Log the alternate updates
                logOldUpdates = (mail) =>
                    {
                        try
                        {
                            // Check Custom Property ($$0$$)
                            if (!(mail.GetBodyOldMailUpdates().Contains($"Alter Aktivitätstext{Constants.vbLf}")))
                            {
                                if (mail.GetBodyOldMailUpdatesExchange().Contains($"Alter Aktivitätstext{'\n'}"))
                                {
                                    //Update Custome Property $$0$$
                                    mail.insertOldActivityUpdates(mail.GetBodyOldMailUpdatesExchange());
                                    mail.Save();
                                }
                            }
                            // Check Standard Properties (piloterror)
                            if (!mail.Body.Contains($"Alter Aktivitätstext{Constants.vbLf}"))
                            {
                                if (mail.GetBodyOLdMailUpdatesClassics().Contains($"Alter Aktivitätstext{'\n'}"))
                                {
                                    //Update Sandard Body
                                    mail.insertOldActivityUpdates(mail.GetBodyOLdMailUpdatesClassics());
                                    mail.Save();
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                            ex.Save();
                        }
                    };

                // Here we check if there was a possible conflict (mulitple users with older version updated the item)
                // If so, Outlook will create a "ghost Item" that has a another Entry ID. This CreationTime is in the Past so i cant be synced
                checkForConflicts = (mail) =>
                    {
                        try
                        {
                            int loopCount = 0;
                            string infoText;

                            // Search in Exchange "Kalender Administration" for newer Items that cannot be synced for fraud
                            RDOStore store = OutlookExtension.GetSubjectStore(Common.BenutzerAbs?.EMail);
                            RDOFolder folder = store.GetFolderFromPath(@"\" + mail.Parent.Name);
                            RDOItems items = folder.Items;

                            foreach (RDOTaskItem item in items)
                            {
                                loopCount += 1;
                                try
                                {
                                    // The first task whose conflict-items property contains this
                                    // item's EntryID has its body appended as an update note. The
                                    // item is then saved and the search stops. An exception on one
                                    // candidate skips only that candidate.
                                    if (item.GetProperty("PR_CONFLICT_ITEMS").ToString().Contains(mail.EntryID))
                                    {
                                        infoText = "Ein Update des Items hat stattgefunden!\r\n\n" + "Alter Aktivitätstext: " + item.Body;
                                        mail.insertMailUpdates(infoText); // Mail Title: New Update for Task : Sample Title

                                        mail.Save();
                                        break;
                                    }
                                }
                                catch (Exception ex)
                                {
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                            // Any error outside the per-item loop shows a German message box
                            // asking the user to notify support, and the exception is logged.
                            var result = MessageBox.Show("Achtung bei der Synchronisation gabn es einen Fehler!\r\n\n" + ""
                                                                                                                                           + "\r\nBitte Informieren Sie den Elledexbetreuer");
                            ex.Save();
                        }
                    };

                Action logOldUpdatesTask = () => TaskEntry(logOldUpdates, olItem);
                Action saveTask = () => olItem.Save();

                // Order: log old updates, look for conflicts, save, then log again and save. The
                // second logging pass therefore runs on the state saved after the conflict note
                // was added.
                logOldUpdatesTask();
                checkForConflicts((RDOMail)olItem);
                saveTask();
                logOldUpdatesTask();
                saveTask();
            }

            catch (Exception ex)
            {
                ex.Save();
            }

            finally
            {
                if (entries.IsNotNull())
                {
                    entries.ListHasChanged = oldListHasChanged;
                }
            }
        }
    }
}
