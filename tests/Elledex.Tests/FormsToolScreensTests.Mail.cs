using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using DevExpress.Xpo;
using DevExpress.XtraTreeList.Nodes;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Forms;
using Xunit;
using Outlook = Microsoft.Office.Interop.Outlook;

namespace Elledex.Tests
{
    // The mail dialog (MailCreationForm), opened from the activity editor's "E-Mail" button.
    public partial class FormsToolScreensTests
    {
        /// <summary>
        /// Mail templates in the user's Outlook signatures folder, where the dialog reads them once a
        /// process (both tests use the same three).
        /// </summary>
        private static string[] SignatureFiles()
        {
            var names = new[] { "Erste.htm", "Zweite.htm", "Dritte.htm" };
            var folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Microsoft", "Signatures");
            Directory.CreateDirectory(folder);
            return names.Select(n => { var path = Path.Combine(folder, n); File.WriteAllText(path, "<p>" + n + "</p>"); return path; }).ToArray();
        }

        private static TreeListNode SignatureNode(MailCreationForm dialog, string path) =>
            dialog.TreeListSignatures.Nodes.First(n => (string)n.GetValue("Path") == path);

        /// <summary>The activity's mail dialog, shown: its attachments listed, its events wired (Outlook started, as 008 starts it).</summary>
        private MailCreationForm OpenMailDialog(ActivityForm activity)
        {
            Core.Common.StartOutlook();
            UiThread.Post(() => activity.BarButtonItemMail.PerformClick());
            var dialog = UiThread.Open<MailCreationForm>();
            UiThread.Until(() => Private<bool>(dialog, "flagShown") ? "" : null);
            return dialog;
        }

