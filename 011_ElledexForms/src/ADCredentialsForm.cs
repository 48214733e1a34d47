/*
 * A fixed-size dialog that asks for a domain, user name and password, prefilled from the
 * credentials given, and hands back what was typed as new credentials; the caller reads
 * Credentials after ShowDialog and checks whether it returned OK.
 */
using System.Net;
using System.Windows.Forms;

namespace Elledex.Forms
{
    /// <summary>The login for the Active Directory: domain, user name and password, OK or cancel.</summary>
    public class ADCredentialsForm : DevExpress.XtraEditors.XtraForm
    {
        private readonly TextBox TextBoxDomain = new TextBox { Dock = DockStyle.Top };
        private readonly TextBox TextBoxUserName = new TextBox { Dock = DockStyle.Top };
        private readonly TextBox TextBoxPassword = new TextBox { Dock = DockStyle.Top, UseSystemPasswordChar = true };

        public ADCredentialsForm(NetworkCredential credentials)
        {
            Text = "Anmeldung am Active Directory";
            StartPosition = FormStartPosition.CenterParent;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MinimizeBox = MaximizeBox = false;
            ClientSize = new System.Drawing.Size(320, 170);
            // Both buttons close the dialog with their DialogResult, and AcceptButton and
            // CancelButton tie them to Enter and Esc.
            var ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Dock = DockStyle.Bottom };
            var cancel = new Button { Text = "Abbrechen", DialogResult = DialogResult.Cancel, Dock = DockStyle.Bottom };
            AcceptButton = ok;
            CancelButton = cancel;
            // Docked top controls stack in reverse order of adding.
            Controls.AddRange(new Control[] { TextBoxPassword, new Label { Text = "Kennwort:", Dock = DockStyle.Top },
                TextBoxUserName, new Label { Text = "Benutzer:", Dock = DockStyle.Top },
                TextBoxDomain, new Label { Text = "Domäne:", Dock = DockStyle.Top }, ok, cancel });
            // A null credentials object leaves all three boxes empty.
            TextBoxDomain.Text = credentials?.Domain ?? "";
            TextBoxUserName.Text = credentials?.UserName ?? "";
            TextBoxPassword.Text = credentials?.Password ?? "";
        }

        /// <summary>The credentials as entered.</summary>
        public NetworkCredential Credentials => new NetworkCredential(TextBoxUserName.Text, TextBoxPassword.Text, TextBoxDomain.Text);
    }
}
