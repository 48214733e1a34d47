/*
 * Builds an Outlook appointment from an activity or a contact and fills its body according to the
 * appointment type. The activity overload stores the activity in a field and then calls the
 * contact overload, which picks the contact, creates the item and adds its details. A status-mail
 * type inserts an HTML status report into the appointment's Word body through a temporary file.
 * Meeting types borrow a draft mail for template properties and, when an add-in's ProgId contains
 * "TeamsAddin", for the generated meeting block, then paste that text at the top of the
 * appointment. Every type then goes through the shared attachment list, the subject rules and the
 * final display.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Clipboard = System.Windows.Forms.Clipboard;
using DataFormats = System.Windows.Forms.DataFormats;
using File = System.IO.File;
using Path = System.IO.Path;

namespace Elledex.Core
{
    public partial class AppointmentController
    {
        /// <summary>
        /// Entry point when an activity is known: the activity must be stored in the field first,
        /// because the other overload reads it for the contact fallback, the property list and the
        /// subject.
        /// </summary>
        public void CreateAppointment(Items.ActivityItem activity,
            Items.ContactItem contact = null, bool addContactBodyToAppointment = false,
            AppointmentController.AppointmentTyp appointmentTyp = AppointmentController.AppointmentTyp.Normal,
            string statusMailFilter = "", bool locationIsOnline = false)
        {
            this.activity = activity;
            this.CreateAppointment(contact, addContactBodyToAppointment, appointmentTyp, statusMailFilter,
                locationIsOnline);
        }

        public void CreateAppointment(Items.ContactItem contact, bool addContactBodyToAppointment = false,
            AppointmentController.AppointmentTyp appointmentTyp = AppointmentController.AppointmentTyp.Normal,
            string statusMailFilter = "", bool locationIsOnline = false)
        {
            // With no contact given, the activity's contact is used, so this path needs the
            // activity field to be set.
            if (contact.IsNull())
            {
                contact = activity.ContactItem;
            }

            try
            {
                // A null item from CreateOlAppointmentItem skips all further steps without an
                // error.
                olAppointmentItem = CreateOlAppointmentItem(false);
                
                if (!olAppointmentItem.IsNull())
                {
                    // The fourth argument is true for every type except Normal, and the fifth is
                    // true only for Meeting and MeetingOnline.
                    AddDetailsAppointment(contact, "Termin erstellt aus", addContactBodyToAppointment,
                        appointmentTyp != AppointmentController.AppointmentTyp.Normal,
                        appointmentTyp.EqualsAny(AppointmentController.AppointmentTyp.Meeting,
                            AppointmentController.AppointmentTyp.MeetingOnline));
                    // Declared outside the try so that the catch can release the Word document if
                    // inserting the report fails.
                    Microsoft.Office.Interop.Word.Document wordDocument = null;
                    
                    if (appointmentTyp == AppointmentController.AppointmentTyp.Statusmail)
                    {
                        try
                        {
                            Items.MailItem statusMail = new Items.MailItem();
                            // StatusMail-Termin.repx replaces the default report whenever it
                            // exists in LocalReportsPath; the existence of the default file is not
                            // checked.
                            string reportPath = Path.Combine(Common.LocalReportsPath, "StatusMail-OhneIcons.repx");
                            if (File.Exists(Path.Combine(Common.LocalReportsPath, "StatusMail-Termin.repx")))
                            {
                                reportPath = Path.Combine(Common.LocalReportsPath, "StatusMail-Termin.repx");
                            }

                            // statusMail is passed by ref and filled by the call; its attachments
                            // are read on the next line.
                            string htmlContent =
                                activity.GetStatusReportAsHTMLString(ref statusMail, null, statusMailFilter,
                                    reportPath);
                            statusMail.Attachments.ForEach(attAnlage => OIHelper.attList.Add(attAnlage));
                            wordDocument = (Microsoft.Office.Interop.Word.Document)olAppointmentItem.GetInspector
                                .WordEditor;

                            // The name contains the current short time with the colons removed, so
                            // a time of 14:05 gives "TempFile1405.html".
                            var tempName =
                                Documents.GetTempFileName(
                                    string.Format("TempFile{0}.html",
                                        DateAndTime.Now.ToShortTimeString().Replace(":", "")), false);
                            File.WriteAllText(tempName, htmlContent,
                                System.Text.Encoding.UTF8);

                            // Each call inserts an empty paragraph at the start of the body, so
                            // three calls leave three new paragraphs above the existing text.
                            wordDocument.Range(Missing.Value, Missing.Value).InsertParagraphBefore();
                            wordDocument.Range(Missing.Value, Missing.Value).InsertParagraphBefore();
                            wordDocument.Range(Missing.Value, Missing.Value).InsertParagraphBefore();

                            // Inserting at the third new paragraph leaves two empty paragraphs
                            // above the report.
                            wordDocument.Paragraphs[3].Range.InsertFile(tempName, Missing.Value,
                                Missing.Value, Missing.Value, false);
                            // A failed delete is ignored so that a file still held open does not
                            // turn a finished insertion into an error.
                            try
                            {
                                File.Delete(tempName);
                            }
                            catch (Exception)
                            {
                            }
                        }
                        catch (Exception ex)
                        {
                            object comObject = wordDocument;
                            OutlookExtension.ReleaseComObject(ref comObject);
                            ex.SaveIfDebugmodus("");
                        }
                    }
                    else if (appointmentTyp.EqualsAny(AppointmentController.AppointmentTyp.Meeting,
                                 AppointmentController.AppointmentTyp.MeetingOnline))
                    {
                        // These four COM references are declared outside the try so that the
                        // finally can release whichever of them were assigned.
                        Microsoft.Office.Interop.Outlook.Folder folder = null;
                        Microsoft.Office.Interop.Outlook.MailItem oMailitem = null;
                        Microsoft.Office.Interop.Word.Document wordDocumentTemplateEmail = null;
                        Microsoft.Office.Interop.Word.Document wordDocumentOutlookAppointment = null;
                        try
                        {
                            Microsoft.Office.Interop.Outlook.Application application =
                                Common.OutlookInstance;
                            Microsoft.Office.Interop.Outlook._NameSpace session = application.Session;
                            folder =
                                (Microsoft.Office.Interop.Outlook.Folder)session.DefaultStore
                                    .GetDefaultFolder(
                                        Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderDrafts);
                            oMailitem =
                                (Microsoft.Office.Interop.Outlook.MailItem)folder.Items.Add(Missing.Value);
                            oMailitem.Display(Missing.Value);
                            // The property list comes from the activity when there is one,
                            // otherwise from the contact; with neither, null is passed on.
                            Dictionary<string, object> dict = null;
                            if (activity.IsNotNull())
                            {
                                dict = Documents.CreateDocumentPropList(activity, null, "");
                            }
                            else if (contact.IsNotNull())
                            {
                                dict = Documents.CreateDocumentPropList(contact, null, "");
                            }

                            MailItemController.SetMailTempleteProperties(oMailitem, dict);

                            // The generic salutation stays unless a contact exists and neither the
                            // internal nor the external distribution list applies; a list applies
                            // when its config switch is on, an activity exists and its string or
                            // addresses are not blank.
                            var letterTitle = "Sehr geehrte Damen und Herren";
                            if (contact.IsNotNull())
                            {
                                // A contact without an activity has no distribution list, so it
                                // keeps the personal salutation.
                                if (!Common.OIConfig.Termin.AddVerteilerIntern || activity.IsNull() ||
                                    !activity.VerteilerInternString.IsNotEmptyOrWhiteSpace())
                                {
                                    if (!Common.OIConfig.Termin.AddVerteilerExtern || activity.IsNull() ||
                                        !activity.GetVerteilerEmailAddresses(Common.OIConfig.SendMailEmail1)
                                            .IsNotEmptyOrWhiteSpace())
                                    {
                                        letterTitle = contact.LetterTitle;
                                    }
                                }
                            }

                            wordDocumentTemplateEmail =
                                oMailitem.GetWordDocumentBody();

                            // Meeting status is set before the item is shown, and again after the
                            // template mail has been discarded.
                            olAppointmentItem.MeetingStatus =
                                Microsoft.Office.Interop.Outlook.OlMeetingStatus.olMeeting;
                            olAppointmentItem.Display(Missing.Value);

                            var inNewMail = false;
                            IEnumerator enumerator = null;
                            try
                            {
                                // The search ends at the first add-in whose ProgId contains
                                // "TeamsAddin" and which is connected; the finally disposes the
                                // enumerator if it supports IDisposable.
                                enumerator = Common.OutlookInstance.COMAddIns.GetEnumerator();
                                while (enumerator.MoveNext())
                                {
                                    var current =
                                        (Microsoft.Office.Core.COMAddIn)enumerator.Current;
                                    if (!current.ProgId.Contains("TeamsAddin") || !current.Connect)
                                    {
                                        continue;
                                    }

                                    inNewMail = true;
                                    break;
                                }
                            }
                            finally
                            {
                                (enumerator as IDisposable)?.Dispose();
                            }

                            if (inNewMail)
                            {
                                int num = 0;
                                // Polls the appointment body for the meeting text: the check runs
                                // before each sleep, so it waits at most 16 times 200 ms, about
                                // 3.2 seconds, and the loop ends at num 16.
                                while (!olAppointmentItem.Body.Contains("Microsoft Teams-Besprechung"))
                                {
                                    if (num > 15)
                                    {
                                        break;
                                    }

                                    Thread.Sleep(200);
                                    checked
                                    {
                                        num++;
                                    }
                                }

                                // Only when the text has appeared is the appointment's RTF body
                                // carried through the clipboard into the template mail.
                                if (olAppointmentItem.Body.Contains("Microsoft Teams-Besprechung"))
                                {
                                    IDataObject dataObject = new DataObject();
                                    object data = dataObject.GetData(DataFormats.Rtf);
                                    // RTFBody is a byte array; it is decoded with Encoding.Default
                                    // to a string, because the RTF clipboard format takes text.
                                    dataObject.SetData(DataFormats.Rtf,
                                        Encoding.Default.GetString((byte[])olAppointmentItem.RTFBody));
                                    Clipboard.SetDataObject(dataObject);

                                    // A new empty paragraph at the start keeps the pasted meeting
                                    // block apart from the template text that follows.
                                    wordDocumentTemplateEmail.Range(Missing.Value, Missing.Value)
                                        .InsertParagraphBefore();
                                    wordDocumentTemplateEmail.Paragraphs.First.Range.PasteAndFormat(Microsoft.Office
                                        .Interop.Word.WdRecoveryType.wdFormatSurroundingFormattingWithEmphasis);
                                    dataObject.SetData(DataFormats.Rtf, data);
                                }
                            }

                            // Word's Selection belongs to the active window, so each document is
                            // activated before its selection is used.
                            wordDocumentOutlookAppointment =
                                olAppointmentItem.GetWordDocumentBody();
                            wordDocumentTemplateEmail.Activate();
                            wordDocumentTemplateEmail.Application.Selection.WholeStory();
                            wordDocumentTemplateEmail.Application.Selection.Copy();
                            wordDocumentOutlookAppointment.Activate();
                            // Collapsing the selection to position 0 makes the paste land before
                            // the appointment's existing body.
                            wordDocumentOutlookAppointment.Application.Selection.Start = 0;
                            wordDocumentOutlookAppointment.Application.Selection.End = 0;
                            wordDocumentOutlookAppointment.Application.Selection.PasteAndFormat(Microsoft.Office
                                .Interop.Word.WdRecoveryType.wdFormatOriginalFormatting);

                            // For example, a title "Sehr geehrte Damen und Herren" becomes that
                            // title, a comma and two line breaks, inserted at the very start of
                            // the body.
                            var letterText = string.Format("{0},{1}", letterTitle, "\r\n".Repeat(2));
                            wordDocumentOutlookAppointment.Range(Missing.Value, Missing.Value)
                                .InsertBefore(letterText);
                            // The collapsed range one position before the end of the inserted
                            // salutation places the cursor there.
                            wordDocumentOutlookAppointment.Range(letterText.Length - 1, letterText.Length - 1)
                                .Select();
                            oMailitem.Close(Microsoft.Office.Interop.Outlook.OlInspectorClose.olDiscard);
                            olAppointmentItem.MeetingStatus =
                                Microsoft.Office.Interop.Outlook.OlMeetingStatus.olMeeting;
                        }
                        catch (Exception ex)
                        {
                            // Errors in the meeting branch are only saved in debug mode, so the
                            // method still goes on to attachments, subject and display.
                            ex.SaveIfDebugmodus("");
                        }
                        finally
                        {
                            // The single object variable is reused so that each reference can be
                            // passed by ref to ReleaseComObject in turn.
                            object comObject = wordDocumentTemplateEmail;
                            OutlookExtension.ReleaseComObject(ref comObject);
                            comObject = wordDocumentOutlookAppointment;
                            OutlookExtension.ReleaseComObject(ref comObject);
                            comObject = oMailitem;
                            OutlookExtension.ReleaseComObject(ref comObject);
                            comObject = folder;
                            OutlookExtension.ReleaseComObject(ref comObject);
                        }
                    }

                    if (appointmentTyp == AppointmentController.AppointmentTyp.MeetingOnline)
                    {
                        olAppointmentItem.Location = "Online";
                    }

                    // The list is cleared after adding its files, so they are not attached again
                    // to the next appointment built from the same list.
                    OIHelper.attList.ForEach(path => olAppointmentItem.Attachments.Add(path));
                    OIHelper.attList.Clear();

                    olAppointmentItem.Display(Missing.Value);
                    // The inspector of the shown item is kept in a field of the controller.
                    inspector = olAppointmentItem.GetInspector;

                    if (appointmentTyp.EqualsAny(AppointmentController.AppointmentTyp.Meeting,
                            AppointmentController.AppointmentTyp.MeetingOnline))
                    {
                        // Meetings take the activity subject, or without an activity the contact's
                        // company and full name.
                        olAppointmentItem.Subject = activity.IsNull()
                            ? contact.GetCompanyAndFullName()
                            : activity.Subject;
                    }
                    else if (activity.IsNull())
                    {
                        // Without an activity the subject is the user's short sign in brackets
                        // before the contact name, for example "[AB]: Company Name".
                        olAppointmentItem.Subject =
                            string.Format("[{0}]: {1}", Common.BenutzerAbs.ShortSign,
                                contact.GetCompanyAndFullName());
                    }
                    else
                    {
                        this.SetSubjectFromActivity(contact);
                    }

                    // This step runs only when the licence name matches the literal by
                    // ContainsEquivalenceTo and an activity exists.
                    if (Common.OIConfig.LizenzName.ContainsEquivalenceTo("MUSTERKUNDE") && activity.IsNotNull())
                    {
                        var kw = Convert.ToString(activity.GetUserpropertyValueByName("UPKWPNR"));
                        // The property value is put in front only if it is not blank and not
                        // already in the subject, so a value X gives "X | subject".
                        if (kw.IsNotEmptyOrWhiteSpace() && !olAppointmentItem.Subject.Contains(kw))
                        {
                            olAppointmentItem.Subject = kw + " | " + olAppointmentItem.Subject;
                        }
                    }

                    Common.SetOutlookApplicationFocus();
                }
            }
            catch (Exception ex)
            {
                ex.Show("");
            }
        }
    }
}
