using Elledex.Core;
using Elledex.Helpers;
using Elledex.Enums;
using System;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using DevExpress.XtraLayout;
using DevExpress.XtraLayout.Utils;
using DevExpress.XtraVerticalGrid;
using DevExpress.XtraMap;
using Elledex.PreviewHandler.PreviewHandlerHost;
using DevExpress.Spreadsheet;
using DevExpress.XtraRichEdit;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    public partial class AppointmentViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void SetDateFilterCurrentYear()
        {
            try
            {
                ClearDateFilter();
                BarEditItemEnd.EditValue = new DateTime(DateTime.Now.Year, 12, 31);
                BarEditItemStart.EditValue = new DateTime(DateTime.Now.Year, 1, 1);
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        private void SetDateFilterLastYear()
        {
            try
            {
                ClearDateFilter();
                BarEditItemEnd.EditValue = new DateTime(DateTime.Now.Year - 1, 12, 31);
                BarEditItemStart.EditValue = new DateTime(DateTime.Now.Year - 1, 1, 1);
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        private void ClearDateFilter()
        {
            try
            {
                BarEditItemStart.EditValue = null;
                BarEditItemEnd.EditValue = null;
                colStart.ClearFilter();
                colEnd.ClearFilter();
                RepositoryItemDateEdit2.MinValue = Conversions.ToDate("01.01.0001 00:00:00");
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        private void BarButtonItemTA_ItemClick(object sender, ItemClickEventArgs e)
        {
            colTerminType.FilterInfo = new ColumnFilterInfo($"[{colTerminType.FieldName}] = '{TerminType.TerminAbrechnung}'");
        }

        private void BarButtonItemZN_ItemClick(object sender, ItemClickEventArgs e)
        {
            colTerminType.FilterInfo = new ColumnFilterInfo($"[{colTerminType.FieldName}] = '{TerminType.Zeitnachweis}'");
        }
    }
}
