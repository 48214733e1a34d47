/*
 * Adds a ribbon button to the activity editor that opens the mail dialog with the activity's
 * entries and, on OK, has a mail created from the dialog's result.
 */
using System;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    // The activity editor's "E-Mail" button: the mail dialog (MailCreationForm) over the activity's entries;
    // its mail is written by 009's MailSender, as ActivityExtension.CreateMailWithOutIndexDialog writes one.
    public partial class ActivityForm
    {
        internal BarButtonItem BarButtonItemMail;

        /// <summary>
        /// Needs RibbonControl1 and RibbonPageGroupActions to exist, which is why
        /// InitializeComponent calls it after creating them; the item goes into the ribbon's Items,
        /// and a link to it into the group.
        /// </summary>
        private void InitializeMailButton()
        {
            BarButtonItemMail = new BarButtonItem { Caption = "E-Mail" };
            RibbonControl1.Items.Add(BarButtonItemMail);
            RibbonPageGroupActions.ItemLinks.Add(BarButtonItemMail);
            BarButtonItemMail.ItemClick += BarButtonItemMail_ItemClick;
        }

        private void BarButtonItemMail_ItemClick(object sender, ItemClickEventArgs e)
        {
            using (var form = new MailCreationForm())
            {
                // The entries' columns that the dialog shows.
                var view = new GridView();
                foreach (var field in new[] { "Marked", "Direction", "Type", "EntryDate", "Subject", "Text" })
                    view.Columns.AddField(field);
                form.SetMailType(MailItem.MailType.Normal, ActivityItem);
                form.SetGridViewAttachmentsSettings(view, ActivityItem.ActivityEntries);
                // Cancelling sends nothing; the using still disposes the form.
                if (form.ShowDialog(this) != DialogResult.OK)
                    return;
                var item = form.GetMailWorkerItem();
                // The mail's document file names are built from the activity and the current time.
                item.FileNameOptions = Documents.FileNameOptions.Create(ActivityItem, DateTime.Now);
                new MailSender().CreateOlMailItem(item);
            }
        }
    }
}
