/*
 * Creates an XPO unit of work for each session the instant-feedback source requests and disposes
 * it when that session is dismissed. It opens the SharePoint location of the folder that holds
 * Path, and fills default values into new permission grid rows. The UI handlers pass any exception
 * to Save instead of letting it propagate.
 */
using PGK.Extensions;
using System;
using System.Windows.Forms;
using DevExpress.XtraBars.Ribbon;
using DevExpress.Xpo;
using Elledex.Core;
using static Elledex.Core.APIOI;
using Elledex.Core.Items;

namespace Elledex.Forms;

public partial class SharepointPermissonForm : RibbonForm
{
    private void XpInstantFeedbackSource_DismissSession(object sender, ResolveSessionEventArgs e)
    {
        // This pairs with ResolveSession, so each unit of work created there is disposed here.
        e.Session.Dispose();
    }

    private void XpInstantFeedbackSource_ResolveSession(object sender, ResolveSessionEventArgs e)
    {
        e.Session = UnitOfWorkExtensions.CreateUnitOfWork();
    }

    private void BarButtonItemShowOnline_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        try
        {
            ValidateAndCloseEditor();
            // GetDirectoryName drops the last path segment, so for a Path like a/b/c.docx the
            // folder a/b is opened.
            Documents.GetOrOpenSharePointPath(System.IO.Path.GetDirectoryName(Path), openBrowserAlways: true);
        }
        catch (Exception ex)
        {
            ex.Save();
        }
    }

    private void GridViewMain_InitNewRow(object sender, DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs e)
    {
        try
        {
            // Defaults are written only when isShown is true; rows initialized before then keep
            // their blank values.
            if (isShown)
            {
                GridViewMain.SetRowCellValue(-2147483647, colCanRead, true);
                GridViewMain.SetRowCellValue(-2147483647, colTyp, PermissonTyp.EMail);
                // Bindings are reset before the groups are expanded and the last visible row is
                // moved to, and then the email column is focused.
                BindingSourcePerMissonsSharepoint.ResetBindings(true);
                GridViewMain.ExpandAllGroups();
                GridViewMain.MoveLastVisible();
                GridViewMain.FocusedColumn = colEMail;
            }
        }
        catch (Exception ex)
        {
            ex.Save();
        }
    }
}
