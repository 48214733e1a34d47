/*
 * Builds and dispatches status mails for an activity, and finds the stored contact linked to an
 * activity. SendStatusMail picks the mail type and recipient from the completion state, the two
 * responsibility values and the send options. It reuses one MailWorkerItem, overwriting its
 * MailType and SendTo between sends. Each send waits on the asynchronous task for at most 20 ms.
 * FindContactFromActivityContact tries the stored contact ID first and then a chain of database
 * queries, each run only if the one before found nothing.
 */
using System.Data;
using System.Windows.Forms;
using Elledex.Core;
using Elledex.Core.Configuration;
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using Elledex.Core.OutlookHelper;
using DevExpress.Data.Filtering;
using DevExpress.Xpo;
using DevExpress.XtraPrinting;
using DevExpress.XtraSplashScreen;
using Microsoft.VisualBasic;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
public static partial class ActivityExtension
{
    /// <summary>
    /// Wraps the type in a new worker item and hands the mail built from the activity and the
    /// optional filter to the controller, which displays it.
    /// </summary>
    public static void CreateStatusMailAndDisplay(ActivityItem activity, MailItem.MailType type, string filter = "")
    {
        var workerItem = new MailWorkerItem
        {
            MailType = type,
        };
        MailItemController.CreateStatusMailAndDisplay(activity.CreateStatusMail(workerItem, filter));
    }

