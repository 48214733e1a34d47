using System;
using System.Linq;
using Elledex.Core;

namespace Elledex.Forms
{
    /// <summary>
    /// MasterDataForm class
    /// </summary>
    public partial class MasterDataForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        /// <summary>
        /// OnActivityBtnColorItemClick
        /// </summary>
        private void BarButtonItemActivityBtnColor_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            this.ValidateAndCloseEditor();

            this.MasterDataBindingSource.DataMember = "ActivityButtons";
            this.LoadLayout(ButtonSender.ActivityBtn);

            this.colName.ColumnEdit = null;
            this.SetFormText("", e.Item.Caption);
        }

        /// <summary>
        /// OnTimerBtnsItemClick
        /// </summary>
        private void BarButtonItemTimerBtns_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            this.ValidateAndCloseEditor();

            this.MasterDataBindingSource.DataMember = "TimerButtons";
            this.LoadLayout(ButtonSender.TimerBtn);

            this.colName.ColumnEdit = null;
            this.SetFormText("", e.Item.Caption);
        }

        /// <summary>
        /// LoadLayout
        /// </summary>
        private void LoadLayout(ButtonSender p_sender)
        {
            try
            {
                this.colName.ColumnEdit = this.RepositoryItemTextEditFilePath;
                var loc_OnShowLayoutDataBtnsCols = new Action(() =>
				{
                    this.colID.Visible =
                    this.colWithOutPreSelectionInvisible.Visible =
                    this.colStartElledexTimer.Visible =
                    this.colOutlookFolderPathFilter.Visible =
                    this.colTotalWorkTarget.Visible =
                    this.colUseActualWorkTimer.Visible =
                    this.colIsContactModulTaskUser.Visible = false;
					
                    this.colID.ToolTip = "";
				});
                var loc_OnShowLayoutSubjectBtnsCols = new Action(() =>
				{
                    this.colWithOutPreSelectionInvisible.Visible = 
                    this.colStartElledexTimer.Visible = 
                    this.colIsContactModulTaskUser.Visible = false;
				});
                var loc_OnShowLayoutIndexBtnsCols = new Action(() =>
				{
                    this.colID.Visible =
                    this.colIsContactModulTaskUser.Visible = false;
                    this.colID.ToolTip = "";
				});
                // The shared grid holds the columns of every table: a table shows those of its rows' fields, and a table of
                // buttons the columns that GridViewMain_CustomUnboundColumnData fills from them; not those of an index without a name
                // (Tag false). The subjects, index and status tables take these first, then their own changes.
                var loc_OnShowLayoutOwnCols = new Action(() =>
                {
                    var loc_Fields = System.Windows.Forms.ListBindingHelper.GetListItemProperties(this.MasterDataBindingSource.List);
                    var loc_Buttons = System.Windows.Forms.ListBindingHelper.GetListItemType(this.MasterDataBindingSource.List) == typeof(Core.Items.MasterData.Button);
                    this.GridViewMain.Columns.ForEach(p_x => p_x.Visible = !Equals(p_x.Tag, false) && (loc_Buttons && new[] { this.colActivityBtnColor, this.colLongText, this.colShortCutSTRG }.Contains(p_x)
                        || p_x.FieldName.Split('.').Aggregate(loc_Fields, (p_props, p_name) => p_props?.Find(p_name, false)?.GetChildProperties()) != null));
                });
                if (this.lastView != ButtonSender.None)
                    this.MasterDataGridControl.MainView.CastTo<DevExpress.XtraGrid.Views.Grid.GridView>().SaveLayoutToXml(true, "", false, false);

                this.MasterDataGridControl.Visible = true;
                this.MasterDataGridControl.MainView.CastTo<DevExpress.XtraGrid.Views.Grid.GridView>().ClearGrouping();
                this.MasterDataGridControl.MainView = this.GridViewMain;
                if (p_sender != ButtonSender.AdrField)
                    loc_OnShowLayoutDataBtnsCols();

                switch (p_sender)
                {
                    case ButtonSender.None:
                        {
                            this.MasterDataBindingSource.Sort = "";
                            this.MasterDataGridControl.Visible = false;
                            this.MasterDataGridControl.MainView.Name = "";
                            break;
                        }

                    case ButtonSender.Subject:
                        {
                            loc_OnShowLayoutOwnCols();
                            loc_OnShowLayoutSubjectBtnsCols();
                            loc_OnShowLayoutIndexBtnsCols();

                            this.colOutlookFolderPathFilter.VisibleIndex = 99;
                            this.colOutlookFolderPathFilter.Visible = true;
                            this.colTotalWorkTarget.VisibleIndex = 100;
                            this.colTotalWorkTarget.Visible = true;

                            this.MasterDataGridControl.MainView.Name = "Subject";
                            break;
                        }

                    case ButtonSender.AdrField:
                        {
                            this.MasterDataGridControl.MainView = this.GridViewAdrFields;
                            var loc_Columns = this.GridViewAdrFields.Columns.Select(p_x => p_x).ToList();
                            var loc_VIsibleIndex = 2;
                            loc_Columns
                                .Where(p_x => p_x.Visible)
                                .OrderBy(p_or => p_or.FieldName)
                                .ForEach(p_x =>
                                {
                                    p_x.VisibleIndex = loc_VIsibleIndex++;
                                });
                            this.GridViewAdrFields.Columns.ColumnByFieldName("Name").VisibleIndex = 0;
                            this.GridViewAdrFields.Columns.ColumnByFieldName("Description").VisibleIndex = 1;
                            this.GridViewAdrFields.Columns.ColumnByFieldName("{0}.ItemsString".FormatWith(this.MasterDataBindingSource.DataMember)).Visible = false;
                            this.GridViewAdrFields.Columns.ColumnByFieldName("{0}.DefaultValue".FormatWith(this.MasterDataBindingSource.DataMember)).Visible = false;
                            this.MasterDataGridControl.MainView.Name = "AdrFields";
                            break;
                        }

                    case ButtonSender.Index1:
                    case ButtonSender.Index2:
                    case ButtonSender.Index3:
                    case ButtonSender.Index4:
                    case ButtonSender.Index5:
                    case ButtonSender.Index6:
                        {
                            loc_OnShowLayoutOwnCols();
                            loc_OnShowLayoutSubjectBtnsCols();
                            loc_OnShowLayoutIndexBtnsCols();

                            this.GridViewMain.Columns.ColumnByName("col{0}".FormatWith(p_sender.ToString())).Visible = false;
                            this.GridViewMain.Columns.ColumnByName("col{0}Default".FormatWith(p_sender.ToString())).Visible = false;
                            this.colStartElledexTimer.VisibleIndex = 20;
                            this.colStartElledexTimer.Visible = true;

                            if (p_sender != ButtonSender.Index1)
                            {
                                this.colWithOutPreSelectionInvisible.VisibleIndex = 21;
                                this.colWithOutPreSelectionInvisible.Visible = true;
                            }

                            this.colOutlookFolderPathFilter.VisibleIndex = 22;
                            this.colOutlookFolderPathFilter.Visible = true;
                            this.colUseActualWorkTimer.VisibleIndex = 23;
                            this.colUseActualWorkTimer.Visible = true;
                            this.colTotalWorkTarget.VisibleIndex = 24;
                            this.colTotalWorkTarget.Visible = true;

                            this.MasterDataGridControl.MainView.Name = "IndexFields";
                            break;
                        }

                    case ButtonSender.States:
                        {
                            loc_OnShowLayoutOwnCols();
                            loc_OnShowLayoutSubjectBtnsCols();

                            this.colID.Visible = true;
                            this.colID.ToolTip = "";
                            this.colID.SortOrder = DevExpress.Data.ColumnSortOrder.Ascending;

                            this.MasterDataGridControl.MainView.Name = p_sender.ToString();
                            break;
                        }
                    case ButtonSender.TimerBtn:
                        {
                            loc_OnShowLayoutSubjectBtnsCols();
                            loc_OnShowLayoutOwnCols();
                            this.MasterDataGridControl.MainView.Name = p_sender.ToString();
                            break;
                        }

                    default:
                        {
                            loc_OnShowLayoutSubjectBtnsCols();
                            loc_OnShowLayoutOwnCols();
                            this.MasterDataGridControl.MainView.Name = p_sender.ToString();
                            break;
                        }
                }

                this.SetStatusText();
                if (MasterDataGridControl.MainView.Name.IsNotEmpty() && MasterDataGridControl.MainView.Name.Contains("Index") == false)
                {
                    this.MasterDataGridControl.MainView.CastTo<DevExpress.XtraGrid.Views.Grid.GridView>().RestoreLayoutFromXml(false, false, "");
                    if (p_sender == ButtonSender.Subject)
                    {
                        this.colOutlookFolderPathFilter.Visible = true;
                        this.colTotalWorkTarget.Visible = true;
                    }
                }
                this.MasterDataGridControl.MainView.CastTo<DevExpress.XtraGrid.Views.Grid.GridView>().Columns.Where(p_x => p_x.Visible == false && p_x.GroupIndex < 0).ForEach(p_x => p_x.SortIndex = 99);
                this.GridViewMain.BestFitColumns();
                this.GridViewMain.ExpandAllGroups();

                if (p_sender == ButtonSender.Users)
                {
                    if (Elledex.Core.Common.LicInfo.IsContactModule == false || Elledex.Core.Common.LicInfo.ContactModulTaskUser == 0)
                    {
                        this.colIsContactModulTaskUser.Visible = false;
                        this.colIsContactModulTaskUser.OptionsColumn.ShowInCustomizationForm = false;
                    }
                }
            }
            catch (Exception p_ex)
            {
                p_ex.Show("");
            }
            finally
            {
                this.lastView = p_sender;
            }
        }
    }
}
