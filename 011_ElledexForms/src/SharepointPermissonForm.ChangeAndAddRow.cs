/*
 * Tracks edits in the permission grid and handles two ribbon buttons. Editing any cell marks that
 * row's permission as changed. Editing the read or write column also sets an expiry date, and
 * editing write turns read on too. OK and Add New call ValidateAndCloseEditor first.
 */
using FluentDateTime;
using PGK.Extensions;
using DevExpress.XtraEditors;
using PostSharp.Patterns.Diagnostics;
using System;
using System.Windows.Forms;

namespace Elledex.Forms
{
    public partial class SharepointPermissonForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {

        private void GridViewMain_CellValueChanged(object sender, DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs e)
        {
            // Skips edits made before the form is shown. Negative handles, such as group or
            // new-item rows, have no permission object behind them.
            if (isShown && e.RowHandle >= 0)
            {
                try
                {
                    var permission = (Core.APIOI.PermissionSharepoint)GridViewMain.GetRow(e.RowHandle);
                    permission.Changed = true;
                    if (ReferenceEquals(e.Column, colCanRead) || ReferenceEquals(e.Column, colCanWrite))
                    {
                        if (ReferenceEquals(e.Column, colCanWrite))
                        {
                            // Granting write always grants read as well.
                            permission.CanRead = true;
                        }

                        // With no Deadline, the expiry is four weeks from now.
                        if (!Deadline.IsNotNull())
                        {
                            permission.ExperiationDate = Microsoft.VisualBasic.DateAndTime.Now.AddWeeks(4);
                        }
                        else
                        {
                            permission.ExperiationDate = Deadline;
                        }

                        ValidateAndCloseEditor();
                    }
                }
                catch (Exception ex)
                {
                    // Errors are saved and cleared, so the handler never throws back into the
                    // grid.
                    Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
                    PGK.Extensions.MiscellaneousExtension.Save(ex, "");
                    Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
                }
            }
        }

        private void BarButtonItemOK_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            ValidateAndCloseEditor();
            // DialogResult is set before Close, so the caller receives OK.
            DialogResult = DialogResult.OK;
            Close();
        }

        private void BarButtonItemAddNew_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            ValidateAndCloseEditor();
            GridViewMain.AddNewRow();
        }
    }
}
