using PGK.Extensions;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Elledex.Core;

namespace Elledex.Forms
{

    public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, Elledex.Forms.IValidateChildrenWorkaround
    {
        private void LadeCbos()
        {
            try
            {
                MasterDataBindingSource.DataSource = Core.Common.GetCurrentMDB(ContactItem.FolderPath);
                MasterDataBindingSource.ResetBindings(false);
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }
        private void LadeStatusBarItems()
        {
            try
            {
                BarStaticItemLizenz.Caption = Core.Common.LicInfo.Text;
                var daten = new List<string>();
                if (ContactItem.OICreationTime.Year.IsBetween(2000, 3000))
                {
                    daten.Add(Forms.My.Resources.Resources.ErstelltAmVon.FormatWith(ContactItem.OICreationTime.ToString("dd.MM.yyyy HH:mm"), ContactItem.OICreator.IfEmptyOrWhiteSpace("?")));
                }
                else
                {
                    daten.Add(Forms.My.Resources.Resources.ErstelltAmVon.FormatWith("", ContactItem.OICreator.IfEmptyOrWhiteSpace("?")).Replace(" am ", ""));
                }
                if (ContactItem.OIChangedTime.Year.IsBetween(2000, 3000))
                {
                    daten.Add("Geändert am {0} von {1}".FormatWith(ContactItem.OIChangedTime.ToString("dd.MM.yyyy HH:mm"), ContactItem.OIChangedBy));
                }
                BarStaticItemErstelltAmVon.Caption = daten.IgnoreNulls().Reverse().ConcatWith(" | ");

                if (ContactItem.FolderPath.IsEmpty())
                {
                    ContactItem.FolderPath = Core.Common.OIConfig.Outlook.Vorgang.FolderPath;
                }
                BarStaticItemFolder.Caption = "Ordner: {0}".FormatWith(ContactItem.FolderPath.GetPathSegments(2));
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }
        private void CheckProcessStartVisibility()
        {
            try
            {
                BarButtonItemUmsatz.SetVisibility(Utils.CheckUmsatzButton(ContactItem.AdrFields.AdrField1, ContactItem.AdrFields.AdrField3));
                RibbonPageGroupUmsatz.Visible = Utils.CheckUmsatzButton(ContactItem.AdrFields.AdrField1, ContactItem.AdrFields.AdrField3);
                RibbonPageGroupProcessStart.Visible = Core.Common.OIConfig.ProcessStartContact.FilePath.IsNotEmptyOrWhiteSpace();
                BarButtonItemProcessStart.SetVisibility(Core.Common.OIConfig.ProcessStartContact.FilePath.IsNotEmptyOrWhiteSpace());
                BarButtonItemProcessStart.Caption = Core.Common.OIConfig.ProcessStartContact.Caption.IfEmpty("-");
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }
        private void SetReadOnlyAndBorderColor()
        {
            try
            {
                ElledexItemFormLayoutControl.Items
                    .Where(item => item is DevExpress.XtraLayout.LayoutControlItem)
                    .Select(item => (DevExpress.XtraLayout.LayoutControlItem)item, true)
                    .Where(item => !item.TextVisible & item is DevExpress.XtraLayout.LayoutControlItem)
                    .ForEach(item =>
                    {
                        item.AppearanceItemCaption.ForeColor = Color.FromArgb(Core.Common.Defines.ReadOnlyCaptionForeColor);
                        item.AppearanceItemCaption.Options.UseForeColor = true;
                        item.Indentation = 19;
                    });
                if (ContactItem.CustomerID.IsNotEmptyOrWhiteSpace())
                {
                    ButtonEditBusinessAdress.Properties.Buttons.Clear();
                    ButtonEditHomeAdress.Properties.Buttons.Clear();
                    ButtonEditOtherAdress.Properties.Buttons.Clear();
                }
                ElledexItemFormLayoutControl.Items
                    .Where(item => item is DevExpress.XtraLayout.LayoutControlGroup)
                    .Select(item => (DevExpress.XtraLayout.LayoutControlGroup)item, true)
                    .Where(HasBorderColorTooltip)
                    .ForEach(ApplyBorderColorTooltip);
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }
        private void HideControls()
        {
        }
    }
}
