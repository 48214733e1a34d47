/*
 * Sets up the item changer form from two caller-supplied lists, contact IDs and task IDs, and
 * wraps its designer controls in properties. The load handler runs InitForm and then loads grid
 * lookup views for LayoutControl1. InitForm first stores the current master data in masterData,
 * which LoadAdrFields needs when it binds each address field editor. Whether each list has entries
 * decides which layout groups, ribbon groups and check items are shown. LoadAdrFields also fills
 * adrFields with one editor per configured address field.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;
using DevExpress.Xpo;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraLayout;
using Elledex.Core;
using static Elledex.Core.Configuration.Config;
using PGK.Extensions;

namespace Elledex.Forms
{
	public partial class ItemChangerForm : RibbonForm
	{
		internal virtual Elledex.VisualStudioHelper.ContainerFixComponent ContainerFixComponent1
		{
			get
			{
				return this._ContainerFixComponent1;
			}

			// Synchronized makes the setter lock the form instance while it assigns; the getter
			// takes no lock.
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				this._ContainerFixComponent1 = value;
			}
		}

		internal virtual BarCheckItem BarCheckItemAPIUpload
		{
			get
			{
				return this._BarCheckItemAPIUpload;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				this._BarCheckItemAPIUpload = value;
			}
		}

		internal virtual RibbonPageGroup RibbonPageGroupAPIOI
		{
			get
			{
				return this._RibbonPageGroupAPIOI;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				this._RibbonPageGroupAPIOI = value;
			}
		}

		internal virtual BarCheckItem BarCheckItemWithActivities
		{
			get
			{
				return this._BarCheckItemWithActivities;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				this._BarCheckItemWithActivities = value;
			}
		}

		internal virtual RibbonPageGroup RibbonPageGroupOther
		{
			get
			{
				return this._RibbonPageGroupOther;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				this._RibbonPageGroupOther = value;
			}
		}

		internal virtual DateEdit GridLookUpEditDeadLine
		{
			get
			{
				return this._GridLookUpEditDeadLine;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				this._GridLookUpEditDeadLine = value;
			}
		}

		internal virtual LayoutControlItem LayoutControlItemDeadLine
		{
			get
			{
				return this._LayoutControlItemDeadLine;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				this._LayoutControlItemDeadLine = value;
			}
		}

		internal virtual SearchLookUpEdit SearchLookUpEditContactSelection
		{
			get
			{
				return this._SearchLookUpEditContactSelection;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// The Popup handler moves from the old editor to the new one, so a replaced editor
				// no longer calls SearchLookUpEditContactSelection_Popup.
				EventHandler val = SearchLookUpEditContactSelection_Popup;
				SearchLookUpEdit searchLookUpEditContactSelection = this._SearchLookUpEditContactSelection;
				if (searchLookUpEditContactSelection != null)
				{
					searchLookUpEditContactSelection.Popup -= val;
				}
				this._SearchLookUpEditContactSelection = value;
				searchLookUpEditContactSelection = this._SearchLookUpEditContactSelection;
				if (searchLookUpEditContactSelection != null)
				{
					searchLookUpEditContactSelection.Popup += val;
				}
			}
		}

		internal virtual GridView ItemChangerFormSearchLookUpEditContactView
		{
			get
			{
				return this._ItemChangerFormSearchLookUpEditContactView;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				this._ItemChangerFormSearchLookUpEditContactView = value;
			}
		}

		internal virtual LayoutControlItem LayoutControlItemContactSelection
		{
			get
			{
				return this._LayoutControlItemContactSelection;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				this._LayoutControlItemContactSelection = value;
			}
		}

		internal virtual XPCollection XpCollectionContacts
		{
			get
			{
				return this._XpCollectionContacts;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				this._XpCollectionContacts = value;
			}
		}

		internal virtual TimeSpanEdit TimeSpanEditTotalWorkTarget
		{
			get
			{
				return this._TimeSpanEditTotalWorkTarget;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				this._TimeSpanEditTotalWorkTarget = value;
			}
		}

		internal virtual LayoutControlItem LayoutControlItemTotalWorkTarget
		{
			get
			{
				return this._LayoutControlItemTotalWorkTarget;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				this._LayoutControlItemTotalWorkTarget = value;
			}
		}

		internal virtual XPCollection XpCollectionContacts1
		{
			get
			{
				return this._XpCollectionContacts1;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				this._XpCollectionContacts1 = value;
			}
		}

		/// <summary>
		/// Returns the backing list itself, so callers can fill it in place; InitForm decides what
		/// to show by whether it has entries.
		/// </summary>
		public List<int> ContactIDs
		{
			get
			{
				return this._ContactIDs;
			}
		}

		public List<string> OITaskIDs
		{
			get
			{
				return this._OITaskIDs;
			}
		}

		private string CatsToAdd
		{
			get
			{
				return this._CatsToAdd;
			}

			set
			{
				this._CatsToAdd = value;
			}
		}

		private string CatsToRemove
		{
			get
			{
				return this._CatsToRemove;
			}

			set
			{
				this._CatsToRemove = value;
			}
		}

		private void ItemChangerForm_Load(object sender, EventArgs e)
		{

			// An exception from either step is shown through ex.Show with empty text instead of
			// leaving the load handler.
			try
			{
				InitForm();
				Utils.LoadGridLookUpEditView(LayoutControl1);
			}
			catch (Exception ex)
			{
				ex.Show("");
			}
		}

		public void InitForm()
		{
			// LoadAdrFields reads its data sources from masterData, so this assignment must come
			// before that call.
			masterData = Common.GetCurrentMDB(string.Empty);

			RibbonPageGroupCats.Enabled = Common.ModulCategories;

			// With contacts, the address field and activity pre-selection groups are shown and
			// filled; with an empty list, both stay hidden and nothing is loaded for them.
			if (ContactIDs.Any()) 
			{
				LayoutControlGroupAdrFelder.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always;
				LayoutControlGroupPreSelectionActivity.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always;

				LoadAdrFields();
				LoadCbosContact();
			} 
			else 
			{ 
				LayoutControlGroupAdrFelder.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
				LayoutControlGroupPreSelectionActivity.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
			}


			// With task IDs, the status group is shown, and both activity check items and the
			// other group are hidden before the activity combos load.
			if (OITaskIDs.Any()) 
			{
				LayoutControlGroupStatus.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always;
				BarCheckItemWithActivitiesCategories1.SetVisibility(false);
				BarCheckItemWithActivities.SetVisibility(false);
				RibbonPageGroupOther.Visible = false;

				if (APIOI.FileUploadModeIsActive) 
				{
					// The API group appears only when no contact IDs are given, for example 2 task
					// IDs and 0 contacts shows it, while 2 task IDs and 1 contact hides it.
					RibbonPageGroupAPIOI.Visible = !ContactIDs.Any();
					// Replace swaps each "API" in the designer text for the configured API type
					// name; text without "API" is left as it is.
					BarCheckItemAPIUpload.Caption = BarCheckItemAPIUpload.Caption.Replace("API", APIOI.APITyp.ToString());
					RibbonPageGroupAPIOI.Text = RibbonPageGroupAPIOI.Text.Replace("API", APIOI.APITyp.ToString());
				}

				LoadCbosActivity();
			} 
			else { LayoutControlGroupStatus.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never; }


			// This item is shown in every case, whichever branches ran above.
			LayoutControlItemTotalWorkTarget.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always;
		}

		public void LoadAdrFields()
		{
			// List position maps config.Index to an item: Index 1 picks LayoutControlItemAdrField1
			// at position 0, and Index 8 picks the eighth; an Index outside 1 to 8 throws
			// ArgumentOutOfRangeException.
			List<LayoutControlItem> layoutControlItems = new List<LayoutControlItem>();
			layoutControlItems.Add(LayoutControlItemAdrField1);
			layoutControlItems.Add(LayoutControlItemAdrField2);
			layoutControlItems.Add(LayoutControlItemAdrField3);
			layoutControlItems.Add(LayoutControlItemAdrField4);
			layoutControlItems.Add(LayoutControlItemAdrField5);
			layoutControlItems.Add(LayoutControlItemAdrField6);
			layoutControlItems.Add(LayoutControlItemAdrField7);
			layoutControlItems.Add(LayoutControlItemAdrField8);

			foreach (Elledex.Core.Configuration.Config.AdrFeldBezAndUser.AdrFeldConfig config in Common.OIConfig.AdrFeld.AdrFeldBez)
			{
				LayoutControlItem layoutControlItem = layoutControlItems[config.Index - 1];
				DevExpress.XtraEditors.GridLookUpEdit gridLookUpEdit = layoutControlItem.Control.CastTo<DevExpress.XtraEditors.GridLookUpEdit>();

				// The data source is the master data property named after the index, for example
				// AdrField3 for Index 3.
				gridLookUpEdit.Properties.DataSource = masterData.GetPropertyValue($"AdrField{config.Index}");
				// Every configured editor is collected, including ones whose item is hidden below.
				adrFields.Add(gridLookUpEdit);
				// Without a name, the item is visible only in layout customization mode, and its
				// Check flag is ignored.
				if (string.IsNullOrEmpty(config.Name))
					layoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.OnlyInCustomization;
				else
				{
					// The caption is the configured name plus a colon, for example "Region" gives
					// "Region:".
					layoutControlItem.Text = config.Name + ":";

					// Only when Check is false is the editor passed to
					// DisableAcceptEditorTextAsNewValue, through an as-cast that IfNotNull guards.
					if (!config.Check)
					{
						MiscellaneousExtension.IfNotNull(layoutControlItem.Control as GridLookUpEdit,
							new Action<GridLookUpEdit>(DisableAcceptEditorTextAsNewValue));
					}
				}
			}
		}
	}
}
