using System.Drawing;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public static partial class FormSettingsExtensions
    {
        private static Form notification;

        /// <summary>
        /// A short note at the bottom right of the screen that closes by itself after the given time and
        /// waits for nothing (the form may be closing); a newer note takes the place of the one still shown.
        /// </summary>
        public static Form LuzNotification(this Form form, string text, Image image, string caption, int milliseconds)
        {
            notification?.Close();
            var note = new Form
            {
                FormBorderStyle = FormBorderStyle.FixedToolWindow, ShowInTaskbar = false, TopMost = true, StartPosition = FormStartPosition.Manual,
                Text = caption.Length > 0 ? caption : "Outlook Elledex", Size = new Size(420, 90),
            };
            note.Controls.Add(new Label { Text = text, Dock = DockStyle.Fill, Padding = new Padding(6), Image = image, ImageAlign = ContentAlignment.MiddleLeft });
            var area = Screen.FromControl(form).WorkingArea;
            note.Location = new Point(area.Right - note.Width - 8, area.Bottom - note.Height - 8);
            var timer = new Timer { Interval = milliseconds };
            timer.Tick += (s, e) => note.Close();
            note.FormClosed += (s, e) =>
            {
                timer.Dispose();
                if (notification == note) notification = null;
            };
            notification = note;
            note.Show();
            timer.Start();
            return note;
        }

        /// <summary>The notes' picture: none (the art is missing).</summary>
        private static Image GetNotificationImage() => null;
    }
}
