using PGK.Extensions;
using System;
using System.Windows.Forms;
using Elledex.Forms.ValidationRules;
using static Elledex.Core.Common;
using Elledex.Core.Items;
using Elledex.Enums;
using DevExpress.XtraEditors.DXErrorProvider;
using DevExpress.XtraEditors.Controls;
using Elledex.Core;
using Elledex.Core.OutlookHelper;
using DevExpress.XtraEditors;
using Thinktecture.DataObjectModel;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraBars.Ribbon.ViewInfo;
using DevExpress.XtraBars.Ribbon.Gallery;
using DevExpress.XtraScheduler;

namespace Elledex.Forms
{
	public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
	{

		private void BarButtonItemSave_ItemClick(object sender, ItemClickEventArgs e)
		{
			SaveItem();
		}

		private bool CheckIfLetterPropertiesOverwrite()
		{
			if (flagShown == false)
			{
				return false;
			}
			if (!(ContactItem.State != DataObjectStateType.Unmodified | UserPropertiesTableHasChanged()))
			{
				return false;
			}
			if (CompanyNameTotalMemoEdit.Enabled | LetterTitleComboBoxEdit.Enabled | LetterCloseComboBoxEdit.Enabled)
			{
				return false;
			}
			if ((object)(ContactItem.GetOriginalValue("FirstName") as string) != (object)ContactItem.FirstName)
			{
				return true;
			}
			if ((object)(ContactItem.GetOriginalValue("LastName") as string) != (object)ContactItem.LastName)
			{
				return true;
			}
			if ((object)(ContactItem.GetOriginalValue("Title") as string) != (object)ContactItem.Title)
			{
				return true;
			}
			if ((object)(ContactItem.GetOriginalValue("TitleAcademic") as string) != (object)ContactItem.TitleAcademic)
			{
				return true;
			}
			if ((object)(ContactItem.GetOriginalValue("CompanyName") as string) != (object)ContactItem.CompanyName)
			{
				return true;
			}
			if (UserPropertiesTableHasChanged())
			{
				try
				{
					foreach (dsUserProperties.UserPropertyRow userProperty in (dsUserProperties.UserPropertyDataTable)ContactItem.UserProperties.GetChanges())
					{
						if (userProperty.Name.ContainsAny("FirstName", "LastName", "Title"))
						{
							// An added property has no old value to compare; it is a change.
							if (userProperty.RowState == System.Data.DataRowState.Added)
							{
								return true;
							}
							object objNewVal = userProperty.Value;
							userProperty.RejectChanges();
							object objOldVal = userProperty.Value;
							userProperty.Value = objNewVal;
							if (objOldVal != objNewVal)
							{
								return true;
							}
						}
					}
				}
				catch (Exception ex)
				{
					ex.Save("");
				}
			}
			return false;
		}

		public bool SaveItem()
		{
			if (flagAddValidationRule)
			{
				DxValidationProvider1.SetValidationRule(FileAsComboxEdit, ValidationRulesController.GetValidationRuleNotEmpty(" "));
			}

			ValidateChildren();

			if (ContactItem.EntryID.IsEmpty() && DxValidationProvider1.GetValidationRule(FileAsComboxEdit).IsNull())
			{
				// Damit die Validierung nicht bei einem neuen Kontakt fehlschlägt!
				return true;
			}
			else if (!DxValidationProvider1.Validate())
			{
				DxValidationProvider1.GetInvalidControls()[0].Focus();
				return false;
			}

			// Der Beruf dieser Kanzlei soll auf den akad. Titel gesetzt werden
			if (OIConfig.LizenzName == "Beispielkanzlei GbR" & ContactItem.State != DataObjectStateType.Unmodified)
			{
				ContactItem.Profession = ContactItem.TitleAcademic;
			}

			if (CheckIfLetterPropertiesOverwrite())
			{
				ContactItem.SetLetterProperties(true);
			}

			ContactItem.CheckMailingAddressAndAddressPostalCodeCity();
			SetHandlerPhoneTextEdit(true);
			ContactItem.EndEdit();

			ContactChanger contactChanger = null;
			if (isNewContact == false)
			{
				contactChanger = ContactChanger.Create(ContactItem);
			}

			if (ContactItem.State != DataObjectStateType.Unmodified | UserPropertiesTableHasChanged())
			{
				OutlookController.SaveContactItem(ContactItem);
				EntryID = ContactItem.EntryID;


				// BeginEdit ggf. noch Daten im UserProperties, die noch im Kontakt gespeichert werden sollen!!
				if (ContactItem.State != DataObjectStateType.Unmodified | UserPropertiesTableHasChanged())
				{
					ContactItem.BeginEdit();
					SetHandlerPhoneTextEdit(false);

					return false;
				}

				LadeStatusBarItems();
			}

			if (contactChanger.IsNotNull())
			{
				contactChanger.Start(this);
			}

			ContactItem.BeginEdit();
			SetHandlerPhoneTextEdit(false);

			SetTaskFilter();
			return true;
		}

		private void BarButtonItemSaveAndClose_ItemClick(object sender, ItemClickEventArgs e)
		{
			if (SaveItem())
			{
				flagSaveAndClose = true;
				Close();
			}
		}
	}
}
