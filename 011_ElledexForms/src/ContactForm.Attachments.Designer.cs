using Elledex.Core;
using PGK.Extensions;
using System;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraLayout;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    public partial class ContactForm : global::DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
    {
        private void ImageListBoxControlAttachments_DoubleClick(object sender, System.EventArgs e)
        {
            try
            {
                Elledex.Core.OutlookHelper.OutlookController.OpenAttachmentFromOlItem(ContactItem.EntryID, Conversions.ToString(ImageListBoxControlAttachments.SelectedValue));
            }
            catch (System.Exception ex)
            {
                Elledex.Core.Common.ShowError(ex, true, "");
            }
        }

        private void LadeAttachments()
        {
            try
            {
                if (IsCustomized == false)
                {
                    if (!ElledexItemFormLayoutControl.Items.Contains((BaseLayoutItem)LayoutControlItemAttachments))
                        LayoutControlGroupBody.Add((BaseLayoutItem)LayoutControlItemAttachments);
                    if (ContactItem.AttachmentsList.Count == 0)
                    {
                        LayoutControlItemAttachments.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
                        LayoutControlItemBody.Update();
                    }
                    else
                    {
                        int i = 1;
                        LayoutControlItemAttachments.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always;
                        foreach (string attachment in ContactItem.AttachmentsList)
                        {
                            System.Windows.Forms.Application.DoEvents();
                            try
                            {
                                using (var icon = Elledex.Core.FileExtensions.GetIconForExtension(System.IO.Path.GetExtension(attachment), Elledex.Core.FileExtensions.ShellIconSize.ExtraLargeIcon))
                                {
                                    if (icon.IsNotNull())
                                    {
                                        ImageCollectionAttachments.AddImage(icon.ToBitmap());
                                        ImageListBoxControlAttachments.Items.Add(attachment, i);
                                        i = checked(i + 1);
                                    }
                                    else
                                        ImageListBoxControlAttachments.Items.Add(attachment, 0);
                                }
                            }
                            catch (System.Exception)
                            {
                            }
                        }
                    }
                }
            }
            catch (System.Exception ex)
            {
                Elledex.Core.Common.ShowError(ex, false, "");
            }
        }

        public void BarButtonItemUmsatz_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            Utils.OpenUmsatzFile(ContactItem.AdrFields.AdrField1);
        }

        private void BarButtonItemProcessStart_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            SaveItem();
            Elledex.Core.Common.ProcessStart(ContactItem, null, null);
        }
    }
}
