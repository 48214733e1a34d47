using System;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms;

public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
{
    private void BarButtonItemTeilnehmerliste_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        SetColumnsFilterBool(colSeminarTeilnehmerliste);
    }

    private void BarButtonItemZusage_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        SetColumnsFilterBool(colSeminarZugesagt);
    }

    public void SetSeminarNrFilter(string seminarNr)
    {
        try
        {
            if (Operators.ConditionalCompareObjectEqual(BarEditItemSeminarNr.EditValue, "", false))
            {
                BarEditItemSeminarNr.EditValue = seminarNr;

                SetView(My.Resources.Resources.SeminarSeriendruck);

                DockManager1.AutoHideSpeed = 0;
                DockPanelAnsichten.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide;
                RibbonControl1.SelectedPage = RibbonPageSeminar;
            }

            if (StringExtensions.IsEmpty(seminarNr))
                colSeminarNr.ClearFilter();
            else
                colSeminarNr.FilterInfo = new DevExpress.XtraGrid.Columns.ColumnFilterInfo("{0} LIKE '%{1}%'".FormatWith(colSeminarNr.FieldName, seminarNr.Replace("'", "''")));
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }

    private void selection_SelectionCountChanged(object sender, GridCheckMarksSelection.SelectionCountChangedEventArgs e)
    {
        try
        {
            if (e.Count == 0)
            {
                BarButtonItemSelectionClear.Enabled = false;
            }
            else
            {
                BarButtonItemSelectionClear.Enabled = true;

                if (e.Count == 1)
                {
                    BarStaticItemSelectionCount.Caption = "{0} Element ausgewählt".FormatWith(e.Count);
                }
                else
                {
                    BarStaticItemSelectionCount.Caption = "{0} Elemente ausgewählt".FormatWith(e.Count);
                }
            }

            BarStaticItemSelectionCount.SetVisibility(BarButtonItemSelectionClear.Enabled);
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }
}
