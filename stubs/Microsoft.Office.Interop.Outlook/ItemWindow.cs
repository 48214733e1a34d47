// Stand-in for Outlook's item window (an inspector's window): a plain window showing a displayed item's
// recipients, subject, text and attachments, for an appointment also its place, start and end; what the code
// sets on the item while the window is open shows in it. For a mail not yet sent, "Senden" takes the edited
// fields and sends it (MailItem.Send files it under sent items); for an appointment, "Speichern & schließen"
// takes them and saves it into its folder (the calendar it was made in).
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Microsoft.Office.Interop.Outlook
{
    internal sealed class ItemWindow : Form
    {
        readonly OutlookItem item;
        readonly TextBox to = new TextBox(), cc = new TextBox(), subject = new TextBox(), location = new TextBox();
        readonly DateTimePicker start = Picker(), end = Picker();
        readonly TextBox text = new TextBox { Multiline = true, ScrollBars = ScrollBars.Vertical, Dock = DockStyle.Fill };
        readonly ListBox attachments = new ListBox { Dock = DockStyle.Bottom, Height = 60 };

        static DateTimePicker Picker() => new DateTimePicker { Format = DateTimePickerFormat.Custom, CustomFormat = "dd.MM.yyyy HH:mm" };

        internal ItemWindow(OutlookItem item)
        {
            this.item = item;
            var mail = item as MailItem;
            var appointment = item as AppointmentItem;
            Size = new Size(640, 480);
            var fields = new TableLayoutPanel { Dock = DockStyle.Top, ColumnCount = 2, AutoSize = true };
            fields.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 80));
            fields.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100));
            void Row(string caption, Control box)
            {
                box.Dock = DockStyle.Fill;
                fields.Controls.Add(new Label { Text = caption, AutoSize = true, Anchor = AnchorStyles.Left });
                fields.Controls.Add(box);
            }
            if (mail != null)
            {
                Row("An", to);
                Row("Cc", cc);
            }
            Row("Betreff", subject);
            if (appointment != null)
            {
                Row("Ort", location);
                Row("Beginn", start);
                Row("Ende", end);
            }
            Fill(null);
            item.Changed += Fill;
            FormClosed += (s, e) => item.Changed -= Fill;
            Controls.Add(text);
            Controls.Add(attachments);
            Controls.Add(fields);
            if (mail != null && !mail.Sent)
                AddButton("Senden", () =>
                {
                    mail.To = to.Text;
                    mail.CC = cc.Text;
                    mail.Subject = subject.Text;
                    if (text.Text != item.Body && text.Text != mail.HTMLBody) mail.Body = text.Text;
                    mail.Send();
                });
            if (appointment != null)
                AddButton("Speichern && schließen", () =>
                {
                    appointment.Subject = subject.Text;
                    appointment.Location = location.Text;
                    appointment.Start = start.Value;
                    appointment.End = end.Value;
                    if (text.Text != item.Body) appointment.Body = text.Text;
                    appointment.Save();
                });
        }

        /// <summary>A button on top that takes the edited fields as they stand (before the item's changes show again) and closes the window.</summary>
        void AddButton(string caption, Action take)
        {
            var button = new Button { Text = caption, Dock = DockStyle.Top };
            button.Click += (s, e) =>
            {
                item.Changed -= Fill;
                take();
                Close();
            };
            Controls.Add(button);
        }

        /// <summary>Shows the item's fields as they stand (a property set on the item names itself).</summary>
        void Fill(string name)
        {
            var mail = item as MailItem;
            var appointment = item as AppointmentItem;
            Text = (item.Subject.Length > 0 ? item.Subject : "Unbenannt") + " - " + (mail != null ? "Nachricht" : appointment != null ? "Termin" : "Element");
            if (mail != null)
            {
                to.Text = mail.To;
                cc.Text = mail.CC;
            }
            subject.Text = item.Subject;
            if (appointment != null)
            {
                location.Text = appointment.Location;
                start.Value = appointment.Start;
                end.Value = appointment.End;
            }
            text.Text = item.Body.Length > 0 || mail == null ? item.Body : mail.HTMLBody;
            attachments.Items.Clear();
            attachments.Items.AddRange(item.Attachments.Cast<Attachment>().Select(a => (object)a.FileName).ToArray());
        }
    }

    public abstract partial class OutlookItem
    {
        /// <summary>Raised with a property's name when it is set, for the item's window.</summary>
        internal event ItemEvents_10_PropertyChangeEventHandler Changed { add => PropertyChanged += value; remove => PropertyChanged -= value; }
    }
}
