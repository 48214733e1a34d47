using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Popup;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using static Elledex.Core.Items.MasterData;

namespace Elledex.Forms;

public partial class MasterDataForm : RibbonForm
{
	private void SetStatusText()
	{
		var masterDataBindingSource = MasterDataBindingSource;
		if (masterDataBindingSource.DataMember == "Users")
		{
			BarStaticItemCount.Caption = "Anzahl: {0} ({1} aktiv)".FormatWith(GridViewMain.DataRowCount, MasterData.GetActiveUserCount());
		}
		else
		{
			BarStaticItemCount.Caption = "Anzahl: {0}".FormatWith(GridViewMain.DataRowCount);
		}
	}

	private void RepositoryItemButtonEditAdrField_ButtonClick(object sender, ButtonPressedEventArgs e)
	{
		try
		{
			var propertyName = GridViewAdrFields.FocusedColumn.FieldName.GetBefore(".");
			var adrField = (AdrField) GridViewAdrFields.GetFocusedRow();
			var bindingList = (BindingList<AdrField>) MasterData.GetPropertyValue(propertyName);
			var template = (AdrFieldTemplate) adrField.GetPropertyValue(propertyName);
			bindingList.ForEach(a => a.IsSelected = template.ItemsString.Split('\\').Contains(a.Name));
			using (var masterDataIndexForm = new MasterDataIndexForm())
			{
				masterDataIndexForm.colSelected.FieldName = "IsSelected";
				masterDataIndexForm.IndexGridControl.DataSource = bindingList;
				if (masterDataIndexForm.ShowDialog() == DialogResult.OK)
				{
					template.ItemsString = bindingList.NamesToString();
				}
			}

			ValidateChildren();
		}
		catch (Exception ex)
		{
			ProjectData.SetProjectError(ex);
			ex.Show();
			ProjectData.ClearProjectError();
		}
	}

	private void RepositoryItemButtonEditIndex_ButtonClick(object sender, ButtonPressedEventArgs e)
	{
		try
		{
			string fieldName = GridViewMain.FocusedColumn.FieldName.GetBefore(".");
			using (var masterDataIndexForm = new MasterDataIndexForm())
			{
				if (MasterDataBindingSource.DataMember == "Subjects")
				{
					Subject subject = (Subject)GridViewMain.GetFocusedRow();
					masterDataIndexForm.AddIndexList((BindingList<Index>)MasterData.GetPropertyValue(fieldName), (IndexList)subject.GetPropertyValue(fieldName));
					if (masterDataIndexForm.ShowDialog() == DialogResult.OK)
					{
						IndexList indexList = masterDataIndexForm.GetIndexList();
						indexList.DefaultValue = ((IndexList)subject.GetPropertyValue(fieldName)).DefaultValue;
						subject.SetPropertyValue(fieldName, indexList);
					}
				}
				else
				{
					Index index = (Index)GridViewMain.GetFocusedRow();
					masterDataIndexForm.AddIndexList((BindingList<Index>)MasterData.GetPropertyValue(fieldName), (IndexList)index.GetPropertyValue(fieldName));
					if (masterDataIndexForm.ShowDialog() == DialogResult.OK)
					{
						IndexList indexList2 = masterDataIndexForm.GetIndexList();
						indexList2.DefaultValue = ((IndexList)index.GetPropertyValue(fieldName)).DefaultValue;
						index.SetPropertyValue(fieldName, indexList2);
					}
				}
			}
			ValidateChildren();
		}
		catch (Exception ex)
		{
			ProjectData.SetProjectError(ex);
			ex.Show();
			ProjectData.ClearProjectError();
		}
	}

	private void RepositoryItemGridLookUpEdit_KeyUp(object sender, KeyEventArgs e)
	{
		GridLookUpEdit gridLookUpEdit;
		if (sender is GridLookUpEdit)
		{
			gridLookUpEdit = (GridLookUpEdit)sender;
		}
		else
		{
			gridLookUpEdit = ((PopupGridLookUpEditForm)((GridView)sender).GridControl.Parent).OwnerEdit;
		}
		if (e.KeyCode == Keys.Delete)
		{
			gridLookUpEdit.ClosePopup();
			gridLookUpEdit.EditValue = "";
		}
	}
}
