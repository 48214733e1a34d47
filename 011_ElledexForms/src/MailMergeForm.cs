/*
 * Runs the lifecycle of a ribbon mail-merge form and exposes some of its designer ribbon items
 * through properties. Load binds the send options, subscribes to option changes on the Snap
 * control, adds document parameters, lists mail accounts from the Redemption session, restores the
 * MRU lists and settings, then loads templates and grid captions. Shown reveals the stored visible
 * grid columns and checks offline mode. FormClosing writes the MRU lists and settings back. Each
 * handler catches its own errors: Load shows them to the user, while Shown and FormClosing only
 * save them.
 */
using System;
using System.Collections.Generic;
using System.Reactive;
using System.Reactive.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using DevExpress.XtraGrid.Columns;
using Microsoft.VisualBasic.CompilerServices;
using Elledex.Core;
using PGK.Extensions;

namespace Elledex.Forms;

public partial class MailMergeForm : DevExpress.XtraBars.Ribbon.RibbonForm
{

	/// <summary>
	/// Like the other ribbon item properties here, the setter is marked Synchronized, so it runs
	/// under a lock on the form instance, but the getter reads the backing field without that lock.
	/// </summary>
	internal virtual DevExpress.XtraCharts.UI.RunDesignerChartItem RunDesignerChartItem1
	{
		get
		{
			return this._RunDesignerChartItem1;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			this._RunDesignerChartItem1 = value;
		}
	}

	internal virtual DevExpress.XtraRichEdit.UI.InfoRibbonPageGroup InfoRibbonPageGroup1
	{
		get
		{
			return this._InfoRibbonPageGroup1;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			this._InfoRibbonPageGroup1 = value;
		}
	}

	internal virtual DevExpress.XtraRichEdit.UI.ChangeHyphenationOptionsItem ChangeHyphenationOptionsItem1
	{
		get
		{
			return this._ChangeHyphenationOptionsItem1;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			this._ChangeHyphenationOptionsItem1 = value;
		}
	}

	internal virtual DevExpress.XtraRichEdit.UI.SetHyphenateDocumentNoneItem SetHyphenateDocumentNoneItem1
	{
		get
		{
			return this._SetHyphenateDocumentNoneItem1;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			this._SetHyphenateDocumentNoneItem1 = value;
		}
	}

	internal virtual DevExpress.XtraRichEdit.UI.SetHyphenateDocumentAutomaticItem SetHyphenateDocumentAutomaticItem1
	{
		get
		{
			return this._SetHyphenateDocumentAutomaticItem1;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			this._SetHyphenateDocumentAutomaticItem1 = value;
		}
	}

	internal virtual DevExpress.XtraRichEdit.UI.ShowHyphenationOptionsFormItem ShowHyphenationOptionsFormItem1
	{
		get
		{
			return this._ShowHyphenationOptionsFormItem1;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			this._ShowHyphenationOptionsFormItem1 = value;
		}
	}

	internal virtual DevExpress.Snap.Extensions.UI.SnapBarToolbarsListItem SnapBarToolbarsListItem3
	{
		get
		{
			return this._SnapBarToolbarsListItem3;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			this._SnapBarToolbarsListItem3 = value;
		}
	}

	/// <summary>
	/// Shown walks this sequence with ShowColumn, so it must be assigned before the form is shown;
	/// a null value throws inside Shown's try and is only saved.
	/// </summary>
	public  IEnumerable<GridColumn> VisibleGridColumns{get{return this._VisibleGridColumns;}set{this._VisibleGridColumns = value;}}

	private void MailMergeForm_FormClosing(object sender, FormClosingEventArgs e)
	{
		try
		{
			// The four MRU lists are saved before the form settings, so an exception in any of
			// them skips the later saves; the error is saved and the close goes on.
			this.ContactCategoryMRUEdit.SaveItemsToXML();
			this.SubjectMRUEdit.SaveItemsToXML();
			this.TestEmailAddressMRUEdit.SaveItemsToXML();
			this.SentOnBehalfOfNameMRUEdit.SaveItemsToXML();
			this.SaveFormSettings();
		}
		catch (Exception ex)
		{
			ProjectData.SetProjectError(ex);
			ex.Save("");
			ProjectData.ClearProjectError();
		}
	}