    public static void SendStatusMail(ActivityItem activity)
    {
        // Nothing is sent for an activity that has not been saved.
        if (!activity.HasSaved) return;

        var item = new MailWorkerItem
        {
            MailType = MailItem.MailType.StatusInfo
        };

        // These two values are compared below: when they pass EqualsNone, sendToUser gets the
        // new-activity mail and sendToOrg gets the change mail.
        var sendToOrg = activity.VorgangZustaendigOrg;
        var sendToUser = activity.VorgangZustaendig;

        // Holds the creator's address so the deadline compositor is skipped when both resolve to
        // the same address.
        var oldValueAddress = "";

        // Abgeschlossen Ja/Nein
        if (activity.HasCompleted)
        {
            // Abgeschlossen = Ja
            item.MailType = MailItem.MailType.Completed;
            // An inactive creator returns from the whole method, so none of the later mails go out
            // either.
            if (activity.OICreator.EqualsNone(Common.Benutzer) && Common.OIConfig.SendOptions.SendVorgangComplete) // Senden an Person, die der Vorgang erstellt hatte
            {
                var sendToPerson = Common.MDB.GetUserFromName(activity.OICreator);
                if (sendToPerson.Inactiv) return;
                item.SendTo = sendToPerson.EMail;
                if(item.SendTo.IsNotEmpty())
                {
                    oldValueAddress = item.SendTo;
                    // Wait(20) blocks for at most 20 ms and then carries on whether or not the
                    // task has finished.
                    CreateStatusMailAsyc(activity, item).Wait(20);
                }
            }

            if (activity.DeadlineCompositor.EqualsNone(Common.Benutzer) && Common.OIConfig.SendOptions.SendVorgangCompleteDeadLineCompositor) // Senden an Person, die bei Abschluss die Revision verfasst hat
            {
                var sendToPerson = Common.MDB.GetUserFromName(activity.DeadlineCompositor);
                // As with the creator, an inactive compositor ends the method here.
                if (sendToPerson.Inactiv) return;
                item.SendTo = sendToPerson.EMail;
                // For example, if the creator and the compositor share one address, only the
                // creator's mail is sent.
                if (item.SendTo.IsNotEmpty() && item.SendTo != oldValueAddress)
                {
                    CreateStatusMailAsyc(activity, item).Wait(20);
                }
            }
        }

        // org und user nicht gleich als nicht benutzer Änderung und nicht abgeschlossen 
        if (sendToOrg.EqualsNone(sendToUser) & activity.HasCompleted == false)
        {
            // Wenn User selber sich nicht zugewiesen hat

            if (sendToUser.EqualsNone(Common.Benutzer))
            {
                // & statustyp=noch nicht gesetzt
                // dann an user neuen Vorgang, neue Zuständigkeit und veränderungsmail
                if (item.MailType == MailItem.MailType.StatusInfo)
                {
                    // The type becomes StatusNew even when SendVorgangNew is off. Later branches
                    // send nothing for StatusNew unless the type is switched to StatusChange
                    // below.
                    item.MailType = MailItem.MailType.StatusNew;
                    // an user neuen Vorgang senden
                    if (Common.OIConfig.SendOptions.SendVorgangNew) // Senden neuer Vorgang
                    {
                        item.SendTo = Common.MDB.GetUserFromName(sendToUser).EMail;
                        if (item.SendTo.IsNotEmpty())
                        {
                            CreateStatusMailAsyc(activity, item).Wait(20);
                        }
                    }

                    // an user neue Zuständigkeit und veränderungsmail
                    if (sendToOrg.IsEmpty()) return;

                    // Without this switch the type stays StatusNew, and all later branches fall
                    // through without sending.
                    if (sendToOrg.EqualsNone(Common.Benutzer)) item.MailType = MailItem.MailType.StatusChange;
                }
            }
            // User sich geändert
            else if (item.MailType == MailItem.MailType.StatusInfo) item.MailType = MailItem.MailType.StatusChange;
        }

        if (item.MailType == MailItem.MailType.StatusChange)
        {
            // an user neue Zuständigkeit und veränderungsmail
            var sendToPerson = Common.MDB.GetUserFromName(sendToOrg);
            item.SendTo = sendToPerson.EMail;
            if (item.SendTo.IsNotEmpty())
            {
                // Always sends without asking and Ask shows a Yes/No box. Any other setting leaves
                // sendOK false, so nothing is sent.
                var sendOK = Common.OIConfig.SendOptions.SendVorgangChange == Config.SendOptionsConfig.SendVorgangChangeValues.Always;

                if (Common.OIConfig.SendOptions.SendVorgangChange == Config.SendOptionsConfig.SendVorgangChangeValues.Ask)
                {
                    try
                    {
                        // Closes an open splash screen so the message box is not hidden behind it;
                        // any exception from closing is ignored.
                        SplashScreenManager.CloseForm(false);
                    }
                    catch
                    {
                    }
                    sendOK = ControlExtension.ShowMsgBox("Möchten Sie die zuletzt zuständige Person über die Änderungen im Vorgang informieren?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes;
                }

                if (!sendOK) return;
                CreateStatusMailAsyc(activity, item).Wait(20);
                // After a change mail the method stops, so no StatusPersonChange mail follows for
                // the same save.
                return;
            }
        }

        // Wenn die Person sich nicht ändert, irgendein Wert aber schon und die zuständige Person nicht der Ersteller
        if (item.MailType == MailItem.MailType.StatusInfo || item.MailType == MailItem.MailType.Completed)
            if (sendToOrg.EquivalentTo(sendToUser) && sendToUser.EqualsNone(Common.Benutzer))
            {
                // A completed activity whose creator is also the responsible person keeps the
                // Completed type, because that person is handled by the creator branch above.
                if (!(item.MailType == MailItem.MailType.Completed && activity.OICreator.EquivalentTo(sendToUser)))
                    item.MailType = MailItem.MailType.StatusPersonChange;
            }

        if (item.MailType == MailItem.MailType.StatusPersonChange)
        {
            // an user neue Zuständigkeit und veränderungsmail
            var sendToPerson = Common.MDB.GetUserFromName(sendToOrg);
            // Here sendToOrg is equivalent to sendToUser, so the current responsible person
            // receives the mail.
            item.SendTo = sendToPerson.EMail;
            if (item.SendTo.IsNotEmpty())
            {
                var sendOK = Common.OIConfig.SendOptions.SendVorgangChange == Config.SendOptionsConfig.SendVorgangChangeValues.Always;

                if (Common.OIConfig.SendOptions.SendVorgangChange == Config.SendOptionsConfig.SendVorgangChangeValues.Ask)
                {
                    try
                    {
                        SplashScreenManager.CloseForm(false);
                    }
                    catch
                    {
                    }
                    sendOK = ControlExtension.ShowMsgBox("Möchten Sie die zuständige Person über die Änderungen im Vorgang informieren?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes;
                }

                if (sendOK) 
                    CreateStatusMailAsyc(activity, item).Wait(20);
            }
        }
        }
    

    public static ContactItem FindContactFromActivityContact(this ActivityItem activity)
    {

        // Returns null when the index connection is not open or when there is no activity or
        // contact item.
        if (Indexer.GetConnectionState() != ConnectionState.Open || activity.IsNull() || activity.ContactItem.IsNull()) return null;

        var ContactID = activity.ContactItem.OIContactID;

        using (UnitOfWork uow = UnitOfWorkExtensions.CreateUnitOfWork())
        {
            XPOContact xpoContact = null;

            // The stored contact ID is the first lookup; a match is returned at once as the
            // contact found by entry ID and store ID.
            if (ContactID.IsNotEmpty()) xpoContact = uow.GetContactByContactID(ContactID);
            if (xpoContact.IsNotNull()) return OutlookController.GetContactItemFromOlContact(xpoContact.EntryID, xpoContact.GetStoreID());

            // Wenn die oben genannte Methode keine Ergebnisse liefert, dann durch Alternativmethoden weitersuchen
            var vsql = "";
            // Queries only while nothing has been found and always uses the current vsql. Each
            // later step therefore runs only if the earlier ones failed.
            void Search()
            {
                if (xpoContact.IsNull())
                {
                    xpoContact = uow.FindObject<XPOContact>(CriteriaOperator.Parse(vsql));
                }
            }
            if (xpoContact.IsNull() && activity.ContactItem.Email1Address.IsNotEmpty())
            {
                var email = activity.ContactItem.Email1Address;
                // Parentheses keep the three email alternatives grouped, so a later " AND "
                // applies to the whole OR and not only to the last address.
                vsql = "({0})".FormatWith(CriteriaOperator.Parse("[Email1Address] = ? OR [Email2Address] = ? OR [Email3Address] = ?", email, email, email).ToString());
                Search();
            }

            if (xpoContact.IsNull() && activity.ContactItem.CompanyName.IsNotEmpty())
            {
                // Criteria accumulate: the company condition is ANDed onto the email condition,
                // which narrows the earlier query.
                if (vsql.IsNotEmptyOrWhiteSpace()) vsql += " AND ";
                vsql += CriteriaOperator.Parse("[CompanyName] = ?", activity.ContactItem.CompanyName);
                Search();
            }

            if (xpoContact.IsNull() && activity.ContactItem.LastName.IsNotEmpty())
            {
                if (vsql.IsNotEmptyOrWhiteSpace()) vsql += " AND ";
                // Here the last name is ANDed onto whatever conditions were built so far.
                vsql += CriteriaOperator.Parse("[LastName] = ?", activity.ContactItem.LastName);
                Search();
            }

            if (xpoContact.IsNull())
            {
                // The last attempt replaces vsql entirely, dropping the email part and matching
                // first name, last name and company together.
                vsql = CriteriaOperator.Parse("FirstName = ? AND LastName = ? AND CompanyName = ?", 
                    activity.ContactItem.FirstName, activity.ContactItem.LastName, activity.ContactItem.CompanyName).ToString();
                Search();
            }

            // Wenn Kontakt gefunden wurde
            if (xpoContact.IsNotNull()) return OutlookController.GetContactItemFromOlContact(xpoContact.EntryID, xpoContact.GetStoreID());
            // Null when every lookup fails.
            return null;
        }
    }
}
}