        [Fact]
        public void MailFromTheActivityTakesTheListedAttachmentsTemplatesAndOptions()
        {
            var templates = SignatureFiles();
            var offer = Path.Combine(_dir, "Angebot.pdf");
            File.WriteAllText(offer, "%PDF-1.4 Angebot");
            var note = Path.Combine(_dir, "Notiz.txt");
            File.WriteAllText(note, "Rückruf am Montag");
            try
            {
                var activity = NewSavedActivity("Angebot Muster GmbH");
                // The activity's distribution category and two contacts of it in the index.
                using (var uow = new UnitOfWork())
                {
                    new XPOContact(uow) { LastName = "Vertrieb", Email1Address = "vertrieb-info@muster.de", Categories = "Kunde" };
                    new XPOContact(uow) { LastName = "Info", Email1Address = "info@muster.de", Categories = "Lieferant, Kunde" };
                    uow.CommitChanges();
                }
                UiThread.Run(() =>
                {
                    activity.ActivityItem.VerteilerCategories = "Kunde";
                    activity.AddDocumentToActivities(offer, false, "Angebot");
                    activity.AddDocumentToActivities(note, false, "Notiz");
                    activity.AddDocumentToActivities(Path.Combine(_dir, "fehlt.docx"), false, "Entwurf");
                });
                var dialog = OpenMailDialog(activity);
                // Only the entries whose file is there are listed; the one the user moves to shows in the preview.
                var previewed = UiThread.Run(() =>
                {
                    Assert.Equal(new[] { offer, note }, Enumerable.Range(0, dialog.GridViewAttachments.RowCount).Select(i => ((ActivityEntry)dialog.GridViewAttachments.GetRow(i)).FilePath).OrderBy(p => p));
                    dialog.GridViewAttachments.FocusedRowHandle = 1;
                    return ((ActivityEntry)dialog.GridViewAttachments.GetRow(1)).FilePath;
                });
                UiThread.Until(() => dialog.PreviewControl1.Tag as string == previewed ? "" : null);
                var item = UiThread.Run(() =>
                {
                    SignatureNode(dialog, templates[0]).Checked = true;
                    dialog.BarCheckItemMailSendOptionsReadReceiptRequested.Checked = true;
                    dialog.BarCheckItemMailSendOptionsVerteilerExtern.Checked = true;
                    dialog.BarButtonItemAddAttachmentSelectionNormal.PerformClick();
                    var worker = dialog.GetMailWorkerItem();
                    // A double click on a template (the list's caption: it makes the mail at once) adds it last.
                    dialog.TreeListSignatures.FocusedNode = SignatureNode(dialog, templates[1]);
                    typeof(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(dialog.TreeListSignatures, new object[] { EventArgs.Empty });
                    return worker;
                });
                // The mail, shown for the user to write (the window the Outlook stand-in lists): the attachments,
                // both templates in their order, the read receipt, each contact of the category in copy.
                var mail = UiThread.Until(() => new Outlook.Application().Inspectors.Cast<Outlook.Inspector>().Select(i => i.CurrentItem as Outlook.MailItem)
                    .LastOrDefault(m => m != null && m.HTMLBody.Contains("Erste.htm")));
                UiThread.NoDialog();
                Assert.True(UiThread.Run(() => dialog.IsDisposed));
                Assert.Equal(new[] { "Angebot.pdf", "Notiz.txt" }, mail.Attachments.Cast<Outlook.Attachment>().Select(a => a.FileName).OrderBy(n => n));
                Assert.True(mail.HTMLBody.IndexOf("Erste.htm") < mail.HTMLBody.IndexOf("Zweite.htm"), mail.HTMLBody);
                Assert.DoesNotContain("Dritte.htm", mail.HTMLBody);
                Assert.True(mail.ReadReceiptRequested);
                Assert.Equal("vertrieb-info@muster.de;info@muster.de", mail.CC);
                Assert.Same(activity.ActivityItem, item.Activity);
            }
            finally
            {
                templates.ToList().ForEach(File.Delete);
            }
        }

        [Fact]
        public void ForwardOfAMailFromTheActivityGreetsFormally()
        {
            // As the program starts: the user in the master data, the trial's licence checked.
            Core.Common.MDB.Users.Add(new MasterData.User { Name = Core.Common.Benutzer });
            Assert.True(LicenceInfo.GetLicenceInfo().Check(false));
            var activity = NewSavedActivity("Anfrage Muster GmbH");
            // A mail the contact sent, as a message file; forwarded from the activity, whose contact has a personal greeting.
            var received = Path.Combine(_dir, "Anfrage.msg");
            File.WriteAllText(received, "<item kind=\"0\"><prop name=\"Subject\" type=\"String\">Anfrage</prop><prop name=\"SenderEmailAddress\" type=\"String\">hans@muster.de</prop><prop name=\"Sent\" type=\"Boolean\">True</prop></item>");
            var item = UiThread.Run(() =>
            {
                activity.ActivityItem.ContactItem = new ContactItem { LastName = "Muster", Email1Address = "hans@muster.de", LetterTitle = "Sehr geehrter Herr Muster" };
                return new MailWorkerItem { MailType = MailItem.MailType.Normal, Activity = activity.ActivityItem, SetLetterTitle = true, ReplyMailPath = received, ReplyOption = MailReplyOption.Forward };
            });
            Core.Common.StartOutlook();
            UiThread.Run(() => new MailSender().CreateOlMailItem(item));
            var mail = new Outlook.Application().Inspectors.Cast<Outlook.Inspector>().Select(i => i.CurrentItem as Outlook.MailItem).Last(m => m != null && m.Subject == "WG: Anfrage");
            // To no one yet, it greets formally.
            Assert.Equal("", mail.To);
            Assert.Contains("Sehr geehrte Damen und Herren,", mail.HTMLBody);
        }

        [Fact]
        public void TemplatesAreReorderedAndAnAttachmentIsAddedOnce()
        {
            var templates = SignatureFiles();
            var offer = Path.Combine(_dir, "Angebot.pdf");
            File.WriteAllText(offer, "%PDF-1.4 Angebot");
            try
            {
                var activity = NewSavedActivity("Angebot Muster GmbH");
                UiThread.Run(() => activity.AddDocumentToActivities(offer, false));
                var dialog = OpenMailDialog(activity);
                var item = UiThread.Run(() =>
                {
                    templates.ToList().ForEach(t => SignatureNode(dialog, t).Checked = true);
                    var order = dialog.TreeListSelection;
                    // Dritte goes up, then Erste down: Dritte, Erste, Zweite; the first can't go up, the last can't go down.
                    order.FocusedNode = order.Nodes[2];
                    dialog.BarButtonItemMoveUp.PerformClick();
                    order.FocusedNode = order.Nodes[0];
                    dialog.BarButtonItemMoveDown.PerformClick();
                    order.FocusedNode = order.Nodes[0];
                    dialog.BarButtonItemMoveUp.PerformClick();
                    order.FocusedNode = order.Nodes[2];
                    dialog.BarButtonItemMoveDown.PerformClick();
                    // Removed from the order, it is unticked in the templates as well.
                    order.FocusedNode = order.Nodes[1];
                    dialog.BarButtonItemRemove.PerformClick();
                    Assert.False(SignatureNode(dialog, templates[0]).Checked);
                    dialog.BarButtonItemAddAttachmentSelectionPDF.PerformClick();
                    dialog.BarButtonItemAddAttachmentSelectionPDF.PerformClick();
                    dialog.BarButtonItemAddAttachmentSelectionNormal.PerformClick();
                    var worker = dialog.GetMailWorkerItem();
                    dialog.BarButtonItemCreateNewMail.PerformClick();
                    return worker;
                });
                UiThread.NoDialog();
                Assert.Equal(new[] { templates[2], templates[1] }, item.Signatures);
                Assert.Equal(new[] { (offer, ActivityEntry.AttachmentType.PDF), (offer, ActivityEntry.AttachmentType.Original) }, item.Attachments);
                // A file that already is a PDF goes as it is, and stays where it is.
                Assert.True(File.Exists(offer));
            }
            finally
            {
                templates.ToList().ForEach(File.Delete);
            }
        }
    }
}