	private void MailMergeForm_Load(object sender, EventArgs e)
	{
		try
		{
			this.InitDataSource();
			this.IndexerConnector1.Initialize();
			this.MailMergeSendOptionsBindingSource.DataSource = this.mailMergeSendOptions;
			// The subscription is kept in dispColl, and each Changed event is reduced to its
			// EventArgs before it reaches OnOptionChanged.
			this.dispColl.Add(Observable.FromEventPattern<DevExpress.Utils.Controls.BaseOptionChangedEventArgs>(this.SnapControl1.Options, "Changed").Select(new Func<EventPattern<DevExpress.Utils.Controls.BaseOptionChangedEventArgs>, DevExpress.Utils.Controls.BaseOptionChangedEventArgs>(_ => _.EventArgs)).Subscribe(this.OnOptionChanged));
			this.SnapControl1.Options.SnapMailMergeVisualOptions.DataSourceName = DefaultDataSourceName;
			this.SnapControl1.Document.AddAbsenderParameter(Elledex.Core.Common.BenutzerAbs);
			this.SnapControl1.Document.AddEventParameter(this.eventItem);
			this.AttachmentsListBoxControl.DataSource = this.mailMergeSendOptions.Attachments;
			this.AttachmentsListBoxControl.DisplayMember = "Name";
			// The blank first entry takes index 0, so the mail accounts added below start at index
			// 1.
			this.AccountComboBoxEdit.Properties.Items.Add("");
			Redemption.IRDOAccountOrderList rdoAccountOrderList = null;
			// The inner catch saves account-listing errors so the rest of Load still runs, and the
			// finally releases the COM order list even when GetOrder failed and it is still null.
			try
			{
				try
				{
					rdoAccountOrderList = Elledex.Core.Common.RDOSession.Accounts.GetOrder(Redemption.rdoAccountCategory.acMail);
					foreach (Redemption.RDOAccount rdoAccount in rdoAccountOrderList)
					{
						// Only accounts whose AccountType has a numeric value below 4 are listed.
						if ((int)rdoAccount.AccountType < 4)
						{
							this.AccountComboBoxEdit.Properties.Items.Add(rdoAccount.Name);
						}
					}
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					ex.Save("");
					ProjectData.ClearProjectError();
				}
			}
			finally
			{
				Elledex.Core.OutlookExtension.ReleaseCom(ref rdoAccountOrderList);
			}
			this.ContactCategoryMRUEdit.LoadItemsFromXml();
			this.SubjectMRUEdit.LoadItemsFromXml();
			this.TestEmailAddressMRUEdit.LoadItemsFromXml();
			this.SentOnBehalfOfNameMRUEdit.LoadItemsFromXml();
			// Index 1 is the first account added after the blank entry.
			AccountComboBoxEdit.SelectedIndex = 1;
			// This runs after the MRU lists are loaded, so account names containing "@" join the
			// restored test addresses, and the Contains check keeps each name from being added
			// twice.
			foreach (string stritem in this.AccountComboBoxEdit.Properties.Items)
			{
				if (stritem.Contains("@") && (!this.TestEmailAddressMRUEdit.Properties.Items.Contains(stritem)))
				{
					this.TestEmailAddressMRUEdit.Properties.Items.Add(stritem);
				}
			}
			this.LoadFormSettings();
			this.LoadTemplates();
			this.GridView1.LoadAdrFeldCaptions();
			this.InitSaveSentMessageFolderOptionComboboxEdit();
			// The global spell checker is assigned only when it exists; otherwise the control
			// keeps its current checker.
			if (Elledex.Core.SpellChecker.SpellcheckerGlobal.IsNotNull())
			{
				this.SnapControl1.SpellChecker = Elledex.Core.SpellChecker.SpellcheckerGlobal;
			}
			this.SetEventMailMergeButtons();
		}
		catch (Exception ex)
		{
			// Any failure in Load is shown to the user, and every step after the failing one is
			// skipped.
			ProjectData.SetProjectError(ex);
			ex.Show("");
			ProjectData.ClearProjectError();
		}
	}

	private void MailMergeForm_Shown(object sender, EventArgs e)
	{
		try
		{
			this.VisibleGridColumns.ForEach(this.ShowColumn);
		}
		catch (Exception ex)
		{
			ProjectData.SetProjectError(ex);
			ex.Save("");
			ProjectData.ClearProjectError();
		}
		// CheckOfflineModus runs outside the try, so it still runs when showing the columns fails,
		// and its own exceptions are not caught here.
		this.CheckOfflineModus();
	}
}
