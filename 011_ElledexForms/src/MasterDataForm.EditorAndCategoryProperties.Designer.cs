using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Elledex;
using Elledex.Forms;
using Microsoft.VisualBasic.CompilerServices;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraScheduler.UI;
using DevExpress.XtraBars;
using DevExpress.Utils;

namespace Elledex.Forms;

public partial class MasterDataForm : RibbonForm
{
	#region grid infos
	internal virtual GridColumn colName5
	{
		get => _colName5;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colName5 = value;
	}

	internal virtual GridColumn colDescription5
	{
		get => _colDescription5;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colDescription5 = value;
	}

	internal virtual RepositoryItemGridLookUpEdit RepositoryItemGridLookUpEdit6
	{
		get => _RepositoryItemGridLookUpEdit6;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			KeyEventHandler value2 = RepositoryItemGridLookUpEdit_KeyUp;
			EventHandler value3 = RepositoryItemGridLookUpEdit_Popup;
			RepositoryItemGridLookUpEdit repositoryItemGridLookUpEdit = _RepositoryItemGridLookUpEdit6;
			if (repositoryItemGridLookUpEdit != null)
			{
				repositoryItemGridLookUpEdit.KeyUp -= value2;
				repositoryItemGridLookUpEdit.Popup -= value3;
			}
			_RepositoryItemGridLookUpEdit6 = value;
			repositoryItemGridLookUpEdit = _RepositoryItemGridLookUpEdit6;
			if (repositoryItemGridLookUpEdit != null)
			{
				repositoryItemGridLookUpEdit.KeyUp += value2;
				repositoryItemGridLookUpEdit.Popup += value3;
			}
		}
	}

	internal virtual GridView RepositoryItemGridLookUpEdit6View
	{
		get => _RepositoryItemGridLookUpEdit6View;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			KeyEventHandler value2 = RepositoryItemGridLookUpEdit_KeyUp;
			GridView repositoryItemGridLookUpEdit6View = _RepositoryItemGridLookUpEdit6View;
			if (repositoryItemGridLookUpEdit6View != null)
			{
				((DevExpress.XtraGrid.Views.Base.BaseView)repositoryItemGridLookUpEdit6View).KeyUp -= value2;
			}
			_RepositoryItemGridLookUpEdit6View = value;
			repositoryItemGridLookUpEdit6View = _RepositoryItemGridLookUpEdit6View;
			if (repositoryItemGridLookUpEdit6View != null)
			{
				((DevExpress.XtraGrid.Views.Base.BaseView)repositoryItemGridLookUpEdit6View).KeyUp += value2;
			}
		}
	}

	internal virtual GridColumn colName6
	{
		get => _colName6;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colName6 = value;
	}

	internal virtual GridColumn colDescription6
	{
		get => _colDescription6;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colDescription6 = value;
	}

	internal virtual RepositoryItemDuration RepositoryItemDurationEdit
	{
		get => _RepositoryItemDurationEdit;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _RepositoryItemDurationEdit = value;
	}

	internal virtual RepositoryItemMemoEdit RepositoryItemMemoEdit1
	{
		get => _RepositoryItemMemoEdit1;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _RepositoryItemMemoEdit1 = value;
	}

	internal virtual GridColumn colAdminModus
	{
		get => _colAdminModus;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colAdminModus = value;
	}

	internal virtual RepositoryItemLookUpEdit RepositoryItemLookUpEditTemplates
	{
		get => _RepositoryItemLookUpEditTemplates;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _RepositoryItemLookUpEditTemplates = value;
	}

	internal virtual RepositoryItemImageComboBox RepositoryItemImageComboBoxStatusOL
	{
		get => _RepositoryItemImageComboBoxStatusOL;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			CancelEventHandler value2 = RepositoryItemImageComboBoxStatusOL_EditValueChanged;
			RepositoryItemImageComboBox repositoryItemImageComboBoxStatusOL = _RepositoryItemImageComboBoxStatusOL;
			if (repositoryItemImageComboBoxStatusOL != null)
			{
				repositoryItemImageComboBoxStatusOL.Validating -= value2;
			}
			_RepositoryItemImageComboBoxStatusOL = value;
			repositoryItemImageComboBoxStatusOL = _RepositoryItemImageComboBoxStatusOL;
			if (repositoryItemImageComboBoxStatusOL != null)
			{
				repositoryItemImageComboBoxStatusOL.Validating += value2;
			}
		}
	}

	internal virtual RepositoryItemImageComboBox RepositoryItemImageComboBoxImportance
	{
		get => _RepositoryItemImageComboBoxImportance;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _RepositoryItemImageComboBoxImportance = value;
	}
	internal virtual GridColumn colComment
	{
		get => _colComment;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colComment = value;
	}
	#endregion // grid infos

	internal virtual BarStaticItem BarStaticItemCount
	{
		get => _BarStaticItemCount;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _BarStaticItemCount = value;
	}

	internal virtual BarButtonItem btnUserImportActiveDirectory
	{
		get => _btnUserImportActiveDirectory;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			ItemClickEventHandler value2 = BarButtonItemUserActiveDirectory_ItemClick;
			BarButtonItem btnUserImportActiveDirectory = _btnUserImportActiveDirectory;
			if (btnUserImportActiveDirectory != null)
			{
				((BarItem)btnUserImportActiveDirectory).ItemClick -= value2;
			}
			_btnUserImportActiveDirectory = value;
			btnUserImportActiveDirectory = _btnUserImportActiveDirectory;
			if (btnUserImportActiveDirectory != null)
			{
				((BarItem)btnUserImportActiveDirectory).ItemClick += value2;
			}
		}
	}
	internal virtual GridColumn colID
	{
		get => _colID;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colID = value;
	}

	internal virtual GridColumn colStandort
	{
		get => _colStandort;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colStandort = value;
	}

	internal virtual GridColumn colInaktiv
	{
		get => _colInaktiv;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colInaktiv = value;
	}
	internal virtual BarButtonItem btnSalutions
	{
		get => _btnSalutions;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			ItemClickEventHandler value2 = btnSalutions_ItemClick;
			BarButtonItem btnSalutions = _btnSalutions;
			if (btnSalutions != null)
			{
				((BarItem)btnSalutions).ItemClick -= value2;
			}
			_btnSalutions = value;
			btnSalutions = _btnSalutions;
			if (btnSalutions != null)
			{
				((BarItem)btnSalutions).ItemClick += value2;
			}
		}
	}

	internal virtual BarButtonItem btnPosition
	{
		get => _btnPosition;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			ItemClickEventHandler value2 = btnPosition_ItemClick;
			BarButtonItem btnPosition = _btnPosition;
			if (btnPosition != null)
			{
				((BarItem)btnPosition).ItemClick -= value2;
			}
			_btnPosition = value;
			btnPosition = _btnPosition;
			if (btnPosition != null)
			{
				((BarItem)btnPosition).ItemClick += value2;
			}
		}
	}

	internal virtual BarButtonItem btnProfession
	{
		get => _btnProfession;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			ItemClickEventHandler value2 = btnProfession_ItemClick;
			BarButtonItem btnProfession = _btnProfession;
			if (btnProfession != null)
			{
				((BarItem)btnProfession).ItemClick -= value2;
			}
			_btnProfession = value;
			btnProfession = _btnProfession;
			if (btnProfession != null)
			{
				((BarItem)btnProfession).ItemClick += value2;
			}
		}
	}

	internal virtual BarButtonItem btnTitlePredicate
	{
		get => _btnTitlePredicate;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			ItemClickEventHandler value2 = btnTitlePredicate_ItemClick;
			BarButtonItem btnTitlePredicate = _btnTitlePredicate;
			if (btnTitlePredicate != null)
			{
				((BarItem)btnTitlePredicate).ItemClick -= value2;
			}
			_btnTitlePredicate = value;
			btnTitlePredicate = _btnTitlePredicate;
			if (btnTitlePredicate != null)
			{
				((BarItem)btnTitlePredicate).ItemClick += value2;
			}
		}
	}

	internal virtual BarButtonItem btnTitleAcademic
	{
		get => _btnTitleAcademic;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			ItemClickEventHandler value2 = btnTitleAcademic_ItemClick;
			BarButtonItem btnTitleAcademic = _btnTitleAcademic;
			if (btnTitleAcademic != null)
			{
				((BarItem)btnTitleAcademic).ItemClick -= value2;
			}
			_btnTitleAcademic = value;
			btnTitleAcademic = _btnTitleAcademic;
			if (btnTitleAcademic != null)
			{
				((BarItem)btnTitleAcademic).ItemClick += value2;
			}
		}
	}

	internal virtual BarButtonItem btnLetterSalution
	{
		get => _btnLetterSalution;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			ItemClickEventHandler value2 = btnLetterSalution_ItemClick;
			BarButtonItem btnLetterSalution = _btnLetterSalution;
			if (btnLetterSalution != null)
			{
				((BarItem)btnLetterSalution).ItemClick -= value2;
			}
			_btnLetterSalution = value;
			btnLetterSalution = _btnLetterSalution;
			if (btnLetterSalution != null)
			{
				((BarItem)btnLetterSalution).ItemClick += value2;
			}
		}
	}

	internal virtual BarButtonItem btnLetterEnding
	{
		get => _btnLetterEnding;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			ItemClickEventHandler value2 = btnLetterEnding_ItemClick;
			BarButtonItem btnLetterEnding = _btnLetterEnding;
			if (btnLetterEnding != null)
			{
				((BarItem)btnLetterEnding).ItemClick -= value2;
			}
			_btnLetterEnding = value;
			btnLetterEnding = _btnLetterEnding;
			if (btnLetterEnding != null)
			{
				((BarItem)btnLetterEnding).ItemClick += value2;
			}
		}
	}

	internal virtual BarButtonItem btnSuffix
	{
		get => _btnSuffix;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			ItemClickEventHandler value2 = btnNameAffix_ItemClick;
			BarButtonItem btnSuffix = _btnSuffix;
			if (btnSuffix != null)
			{
				((BarItem)btnSuffix).ItemClick -= value2;
			}
			_btnSuffix = value;
			btnSuffix = _btnSuffix;
			if (btnSuffix != null)
			{
				((BarItem)btnSuffix).ItemClick += value2;
			}
		}
	}

	internal virtual GridColumn colFirstname
	{
		get => _colFirstname;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colFirstname = value;
	}
	internal virtual GridColumn colLastName
	{
		get => _colLastName;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colLastName = value;
	}

	internal virtual GridColumn colTitle
	{
		get => _colTitle;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colTitle = value;
	}

	internal virtual GridColumn colWithOutPreSelectionInvisible
	{
		get => _colWithOutPreSelectionInvisible;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colWithOutPreSelectionInvisible = value;
	}

	internal virtual GridColumn colPosition
	{
		get => _colPosition;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colPosition = value;
	}

	internal virtual GridColumn colMasterDataUser
	{
		get => _colMasterDataUser;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colMasterDataUser = value;
	}

	internal virtual GridColumn colDummyUser
	{
		get => _colDummyUser;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colDummyUser = value;
	}

	internal virtual GridColumn colStartElledexTimer
	{
		get => _colStartElledexTimer;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colStartElledexTimer = value;
	}

	internal virtual BarButtonItem btnCategories
	{
		get => _btnCategories;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			ItemClickEventHandler value2 = btnCategories_ItemClick;
			BarButtonItem btnCategories = _btnCategories;
			if (btnCategories != null)
			{
				((BarItem)btnCategories).ItemClick -= value2;
			}
			_btnCategories = value;
			btnCategories = _btnCategories;
			if (btnCategories != null)
			{
				((BarItem)btnCategories).ItemClick += value2;
			}
		}
	}

	internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupCategorien
	{
		get => _RibbonPageGroupCategorien;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _RibbonPageGroupCategorien = value;
	}

	internal virtual GridColumn colColour
	{
		get => _colColour;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colColour = value;
	}

	internal virtual ImageCollection ImageCollectionColors
	{
		get => _ImageCollectionColors;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _ImageCollectionColors = value;
	}

	internal virtual RepositoryItemImageComboBox RepositoryItemImageComboBoxCatColor
	{
		get => _RepositoryItemImageComboBoxCatColor;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _RepositoryItemImageComboBoxCatColor = value;
	}

	internal virtual BarButtonItem btnCategoriesReadFromOL
	{
		get => _btnCategoriesReadFromOL;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			ItemClickEventHandler value2 = btnCategoriesReadFromOL_ItemClick;
			BarButtonItem btnCategoriesReadFromOL = _btnCategoriesReadFromOL;
			if (btnCategoriesReadFromOL != null)
			{
				((BarItem)btnCategoriesReadFromOL).ItemClick -= value2;
			}
			_btnCategoriesReadFromOL = value;
			btnCategoriesReadFromOL = _btnCategoriesReadFromOL;
			if (btnCategoriesReadFromOL != null)
			{
				((BarItem)btnCategoriesReadFromOL).ItemClick += value2;
			}
		}
	}
	internal virtual GridColumn colIsDeleted
	{
		get => _colIsDeleted;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colIsDeleted = value;
	}

	internal virtual GridColumn colShortCut
	{
		get => _colShortCut;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colShortCut = value;
	}

	internal virtual RepositoryItemImageComboBox RepositoryItemImageComboBoxShortcutKeys
	{
		get => _RepositoryItemImageComboBoxShortcutKeys;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			EventHandler value2 = RepositoryItemImageComboBoxShortcutKeys_EditValueChanged;
			RepositoryItemImageComboBox repositoryItemImageComboBoxShortcutKeys = _RepositoryItemImageComboBoxShortcutKeys;
			if (repositoryItemImageComboBoxShortcutKeys != null)
			{
				((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemImageComboBoxShortcutKeys).EditValueChanged -= value2;
			}
			_RepositoryItemImageComboBoxShortcutKeys = value;
			repositoryItemImageComboBoxShortcutKeys = _RepositoryItemImageComboBoxShortcutKeys;
			if (repositoryItemImageComboBoxShortcutKeys != null)
			{
				((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemImageComboBoxShortcutKeys).EditValueChanged += value2;
			}
		}
	}

	internal virtual RepositoryItemImageComboBox RepositoryItemImageComboBoxCatShortcutKey
	{
		get => _RepositoryItemImageComboBoxCatShortcutKey;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			EventHandler value2 = RepositoryItemImageComboBoxShortcutKeys_EditValueChanged;
			RepositoryItemImageComboBox repositoryItemImageComboBoxCatShortcutKey = _RepositoryItemImageComboBoxCatShortcutKey;
			if (repositoryItemImageComboBoxCatShortcutKey != null)
			{
				((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemImageComboBoxCatShortcutKey).EditValueChanged -= value2;
			}
			_RepositoryItemImageComboBoxCatShortcutKey = value;
			repositoryItemImageComboBoxCatShortcutKey = _RepositoryItemImageComboBoxCatShortcutKey;
			if (repositoryItemImageComboBoxCatShortcutKey != null)
			{
				((DevExpress.XtraEditors.Repository.RepositoryItem)repositoryItemImageComboBoxCatShortcutKey).EditValueChanged += value2;
			}
		}
	}
	internal virtual GridColumn colDeleteLocalCategories
	{
		get => _colDeleteLocalCategories;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _colDeleteLocalCategories = value;
	}

	internal virtual BarButtonItem btnDeleteCategories
	{
		get => _btnDeleteCategories;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set {
			ItemClickEventHandler value2 = BarButtonItemDeleteCategories_ItemClick;
			BarButtonItem btnDeleteCategories = _btnDeleteCategories;
			if (btnDeleteCategories != null)
			{
				((BarItem)btnDeleteCategories).ItemClick -= value2;
			}
			_btnDeleteCategories = value;
			btnDeleteCategories = _btnDeleteCategories;
			if (btnDeleteCategories != null)
			{
				((BarItem)btnDeleteCategories).ItemClick += value2;
			}
		}
	}

	internal virtual PopupMenu PopupMenuCategories
	{
		get => _PopupMenuCategories;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _PopupMenuCategories = value;
	}
}
