using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.Utils.Drawing;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.DXErrorProvider;
using DevExpress.XtraEditors.Mask;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraLayout;
using Elledex;
using Elledex.Core;
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using System;
using System.Reactive.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Elledex.Forms
{
	public partial class MasterDataForm : RibbonForm
	{
        private void btnLetterSalution_ItemClick(object sender, ItemClickEventArgs e)
        {
            ValidateAndCloseEditor();
            MasterDataBindingSource.DataMember = "LetterSalution";
            LoadLayout(ButtonSender.Misc);
            SetFormText("", e.Item.Caption);
            this.ShowMsgBox("Vor der Editierung dieser Werte Lesen Sie sich bitte den entsprechenden Abschnitt des Handbuchs durch!");
        }

        private void btnLetterEnding_ItemClick(object sender, ItemClickEventArgs e)
        {
            ValidateAndCloseEditor();
            MasterDataBindingSource.DataMember = "LetterEnding";
            LoadLayout(ButtonSender.Misc);
            SetFormText("", e.Item.Caption);
        }

        private void ShowCategories()
        {
            try
            {
                if (!ModulCats())
                {
                    this.ShowMsgBox("Diese Funktion ist nur verfügbar, wenn Sie eine Lizenz für das Kategorien-Modul besitzen.");
                }
                else
                {
                    ValidateAndCloseEditor();
                    MasterDataBindingSource.DataMember = "Categories";
                    LoadLayout(ButtonSender.Categories);
                    SetFormText("", btnCategories.Caption);
                    colName.SortOrder = ColumnSortOrder.Ascending;
                    GridViewMain.FocusedRowHandle = 0;
                    GridViewMain.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect;
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Show("");
                ProjectData.ClearProjectError();
            }
        }

        private void btnStates_ItemClick(object sender, ItemClickEventArgs e)
        {
            ValidateAndCloseEditor();
            MasterDataBindingSource.DataMember = "States";
            LoadLayout(ButtonSender.States);
            SetFormText("", e.Item.Caption);
        }
	}
}
