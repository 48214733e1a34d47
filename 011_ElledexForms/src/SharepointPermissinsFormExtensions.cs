/*
 * These helpers open a modal SharepointPermissonForm over the caller's permission list, along with
 * a display path, a deadline and a skipped-contacts flag. After the dialog closes with OK, they
 * read back the permissions changed in it; any other result gives an empty list. The second helper
 * also turns on Signius mode and returns the session type chosen in the form. Any exception is
 * logged through MiscellaneousExtension.Save, and the helper then falls back to its empty result.
 */
using PGK.Extensions;
using System.Collections.Generic;
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Elledex.Core;
using static Elledex.Core.APIOI;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    internal static class SharepointPermissinsFormExtensions
    {
        public static List<PermissionSharepoint> GetSharepointPermissionsViaDialog(List<PermissionSharepoint> list, string displayFilePath = "", DateTime deadline = default, bool skippedContactsDisplay = false)
        {
            try
            {
                using SharepointPermissonForm dialog = new SharepointPermissonForm();
                dialog.BindingSourcePerMissonsSharepoint.DataSource = list;
                dialog.Path = displayFilePath;
                dialog.Deadline = deadline;
                dialog.SkippedContactsDisplay = skippedContactsDisplay;

                // Cancel or close also returns a new empty list, so the caller sees the same
                // result as for a dialog with no changes.
                return dialog.ShowDialog() == System.Windows.Forms.DialogResult.OK ? dialog.GetChangesPermissions() : new List<PermissionSharepoint>();
            }
            catch (Exception ex)
            {
                // The Visual Basic error state is set and then cleared around the logging call, so
                // it does not stay set afterwards.
                ProjectData.SetProjectError(ex);
                MiscellaneousExtension.Save(ex, "");
                ProjectData.ClearProjectError();
            }

            // Reached only after an exception has been caught and logged.
            return new List<PermissionSharepoint>();
        }

        public static (SessionTyp typ, List<PermissionSharepoint> list) GetSigneesViaDialog(List<PermissionSharepoint> list, string displayFilePath = "", DateTime deadline = default, bool skippedContactsDisplay = false)
        {
            try
            {
                using SharepointPermissonForm dialog = new SharepointPermissonForm();
                dialog.BindingSourcePerMissonsSharepoint.DataSource = list;
                dialog.Path = displayFilePath;
                dialog.Deadline = deadline;
                dialog.SkippedContactsDisplay = skippedContactsDisplay;
                // Apart from this flag, the form is set up exactly as in the permissions-only
                // helper.
                dialog.Signius = true;

                // The edit value is converted to an integer and cast to SessionTyp. A value that
                // cannot be converted throws, and the catch below turns it into External with an
                // empty list.
                return dialog.ShowDialog() == System.Windows.Forms.DialogResult.OK ? ((SessionTyp)Conversions.ToInteger(dialog.BarEditItemSigniusTyp.EditValue), dialog.GetChangesPermissions()) : (SessionTyp.External, new List<PermissionSharepoint>());
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                MiscellaneousExtension.Save(ex, "");
                ProjectData.ClearProjectError();
            }

            return (SessionTyp.External, new List<PermissionSharepoint>());
        }
    }
}
