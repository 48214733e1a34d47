/*
 * Sets up the contact's map panel when the app is online and the map is not disabled in config,
 * and handles the ribbon's close and help buttons. The help buttons all delegate to the shared
 * FormConnector instance.
 */
using PGK.Extensions;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraLayout.Utils;
using DevExpress.XtraTreeList;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Enums;
using Elledex.Forms;
using Elledex.SearchEngine;
using Microsoft.Win32;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic;
using PostSharp.Patterns.Diagnostics;
using System;
using System.Windows.Forms;

namespace Elledex.Forms
{

	public partial class ContactForm : RibbonForm, IValidateChildrenWorkaround
	{
		private void LoadMapControl()
		{
			try
			{
				// When either check fails, no map control is created and MapControl1 is left
				// unchanged.
				if (!Common.IsOffline && !Common.OIConfig.DisableMapControl)
				{
					this.MapControl1 = new MapControl();
					this.MapControl1.ContactItem = this.ContactItem;
					this.MapControl1.Init(this.DockManager1, false);
				}
			}
			catch (Exception ex)
			{
				// Any failure while building the map is saved through the Save extension and
				// swallowed, so the form still opens without a map.
				ProjectData.SetProjectError(ex);
				ex.Save("");
				ProjectData.ClearProjectError();
			}
		}

		private void BarButtonItemClose_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
		{
			base.Close();
		}

		private void BarButtonItemSupportanfrage_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
		{
			// The help actions run through FormConnector rather than this form.
			FormConnector.GetInstance().CreateSupportMail();
		}

		private void BarButtonItemFernwartung_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
		{
			FormConnector.GetInstance().StartPcvisit();
		}

		private void BarButtonItemInfo_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
		{
			FormConnector.GetInstance().ShowInfo();
		}
	}
}
