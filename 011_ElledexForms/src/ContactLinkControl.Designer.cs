using Elledex.Core;
using PGK.Extensions;
using System;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.Xpo;

namespace Elledex.Forms;

public partial class ContactLinkControl : XtraUserControl
{
	internal virtual UnitOfWork UnitOfWork1 { get; set; }

	internal virtual XPInstantFeedbackSource XpInstantFeedbackSource1
	{
		[DebuggerNonUserCode]
		get
		{
			return _XpInstantFeedbackSource1;
		}
		[DebuggerNonUserCode]
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler<ResolveSessionEventArgs> value2 = XpInstantFeedbackSource1_ResolveSession;
			XPInstantFeedbackSource xpInstantFeedbackSource = _XpInstantFeedbackSource1;
			if (xpInstantFeedbackSource != null)
			{
				xpInstantFeedbackSource.ResolveSession -= value2;
			}
			_XpInstantFeedbackSource1 = value;
			xpInstantFeedbackSource = _XpInstantFeedbackSource1;
			if (xpInstantFeedbackSource != null)
			{
				xpInstantFeedbackSource.ResolveSession += value2;
			}
		}
	}

	internal virtual GridControl ContactLinksGridControl { get; set; }

	internal virtual GridView ContactLinksGridView
	{
		[DebuggerNonUserCode]
		get
		{
			return _ContactLinksGridView;
		}
		[DebuggerNonUserCode]
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler value2 = GridView1_DoubleClick;
			PopupMenuShowingEventHandler value3 = GridView1_PopupMenuShowing;
			EventHandler value4 = GridView1_RowCountChanged;
			EventHandler value5 = gridView1_ShowCustomizationForm;
			GridView contactLinksGridView = _ContactLinksGridView;
			if (contactLinksGridView != null)
			{
				contactLinksGridView.DoubleClick -= value2;
				contactLinksGridView.PopupMenuShowing -= value3;
				contactLinksGridView.RowCountChanged -= value4;
				contactLinksGridView.ShowCustomizationForm -= value5;
			}
			_ContactLinksGridView = value;
			contactLinksGridView = _ContactLinksGridView;
			if (contactLinksGridView != null)
			{
				contactLinksGridView.DoubleClick += value2;
				contactLinksGridView.PopupMenuShowing += value3;
				contactLinksGridView.RowCountChanged += value4;
				contactLinksGridView.ShowCustomizationForm += value5;
			}
		}
	}

	internal virtual GridColumn colOIContactID { get; set; }

	internal virtual GridColumn colRelation { get; set; }

	internal virtual RepositoryItemMRUEdit RepositoryItemMRUEdit1 { get; set; }

	internal virtual GridColumn GridColumn3 { get; set; }

	internal virtual SearchLookUpEdit SearchLookUpEdit1
	{
		[DebuggerNonUserCode]
		get
		{
			return _SearchLookUpEdit1;
		}
		[DebuggerNonUserCode]
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler value2 = SearchLookUpEdit1_EditValueChanged;
			SearchLookUpEdit searchLookUpEdit = _SearchLookUpEdit1;
			if (searchLookUpEdit != null)
			{
				searchLookUpEdit.EditValueChanged -= value2;
			}
			_SearchLookUpEdit1 = value;
			searchLookUpEdit = _SearchLookUpEdit1;
			if (searchLookUpEdit != null)
			{
				searchLookUpEdit.EditValueChanged += value2;
			}
		}
	}

	internal virtual GridView SearchLookUpEdit1View { get; set; }

	internal virtual GridColumn colCompanyName { get; set; }

	internal virtual GridColumn colLastName { get; set; }

	internal virtual GridColumn colFirstName { get; set; }

	internal virtual GridColumn colDepartment { get; set; }

	internal virtual GridColumn colFileAs { get; set; }

	internal virtual GridColumn colOid { get; set; }

	internal virtual GridColumn colAdrFeld1 { get; set; }

	internal virtual GridColumn colAdrFeld2 { get; set; }

	internal virtual GridColumn colAdrFeld3 { get; set; }

	internal virtual GridColumn colAdrFeld4 { get; set; }

	internal virtual GridColumn colAdrFeld5 { get; set; }

	internal virtual GridColumn colAdrFeld6 { get; set; }

	internal virtual GridColumn colAdrFeld7 { get; set; }

	internal virtual GridColumn colAdrFeld8 { get; set; }

	internal virtual GridColumn GridColumn5 { get; set; }

	internal virtual GridColumn GridColumn6 { get; set; }

	internal virtual BarManager BarManager1 { get; set; }

	internal virtual BarDockControl barDockControlTop { get; set; }

	internal virtual BarDockControl barDockControlBottom { get; set; }

	internal virtual BarDockControl barDockControlLeft { get; set; }

	internal virtual BarDockControl barDockControlRight { get; set; }

	internal virtual BarButtonItem BarButtonItemRemove
	{
		[DebuggerNonUserCode]
		get
		{
			return _BarButtonItemRemove;
		}
		[DebuggerNonUserCode]
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			ItemClickEventHandler value2 = BarButtonItemRemove_ItemClick;
			BarButtonItem barButtonItemRemove = _BarButtonItemRemove;
			if (barButtonItemRemove != null)
			{
				barButtonItemRemove.ItemClick -= value2;
			}
			_BarButtonItemRemove = value;
			barButtonItemRemove = _BarButtonItemRemove;
			if (barButtonItemRemove != null)
			{
				barButtonItemRemove.ItemClick += value2;
			}
		}
	}

	internal virtual BarButtonItem BarButtonItemRemoveAll
	{
		[DebuggerNonUserCode]
		get
		{
			return _BarButtonItemRemoveAll;
		}
		[DebuggerNonUserCode]
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			ItemClickEventHandler value2 = BarButtonItemRemoveAll_ItemClick;
			BarButtonItem barButtonItemRemoveAll = _BarButtonItemRemoveAll;
			if (barButtonItemRemoveAll != null)
			{
				barButtonItemRemoveAll.ItemClick -= value2;
			}
			_BarButtonItemRemoveAll = value;
			barButtonItemRemoveAll = _BarButtonItemRemoveAll;
			if (barButtonItemRemoveAll != null)
			{
				barButtonItemRemoveAll.ItemClick += value2;
			}
		}
	}

	internal virtual BarButtonItem BarButtonItemOpen
	{
		[DebuggerNonUserCode]
		get
		{
			return _BarButtonItemOpen;
		}
		[DebuggerNonUserCode]
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			ItemClickEventHandler value2 = BarButtonItemOpen_ItemClick;
			BarButtonItem barButtonItemOpen = _BarButtonItemOpen;
			if (barButtonItemOpen != null)
			{
				barButtonItemOpen.ItemClick -= value2;
			}
			_BarButtonItemOpen = value;
			barButtonItemOpen = _BarButtonItemOpen;
			if (barButtonItemOpen != null)
			{
				barButtonItemOpen.ItemClick += value2;
			}
		}
	}

	internal virtual PopupMenu PopupMenu1 { get; set; }

	internal virtual GridColumn colAdrFeld11 { get; set; }

	internal virtual GridColumn colAdrFeld21 { get; set; }

	internal virtual GridColumn colAdrFeld31 { get; set; }

	internal virtual GridColumn colAdrFeld41 { get; set; }

	internal virtual GridColumn colAdrFeld51 { get; set; }

	internal virtual GridColumn colAdrFeld61 { get; set; }

	internal virtual GridColumn colAdrFeld71 { get; set; }

	internal virtual GridColumn colAdrFeld81 { get; set; }

	internal virtual GridColumn colBirthday { get; set; }

	internal virtual GridColumn colBusiness2TelephoneNumber { get; set; }

	internal virtual GridColumn colBusinessFaxNumber { get; set; }

	internal virtual GridColumn colBusinessTelephoneNumber { get; set; }

	internal virtual GridColumn colCategories { get; set; }

	internal virtual GridColumn colCompanyNameTotal { get; set; }

	internal virtual GridColumn colCompanyNameTotal2 { get; set; }

	internal virtual GridColumn colCompanyNameTotal3 { get; set; }

	internal virtual GridColumn colConversationTopic { get; set; }

	internal virtual GridColumn colCreationTime { get; set; }

	internal virtual GridColumn colCustomerID { get; set; }

	internal virtual GridColumn colDepartment1 { get; set; }

	internal virtual GridColumn colEmail1Address { get; set; }

	internal virtual GridColumn colEmail2Address { get; set; }

	internal virtual GridColumn colEmail3Address { get; set; }

	internal virtual GridColumn colEntryID { get; set; }

	internal virtual GridColumn colFileAs1 { get; set; }

	internal virtual GridColumn colFirstName1 { get; set; }

	internal virtual GridColumn colFolderName { get; set; }
}
