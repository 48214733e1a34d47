/*
 * Gives callers the form's mail worker item and the attachments marked to be sent, and keeps the
 * "set letter title" ribbon check between sessions in a form-settings file. Attachments come from
 * the attachment grid's rows and their versions. The check is read from the settings file, or from
 * the configuration when there is no file, and written back to the same path.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using DevExpress.XtraBars.Ribbon;
using Elledex.Core;
using static Elledex.Core.Common;
using PGK.Extensions;

namespace Elledex.Forms
{
    public partial class MailCreationForm : RibbonForm
    {
        public Elledex.Core.MailWorkerItem GetMailWorkerItem()
        {
            return mailWorkerItem;
        }

        private ICollection<(string filename, Elledex.Core.Items.ActivityEntry.AttachmentType type)> GetAttachments()
        {
            // Ends any open cell edit so that a SendAsAttachment tick still being edited reaches
            // the data source before it is read.
            GridViewAttachments.CloseEditor();
            ValidateChildren();
            var x = ((Elledex.Core.Items.ActivityEntry[])GridControlAttachments.DataSource).Where(o => o.SendAsAttachment).Select(o => (o.FilePath, Elledex.Core.Items.ActivityEntry.AttachmentType.Attachment), true).ToList();
            // Versions of each row are searched as well, so a marked older version is sent even
            // when its parent row is not marked.
            var y = ((Elledex.Core.Items.ActivityEntry[])GridControlAttachments.DataSource).SelectMany(o => o.Versions).OfType<Elledex.Core.Items.ActivityEntry>().Where(o => o.SendAsAttachment).Select(o => (o.FilePath, Elledex.Core.Items.ActivityEntry.AttachmentType.Attachment), true).ToList();
            List<(string filename, Elledex.Core.Items.ActivityEntry.AttachmentType type)> attachments = x.Merge(y);
            if (attachments.Any(o => o.type == Elledex.Core.Items.ActivityEntry.AttachmentType.Folder))
            {
                this.ShowMsgBox("Ausgewählte Ordner werden übersprungen!");
            }

            // Only entries typed Attachment or Email are returned.
            attachments.RemoveAll(o => o.type != Elledex.Core.Items.ActivityEntry.AttachmentType.Attachment && o.type != Elledex.Core.Items.ActivityEntry.AttachmentType.Email);
            return attachments;
        }

        private void LoadSetLetterTitle()
        {
            try
            {
                var path = System.IO.Path.Combine(FormSettingsExtensions.GetFormSettingsFolderPath(false), SetLetterTitleXml);
                if (!System.IO.File.Exists(path))
                {
                    // With no saved file yet, the check is ticked unless DisableAutoMailTitle is
                    // set.
                    BarCheckItemMailSendOptionsSetLetterTitle.Checked = !Elledex.Core.Common.OIConfig.DisableAutoMailTitle;
                }
                else
                {
                    var setLetterTitle = BarCheckItemMailSendOptionsSetLetterTitle.Checked;
                    // The current state goes in by ref, and whatever LoadFromFile leaves in it
                    // becomes the new state.
                    Elledex.Core.SerializationExtension.LoadFromFile(ref setLetterTitle, path);

                    BarCheckItemMailSendOptionsSetLetterTitle.Checked = setLetterTitle;
                }
            }
            catch (Exception ex)
            {
                ex.Save("");
            }
        }
        private void SaveSetLetterTitle()
        {
            try
            {
                // Writes to the path LoadSetLetterTitle reads, so the next opening of the form
                // restores this state.
                BarCheckItemMailSendOptionsSetLetterTitle.Checked.SaveToFile(System.IO.Path.Combine(FormSettingsExtensions.GetFormSettingsFolderPath(false), SetLetterTitleXml));
            }
            catch (Exception ex)
            {
                ex.Save("");
            }
        }
    }
}
