// Stand-in for Outlook's item window (an inspector's window): a plain window showing a displayed item's
// recipients, subject, text and attachments; for a mail not yet sent, "Senden" takes the edited fields and
// sends it (MailItem.Send files it under sent items).
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Microsoft.Office.Interop.Outlook
{
    internal sealed class ItemWindow : Form
    {
        readonly OutlookItem item;
        readonly TextBox to = new TextBox(), cc = new TextBox(), subject = new TextBox();
        readonly TextBox text = new TextBox { Multiline = true, ScrollBars = ScrollBars.Vertical, Dock = DockStyle.Fill };
        readonly ListBox attachments = new ListBox { Dock = DockStyle.Bottom, Height = 60 };

        internal ItemWindow(OutlookItem item)
        {
            this.item = item;
            var mail = item as MailItem;
            Text = (item.Subject.Length > 0 ? item.Subject : "Unbenannt") + " - " + (mail != null ? "Nachricht" : "Element");
            Size = new Size(640, 480);
            var fields = new TableLayoutPanel { Dock = DockStyle.Top, ColumnCount = 2, AutoSize = true };
            fields.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 80));
            fields.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100));
            void Row(string caption, TextBox box, string value)
            {
                box.Text = value;
                box.Dock = DockStyle.Fill;
                fields.Controls.Add(new Label { Text = caption, AutoSize = true, Anchor = AnchorStyles.Left });
                fields.Controls.Add(box);
            }
            if (mail != null)
            {
                Row("An", to, mail.To);
                Row("Cc", cc, mail.CC);
            }
            Row("Betreff", subject, item.Subject);
            text.Text = item.Body.Length > 0 || mail == null ? item.Body : mail.HTMLBody;
            attachments.Items.AddRange(item.Attachments.Cast<Attachment>().Select(a => (object)a.FileName).ToArray());
            Controls.Add(text);
            Controls.Add(attachments);
            Controls.Add(fields);
            if (mail != null && !mail.Sent)
            {
                var send = new Button { Text = "Senden", Dock = DockStyle.Top };
                send.Click += (s, e) =>
                {
                    mail.To = to.Text;
                    mail.CC = cc.Text;
                    mail.Subject = subject.Text;
                    if (text.Text != item.Body && text.Text != mail.HTMLBody) mail.Body = text.Text;
                    mail.Send();
                    Close();
                };
                Controls.Add(send);
            }
        }
    }
}
