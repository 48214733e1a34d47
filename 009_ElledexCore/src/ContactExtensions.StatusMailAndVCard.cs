/*
 * Decides, after a contact is saved, which user should get an automatic notice about it, builds
 * that notice as a MailItem, and forwards a contact as a vCard through Outlook. SendStatusMail
 * compares the former responsible user (AdrZustaendigOrg) with the current one and picks a
 * MailType in fixed stages that share one options object. It looks up the recipient's address in
 * Common.MDB and honours SendOptions.SendContactChange before calling CreateStatusMailAsyc.
 * CreateStatusMail turns a MailWorkerItem's MailType and SendTo into subject, body and recipient,
 * and stores the four contact status types through MailItemController. ForwardAsVCard resolves the
 * Outlook COM contact from the entry and store IDs and releases it in a finally block.
 */
using System;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using static Elledex.Core.Configuration.Config;
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using PGK.Extensions;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
    public static partial class ContactExtensions
    {
        /// <summary>
        /// Does nothing for unsaved contacts. Runs four stages in order: responsible user cleared,
        /// responsible user changed, former user, plain change. Each stage returns early once it
        /// has handled its case. A change of responsible user can produce two mails, first to the
        /// new user and then to the former one. The optional zustaendig replaces the contact's
        /// current responsible name when it is not blank.
        /// </summary>
        [LogMethod]
        public static void SendStatusMail(this ContactItem contact, string zustaendig="")
        {
            if (contact.HasSaved)
            {
                var options = new MailWorkerItem { MailType = MailItem.MailType.None };
                var org = contact.AdrZustaendigOrg;

                // A blank or whitespace argument falls back to contact.AdrZustaendig, so callers
                // may pass nothing.
                zustaendig = zustaendig.IfEmptyOrWhiteSpace(contact.AdrZustaendig);

                // Stage one covers a former responsible user with no current one, e.g. org "A" and
                // zustaendig "" gives CONTACT_NO_ZUSTAENDIG.
                if (org.IsNotEmptyOrWhiteSpace() && zustaendig.IsEmptyOrWhiteSpace())
                {
                    options.MailType = MailItem.MailType.CONTACT_NO_ZUSTAENDIG;
                    // The current user gets no mail about their own change. An inactive former
                    // user ends the whole method.
                    if (org.EqualsNone(Common.Benutzer))
                    {
                            var u = Common.MDB.GetUserFromName(org);
                            if(u.Inactiv)
                                return;

                        options.SendTo = u.EMail;
                        if (options.SendTo.IsNotEmpty())
                        {
                            // Always sends without asking, Ask replaces the decision with the
                            // user's Yes/No answer, and any other setting leaves send false.
                            var send = Common.OIConfig.SendOptions.SendContactChange ==
                                       SendOptionsConfig.SendVorgangChangeValues.Always;
                            if (Common.OIConfig.SendOptions.SendContactChange ==
                                SendOptionsConfig.SendVorgangChangeValues.Ask)
                            {
                                send = ControlExtension.ShowMsgBox(
                                    "Möchten Sie die zuletzt zuständige Person über die Änderungen im Kontakt informieren?",
                                    MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Question) == DialogResult.Yes;
                            }

                            if (send)
                            {
                                // Wait(20) blocks for at most 20 ms and then moves on whether or
                                // not the task has finished. If the user declined, control falls
                                // through with MailType still CONTACT_NO_ZUSTAENDIG, which stage
                                // four examines.
                                CreateStatusMailAsyc(contact, options).Wait(20);
                                return;
                            }
                        }
                    }
                }

                //zustaendig
                if (org.EqualsNone(zustaendig) && !zustaendig.IsEmptyOrWhiteSpace())
                {
                    // Reached only when the responsible user changed to a non-blank name. Stage
                    // one needs a blank zustaendig, so MailType is still None here. If someone
                    // else took over, they are notified first and the former user is queued next.
                    // If the current user took over, only the former user is queued.
                    if (zustaendig.EqualsNone(Common.Benutzer))
                    {
                        if (options.MailType == MailItem.MailType.None)
                        {
                            options.MailType = MailItem.MailType.CONTACT_ADR_CHANGE_NEW_ZUSTAENDIG;
                            options.SendTo = Common.MDB.GetUserFromName(zustaendig).EMail;
                            if (options.SendTo.IsNotEmpty())
                            {
                                var send = Common.OIConfig.SendOptions.SendContactChange ==
                                           SendOptionsConfig.SendVorgangChangeValues.Always;
                                if (Common.OIConfig.SendOptions.SendContactChange ==
                                    SendOptionsConfig.SendVorgangChangeValues.Ask)
                                {
                                    send = ControlExtension.ShowMsgBox(
                                        "Möchten Sie die zuständige Person über die Änderungen im Kontakt informieren?",
                                        MessageBoxButtons.YesNo,
                                        MessageBoxIcon.Question) == DialogResult.Yes;
                                }

                                if (send)
                                    CreateStatusMailAsyc(contact, options).Wait(20);
                            }

                            // Without a former responsible user there is nobody else to inform.
                            if (org.IsEmpty())
                                return;
                            // A former user who is the current user leaves MailType at
                            // CONTACT_ADR_CHANGE_NEW_ZUSTAENDIG, so stage three does not run.
                            if (org.EqualsNone(Common.Benutzer))
                            {
                                options.MailType = MailItem.MailType.CONTACT_ADR_CHANGE_ALTER_ZUSTAENDIG;
                            }
                        }
                    }
                    else if (options.MailType == MailItem.MailType.None)
                    {
                        // The current user made themselves responsible, so only the former user is
                        // informed.
                        options.MailType = MailItem.MailType.CONTACT_ADR_CHANGE_ALTER_ZUSTAENDIG;
                    }
                    
                }

                //senden
                if (options.MailType == MailItem.MailType.CONTACT_ADR_CHANGE_ALTER_ZUSTAENDIG)
                {
                    // Stage three mails the former user; a dummy user ends the method. After a
                    // non-empty address it returns whether or not the mail was sent. An empty
                    // address falls through to stage four.
                    var u = Common.MDB.GetUserFromName(org);
                    if (u.DummyUser)
                        return;
                    options.SendTo = u.EMail;
                    if (options.SendTo.IsNotEmpty())
                    {
                        var send = Common.OIConfig.SendOptions.SendContactChange ==
                                   SendOptionsConfig.SendVorgangChangeValues.Always;
                        if (Common.OIConfig.SendOptions.SendContactChange ==
                            SendOptionsConfig.SendVorgangChangeValues.Ask)
                        {
                            send = ControlExtension.ShowMsgBox(
                                "Möchten Sie die zuletzt zuständige Person über die Änderungen im Kontakt informieren?",
                                MessageBoxButtons.YesNo,
                                MessageBoxIcon.Question) == DialogResult.Yes;
                        }

                        if (send)
                            CreateStatusMailAsyc(contact, options).Wait(20);
                        return;
                    }
                }

                // Stage four reports ordinary edits unless the configuration limits notices to
                // responsible-user changes.
                if (Common.OIConfig.SendOptions.SendOnlyContactADRChanges == false)
                {
                    if (options.MailType == MailItem.MailType.None || options.MailType == MailItem.MailType.CONTACT_NO_ZUSTAENDIG)
                    {
                        // A plain change is reported when the responsible user stayed the same and
                        // is someone else. For example, org and zustaendig "B" with current user
                        // "C" gives CONTACT_CHANGED, sent to B. A declined CONTACT_NO_ZUSTAENDIG
                        // is converted only when the creator is not that responsible name.
                        if (org.EquivalentTo(zustaendig) && zustaendig.EqualsNone(Common.Benutzer))
                        {
                            if (options.MailType != MailItem.MailType.CONTACT_NO_ZUSTAENDIG ||
                                !contact.OICreator.EquivalentTo(zustaendig))
                                options.MailType = MailItem.MailType.CONTACT_CHANGED;
                        }
                    }

                    if (options.MailType == MailItem.MailType.CONTACT_CHANGED)
                    {
                        // The recipient comes from org, which at this point is equivalent to
                        // zustaendig.
                        var u = Common.MDB.GetUserFromName(org);
                        if (!u.DummyUser)
                        {
                            options.SendTo = u.EMail;
                            if (options.SendTo.IsNotEmpty())
                            {
                                var send = Common.OIConfig.SendOptions.SendContactChange ==
                                           SendOptionsConfig.SendVorgangChangeValues.Always;
                                if (Common.OIConfig.SendOptions.SendContactChange ==
                                    SendOptionsConfig.SendVorgangChangeValues.Ask)
                                {
                                    send = ControlExtension.ShowMsgBox(
                                        "Möchten Sie die zuständige Person über die Änderungen im Kontakt informieren?",
                                        MessageBoxButtons.YesNo,
                                        MessageBoxIcon.Question) == DialogResult.Yes;
                                }

                                if (send)
                                    CreateStatusMailAsyc(contact, options).Wait(20);
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Returns null for MailType None, or when any step throws, after storing the exception
        /// through Save. Otherwise returns the filled MailItem with Importance 1.
        /// </summary>
        [LogMethod]
        public static MailItem CreateStatusMail(this ContactItem contact, MailWorkerItem options, string filter="")
        {
            try
            {
                MailItem.MailType t = options.MailType;
                if (t == MailItem.MailType.None)
                    return null;

                var m = new MailItem
                {
                    To = options.SendTo,
                    Type = t,
                    Importance = 1
                };
                // The {0} placeholder is filled below. If building the link fails, it is filled
                // with an empty string so the body keeps its text without a link.
                m.HtmlBody = "<HTML><BODY><FONT face=Arial size=2>" +
                             "Dies ist eine automatische Nachricht über die Änderung des folgenden Kontaktes:" +
                             "<br><br><br>{0}" +
                             "</FONT></BODY></HTML>";
                try
                {
                    // The link target is "Outlook:" followed by the EntryID, and the link text is
                    // the company and full name.
                    m.HtmlBody =
                        m.HtmlBody.FormatWith("<a href=Outlook:{0}>{1}</a><br><br>".FormatWith(
                            contact.EntryID,
                            contact.GetCompanyAndFullName()));
                }
                catch (Exception ex)
                {
                    m.HtmlBody = m.HtmlBody.FormatWith("");
                }

                // With no responsible user set, this subject is preset, and the IfEmpty calls
                // below keep it. A CONTACT_CHANGED mail for a contact with a blank AdrZustaendig
                // is therefore titled "Kontakt nicht mehr zuständig: [...]". The
                // CONTACT_NO_ZUSTAENDIG, info and default cases overwrite it.
                if (contact.AdrZustaendig.IsEmptyOrWhiteSpace())
                    m.Subject = $"Kontakt nicht mehr zuständig: [{contact.GetCompanyAndFullName()}]";

                switch (t)
                {
                    case MailItem.MailType.CONTACT_NO_ZUSTAENDIG:
                    {
                        m.Subject = $"Kontakt niemand mehr zuständig: [{contact.GetCompanyAndFullName()}]";
                        // For an inactive creator the recipient is cleared and the mail is
                        // returned at once, which also skips the save below.
                        if (Common.MDB.GetUserFromName(contact.OICreator).Inactiv)
                        {
                            m.To = "";
                            return m;
                        }

                        break;
                    }
                    case MailItem.MailType.CONTACT_ADR_CHANGE_NEW_ZUSTAENDIG:
                    {
                        m.Subject = m.Subject.IfEmpty($"Kontakt zuständig: [{contact.GetCompanyAndFullName()}]");
                        break;
                    }
                    case MailItem.MailType.CONTACT_ADR_CHANGE_ALTER_ZUSTAENDIG:
                    {
                        m.Subject = m.Subject.IfEmpty($"Kontakt nicht mehr zuständig: [{contact.GetCompanyAndFullName()}]");
                        break;
                    }
                    case MailItem.MailType.CONTACT_CHANGED:
                    {
                        m.Subject = m.Subject.IfEmpty($"Kontakt aktualisiert: [{contact.GetCompanyAndFullName()}]");
                        break;
                    }
                    case MailItem.MailType.CONTACT_ADR_CHANGED:
                    case MailItem.MailType.CONTACT_CREATED:
                    case MailItem.MailType.CONTACT_INFO_CREATOR:
                    case MailItem.MailType.CONTACT_INFO_ZUSTAENDIG:
                    {
                        m.Subject = $"Kontakt Info: [{contact.GetCompanyAndFullName()}]";
                        break;
                    }
                    default:
                    {
                        m.Subject = contact.GetCompanyAndFullName();
                        break;
                    }
                }

                // The two info types ignore options.SendTo. They take the creator's or responsible
                // user's address and fall back to the raw name when no address is stored.
                switch (t)
                {
                    case MailItem.MailType.CONTACT_INFO_CREATOR:
                    {
                        m.To = Common.MDB.GetUserFromName(contact.OICreator)
                            .EMail.IfEmpty(contact.OICreator); //Formatname
                        break;
                    }
                    case MailItem.MailType.CONTACT_INFO_ZUSTAENDIG:
                    {
                        m.To = Common.MDB.GetUserFromName(contact.AdrZustaendig)
                            .EMail.IfEmpty(contact.AdrZustaendig); //Formatname
                        break;
                    }
                }

                //nur für contact
                if (t == MailItem.MailType.CONTACT_NO_ZUSTAENDIG ||
                    t == MailItem.MailType.CONTACT_ADR_CHANGE_ALTER_ZUSTAENDIG ||
                    t == MailItem.MailType.CONTACT_ADR_CHANGE_NEW_ZUSTAENDIG ||
                    t == MailItem.MailType.CONTACT_CHANGED)
                {
                    // Only the four types that SendStatusMail produces are persisted; info and
                    // other mails are only returned.
                    MailItemController.SaveStatusMail(m);
                }

                return m;
            }
            catch (Exception ex)
            {
                // Exceptions are stored rather than rethrown, so callers receive null.
                ex.Save();
            }

            return null;
        }
        
        
        /// <summary>
        /// Opens an Outlook forward with the contact attached as a vCard and displays it for the
        /// user; the code never sends it. Any exception is shown to the user.
        /// </summary>
        [LogMethod]
        public static void ForwardAsVCard(this ContactItem obj)
        {
            // Declared outside the try so the finally block can release it even when the lookup
            // throws.
            Microsoft.Office.Interop.Outlook.ContactItem c = null;
            try
            {
                c = (Microsoft.Office.Interop.Outlook.ContactItem)(Common.OutlookInstance.Session.GetItemFromID(obj.EntryID, obj.StoreID));

                if (c != null)
                {
                    var m = c.ForwardAsVcard();

                    // A null forward ends the method, and the finally block still runs.
                    if (m == null)
                    { 
                            return;
                            }
                    m.Display();

                }
            }
            catch (Exception ex)
            {
                ex.Show();
            }
            finally
            {
                // Releases the COM reference to the Outlook contact on every path, including after
                // an exception.
                OutlookExtension.ReleaseCom(ref c);
            }
        }
    }
}
