/*
 * Fills the shared mailWorkerItem from the ribbon check items, the attachment grid and the
 * templates, then closes the form. The send button reads the MailType and Activity that
 * SetMailType stores, and any exception is shown instead of being thrown.
 */
using System;
using System.Diagnostics;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using DevExpress.Utils.Helpers;
using DevExpress.XtraBars.Ribbon;
using Elledex.Core;
using Elledex.Core.Items;
using PGK.Extensions;
using PostSharp.Patterns.Diagnostics;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;

namespace Elledex.Forms
{
    public partial class MailCreationForm
    {
        /// <summary>
        /// Adds each grid row's file path with the given type and skips a path that is already
        /// listed with that same type. The same path can still appear under another type. All rows
        /// are selected only so they can be listed, and the user's own selection is lost
        /// afterwards.
        /// </summary>
        private void BarButtonItemAddAttachmentSelection(ActivityEntry.AttachmentType typ)
        {
            GridViewAttachments.SelectAll();
            GridViewAttachments.GetSelectedRows().ForEach(i =>
            {
                var row = (ActivityEntry)GridViewAttachments.GetRow(i);
                {
                    var val = row.FilePath;
                    // This return leaves only the lambda for this row, so it acts like continue.
                    if (mailWorkerItem.Attachments.Any(va => va.Value == typ && va.Path == val))
                        return;

                    mailWorkerItem.Attachments.Add((val, typ));
                }
            });
            GridViewAttachments.ClearSelection();
        }

        private void BarButtonItemMailSendCancel_ItemClick(object sender, ItemClickEventArgs e)
        {
            Close();
        }

        private void BarButtonItemCreateNewMail_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                var item = mailWorkerItem;
                item.ReadReceiptRequested = BarCheckItemMailSendOptionsReadReceiptRequested.Checked;
                item.SendContact = BarCheckItemMailSendOptionsSendContact.Checked;
                // The BCC option also counts as external distribution.
                item.SendVerteilerExtern = BarCheckItemMailSendOptionsVerteilerExtern.Checked || BarCheckItemMailSendOptionsVerteilerExternBCC.Checked;
                item.SendVerteilerIntern = BarCheckItemMailSendOptionsVerteilerIntern.Checked;
                // A mail type whose name contains "BCC" makes the mail anonymous even if the
                // option is unchecked.
                item.SendVerteilerAnonym = BarCheckItemMailSendOptionsVerteilerExternBCC.Checked || item.MailType.ToString().Contains("BCC");
                // This matches by name substring, so any type whose name contains
                // Response_SentInfo's name also gets the activity's categories.
                if (item.MailType.ToString().Contains(MailItem.MailType.Response_SentInfo.ToString()) || item.SendVerteilerExtern)
                {
                    item.Categories = item.Activity.VerteilerCategories;
                }

                item.Attachments.AddRangeUnique(GetAttachments());
                item.Signatures.AddRangeUnique(templates.Select(co => co.Path));
                item.SetLetterTitle = BarCheckItemMailSendOptionsSetLetterTitle.Checked;
                // OK is reached only if every step above succeeded.
                this.DialogResult = DialogResult.OK;
            }
            catch (Exception exception)
            {
                exception.Show();
            }
            finally
            {
                // Runs even after an exception; only a fully filled item returns OK, so the caller
                // makes no mail from a partly filled one.
                Close();
            }
        }

        public void SetMailType(MailItem.MailType mailType, ActivityItem item)
        {
            try
            {
                mailWorkerItem.MailType = mailType;
                mailWorkerItem.Activity = item;
                // For these types, the external distribution options cannot be changed, because
                // they are disabled.
                if (mailType.ToString().Contains(MailItem.MailType.Response_SentInfo.ToString()))
                {
                    BarCheckItemMailSendOptionsVerteilerExtern.Enabled = false;
                    BarCheckItemMailSendOptionsVerteilerExternBCC.Enabled = false;
                }
            }
            catch (Exception exception)
            {
                exception.Show();
            }
        }
    }
}
