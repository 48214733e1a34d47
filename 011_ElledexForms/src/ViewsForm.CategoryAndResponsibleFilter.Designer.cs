using System;
using System.Windows.Forms;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms;

public partial class ViewsForm
{
    private void RepositoryItemComboBoxKategorien_ButtonClick(object sender, DevExpress.XtraEditors.Controls.ButtonPressedEventArgs e)
    {
        try
        {
            if (e.Button.Kind == DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)
            {
                BarEditItemKategorien.EditValue = "";
                BarEditItemKategorien.SuperTip.Items.Clear();
            }
            else
            {
                try
                {
                    if (currentView.Name == "Kontakte-Sync-Lokal")
                    {
                        BarEditItemKategorien.EditValue = colCategories.GetFilterValues().ConcatWith(";");
                    }
                }
                catch (Exception ex)
                {
                    ex.Save();
                }

                var filterCat = Conversions.ToString(BarEditItemKategorien.EditValue);
                using (var frmCategories = new CategoriesForm())
                {
                    frmCategories.Categories = filterCat;
                    if (frmCategories.ShowDialog(this) == DialogResult.OK)
                    {
                        BarEditItemKategorien.EditValue = frmCategories.Categories;
                    }
                }

                if (BarEditItemKategorien.SuperTip.Items.Count != 0)
                {
                    BarEditItemKategorien.SuperTip.Items.Clear();
                }

                if (!Operators.ConditionalCompareObjectEqual(BarEditItemKategorien.EditValue, "", false))
                {
                    var tTitleItem = new DevExpress.Utils.ToolTipTitleItem() { Text = "Gefilterte Kategorien" };
                    BarEditItemKategorien.SuperTip.Items.Add(tTitleItem);
                    BarEditItemKategorien.SuperTip.Items.Add(BarEditItemKategorien.EditValue.ToString());
                }
            }
        }
        catch (Exception ex)
        {
            ex.Show();
        }
    }

    public void SetFilterEMailNotEmtpy()
    {
        try
        {
            if (GridViewMain.IsNotNull())
            {
                GridViewMain.ActiveFilterString = "[Email1Address] <> '' OR [Email2Address] <> '' OR [Email3Address] <> ''";
            }
        }
        catch (Exception)
        {
        }
    }

    private void SetFilterVorangZusändig(string txt)
    {
        colVorgangZustaendig.FilterInfo = new DevExpress.XtraGrid.Columns.ColumnFilterInfo($"{colVorgangZustaendig.FieldName} = '{txt}'");
    }

    private void RepositoryItemGridLookUpEditZuständig_EditValueChanged(object sender, EventArgs e)
    {
        string txt = Conversions.ToString(NewLateBinding.LateGet(sender, null, "EditValue", new object[] {}, null, null, null));
        if (!string.IsNullOrEmpty(txt))
        {
            txt = txt.Replace("'", "");
        }

        if (GridViewMain.Columns.Count != 0)
        {
            if (string.IsNullOrEmpty(txt))
            {
                colVorgangZustaendig.ClearFilter();
            }
            else
            {
                SetFilterVorangZusändig(txt);
            }
        }
    }
}
