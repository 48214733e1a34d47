using System;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraLayout;
using Elledex.Core;
using Elledex.Core.Items;
using Elledex.Forms.FSXtraGrid;
using Elledex.Transfer;
using PGK.Extensions;

namespace Elledex.Forms
{
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void GridViewSearchSetStatusText()
        {
            try
            {
                DockPanelSearch.Text = string.Format("Suche ({0}) - {1}", GridControlSearch.MainView.RowCount, BarEditItemMarqueeSearch.Caption);
            }
            catch (Exception ex)
            {
                ex.SaveIfDebugmodus();
            }
        }

        private void txtSearch_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (e.KeyChar.ToString() == char.ConvertFromUtf32(13))
            {
                btnSearch.Text = txtbtnSearch1;
                btnSearch.PerformClick();
            }
            else if (e.KeyChar.ToString() == char.ConvertFromUtf32(27))
            {
                btnSearch.Text = txtbtnSearch2;
                btnSearch.PerformClick();
            }
        }

        private void SetIcons()
        {
            bool updateStarted = false;
            try
            {
                // --------------------------------------------------------------------
                var gvSearchResults = (DevExpress.XtraGrid.Views.Grid.GridView)GridControlSearch.MainView;
                if (gvSearchResults.RowCount > 0)
                {
                    GridControlSearch.BeginUpdate();
                    updateStarted = true;
                    // ### Vorbereitung:

                    // --------------------------------------------------------------------
                    // ## alle Gruppierungen löschen
                    foreach (DevExpress.XtraGrid.Columns.GridColumn item in gvSearchResults.GroupedColumns)
                    {
                        item.UnGroup();
                        item.Visible = true;
                    }

                    // --------------------------------------------------------------------
                    // ## icons löschen
                    icons.Clear();

                    // --------------------------------------------------------------------
                    // ## alle rows selektieren
                    // [2024.09.17]
                    DevExpress.XtraGrid.Columns.GridColumn column;
                    if (gvSearchResults == GridViewSearch)
                    {
                        column = colFileExtension;
                    }
                    else
                    {
                        column = GridColumnAPIViewExtension;
                    }

                    column.Group(); // [17.09.2024]

                    // --------------------------------------------------------------------
                    gvSearchResults.SelectAll();

                    // --------------------------------------------------------------------
                    // ## für alle rows die icons suchen und hinzufügen
                    try
                    {
                        var selectedRows = gvSearchResults.GetSelectedRows();
                        foreach (var rowHandle in selectedRows)
                        {
                            var groupValue = gvSearchResults.GetGroupRowValue(rowHandle).ToString().ToLower();
                            groupValue = groupValue.Replace(".", ""); // [2024.09.17]
                            if (!icons.ContainsKey(groupValue) & !string.IsNullOrEmpty(groupValue))
                            {
                                icons.Add(groupValue, FileExtensions.GetIconForExtension(groupValue, FileExtensions.ShellIconSize.SmallIcon));
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // Ignorieren und weiter ...
                    }

                    // --------------------------------------------------------------------
                    // ## gruppierung wieder aufheben
                    column.UnGroup();
                    column.Visible = false;
                    ImageListSearch.Images.Clear();
                    RepositoryItemImageComboBoxSearch.Items.Clear();
                    int imgCount = 0;
                    foreach (var icon in icons)
                    {
                        if (!ImageListSearch.Images.ContainsKey(icon.Key) & icon.Value != null)
                        {
                            ImageListSearch.Images.Add(icon.Key, icon.Value);
                            RepositoryItemImageComboBoxSearch.Items.Add(new DevExpress.XtraEditors.Controls.ImageComboBoxItem() { Description = icon.Key, Value = icon.Key, ImageIndex = imgCount });
                            imgCount += 1;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ex.Show();
            }
            finally
            {
                if (updateStarted)
                {
                    GridControlSearch.EndUpdate();
                }
            }
        }

        private void ToolStripMenuItemTask_Click(object sender, EventArgs e)
        {
            AddDocsInTaskAsLink(GridViewMain.GetXPObjectFromGridViewFocusedRow<XPOActivity>(UnitOfWork1), GetSelectedDocPathFromGridControlSearch(), false);
        }
    }
}
