/*
 * Prepares the form on load: it switches the ribbon to the address-book page, restores saved grid,
 * dock and toolbar layouts, sets buttons from user rights and licence settings, and fills the
 * image combo boxes for activity direction, type and status. LoadSettings calls BeginInit on the
 * main grid view and sets isGridViewUpdating, but neither step is undone here, so the caller has
 * to end that update. Each method catches its own exceptions: address-book errors are shown,
 * settings errors are saved, and combo errors are dropped.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Threading;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraGrid.Views.Base;
using Elledex.Core;
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using Drawing = System.Drawing;
using GridUserControl = DevExpress.XtraGrid.GridControl;

namespace Elledex.Forms
{
	public partial class ViewsForm : RibbonForm
	{

		private void LadeAdressbuchAnsicht()
		{
			try 
			{
				RibbonPageSeminar.Visible = false;
				RibbonPageStandard.Visible = false;
				RibbonPageAddressbook.Visible = true;
				RibbonControl1.SelectedPage = RibbonPageAddressbook;
				// In selection mode the usual address-book actions group is hidden and only the
				// apply-selection button is offered.
				if (AddressbookSelection)
				{
					RibbonPageGroupAddressbookActions.Visible = false;
					BarButtonItemAddressbookSelectionApply.SetVisibility(true);
				}
			}
			catch (System.Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Common.ShowError(ex, true, "");
				ProjectData.ClearProjectError();
			}
		}

		private void LoadSettings()
		{
			IEnumerator controlEnumerator = default;
			try 
			{
				GridControlMain.ForceInitialize();
				GridViewMain.BeginInit();
				// This flag stays true when the method returns.
				isGridViewUpdating = true;
				DockManager1.ForceInitialize();
				DockManager1.SetDefaultValuesDockPanels(DockVisibility.AutoHide);

				this.AttachPersistentBehavior(BehaviorManager1, DevExpress.Utils.DefaultBoolean.False);
				DockManager1.AttachPersistentBehavior(BehaviorManager1);

				RibbonControl1.Manager.OptionsLayout.LayoutVersion = 2.ToString();
				if (RibbonControl1.Toolbar != null)
					RibbonControl1.Toolbar.RestoreLayoutFromXml();

				Thread.Sleep(100);
				ActivityEntriesGridView.RestoreLayoutFromXml(false, false, "");

				if (!Common.LicInfo.IsContactModule)
					DockManager1.SetVisibilityToHiddenDockPanels(DockVisibility.AutoHide);

				BarButtonItemSetOIContactIDsAndLetterPropertiesOverwrite.SetVisibility(Common.BenutzerAbs.AdminModus);
				// The config button is also visible to non-admins while the database has no admin
				// user, so it can still be reached.
				BarButtonItemShowConfig.SetVisibility(Common.BenutzerAbs.AdminModus || Common.MDB.GetAdminUserCount() < 1);
				BarButtonItemShowMasterData.SetVisibility(Common.BenutzerAbs.MasterDataUser);
				BarButtonItemCheckUpdate.SetVisibility(!Common.OIConfig.DisableUpdateButtons);
				BarButtonItemOpenRessourcePlaning.SetVisibility(Common.ModulResources);
				try
				{
					// The export lock needs two things: export is disabled in config, and the
					// current user, looked up by name, is not an admin. It then disables every
					// enabled ribbon item that has at least one BarButtonItemLink.
					if (Common.OIConfig.DisableDataExport && !Common.MDB.GetUserFromName(Common.Benutzer).AdminModus)
					{
						RibbonControl1.Items.Where<BarItem>(item => item.Links.OfType<BarButtonItemLink>().Any()).Select<BarItem, BarButtonItem>(item => (BarButtonItem)item, true).Where<BarButtonItem>(item => item.Enabled).ForEach(item => item.Enabled = false);
						// This runs after the blanket disable, so the print button comes back for
						// licence names containing this text.
						if (Common.OIConfig.LizenzName.Contains("Elvotra"))
						{
							BarButtonItemPrint.SetVisibility(true);
							BarButtonItemPrint.Enabled = true;
						}

						try
						{
							// Only the form's direct child controls are scanned. Every view of
							// each GridControl among them is made read-only.
							controlEnumerator = Controls.GetEnumerator();
							while (controlEnumerator.MoveNext())
							{
								var item = RuntimeHelpers.GetObjectValue(controlEnumerator.Current) as GridUserControl;
								if (item != null)
									((IEnumerable<BaseView>)item.ViewCollection).ForEach(baseview => baseview.OptionsBehavior.Editable = false);
							}
						}
						finally
						{
							if (controlEnumerator is IDisposable disposable)
								disposable.Dispose();
						}
					}
				}
				catch (System.Exception ex)
				{
					// A failure in the export lock is saved, and loading goes on with the font
					// setup.
					ProjectData.SetProjectError(ex);
					ex.Save("");
					ProjectData.ClearProjectError();
				}

				try
				{
					// A size of 8 is treated as the default. Any other size replaces the row font
					// with Tahoma at that point size, and errors are ignored.
					if (Common.OIConfigUser.FontSize != 8f)
					{
						ActivityEntriesGridView.Appearance.Row.Font = new Drawing.Font("Tahoma", Common.OIConfigUser.FontSize, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, 0);
					}
				}
				catch (System.Exception ex)
				{
					ProjectData.SetProjectError(ex);
					ProjectData.ClearProjectError();
				}

			}
			catch (System.Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ex.Save("");
				ProjectData.ClearProjectError();
			}
		}

		private void LadeImageCbos()
		{
			IEnumerator itemEnumerator = default;
			IEnumerator<Status> stateEnumerator = default;
			try 
			{
				// The designer must supply at least four direction items in this order. With
				// fewer, an exception skips the rest of the method.
				RepositoryItemImageComboBoxDirection.Items[0].Value = ActivityEntry.ActivityEntryDirectionType.Incoming;
				RepositoryItemImageComboBoxDirection.Items[1].Value = ActivityEntry.ActivityEntryDirectionType.Outgoing;
				RepositoryItemImageComboBoxDirection.Items[2].Value = ActivityEntry.ActivityEntryDirectionType.Intern;
				RepositoryItemImageComboBoxDirection.Items[3].Value = ActivityEntry.ActivityEntryDirectionType.None;
				try
				{
					itemEnumerator = RepositoryItemImageComboBoxType.Items.GetEnumerator();
					while (itemEnumerator.MoveNext())
					{
						var item = (ImageComboBoxItem)itemEnumerator.Current;
						// Each type item's designer value is turned into a string and parsed as an
						// ActivityEntryType name. A name that does not match throws and silently
						// skips the status list.
						item.Value = RuntimeHelpers.GetObjectValue(System.Enum.Parse(typeof(ActivityEntry.ActivityEntryType), Conversions.ToString(item.Value)));
					}
				}
				finally
				{
					if (itemEnumerator is IDisposable disposable)
						disposable.Dispose();
				}

				RepositoryItemImageComboBoxStatusOI.Items.Clear();
				try
				{
					stateEnumerator = Common.MDB.States.GetEnumerator();
					while (stateEnumerator.MoveNext())
					{
						var state = stateEnumerator.Current;
						// The image index is OutlookStatus plus 2, so OutlookStatus 1 uses image
						// 3. The checked addition throws on overflow.
						RepositoryItemImageComboBoxStatusOI.Items.Add(new ImageComboBoxItem() { Description = state.Name, Value = state.ID, ImageIndex = checked(state.OutlookStatus + 2) });
					}
				}
				finally
				{
					if (stateEnumerator != null)
						stateEnumerator.Dispose();
				}

			}
			catch (System.Exception ex)
			{
				// All failures in this method are dropped without being shown or saved.
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
		}

	}
}
