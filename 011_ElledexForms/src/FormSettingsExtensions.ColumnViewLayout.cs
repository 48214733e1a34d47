/*
 * Saves and restores DevExpress grid view layouts as XML files, and pulls a normal-state form back
 * onto its screen. GetLayoutPath builds each file name from the form and view names, with prefixes
 * for full layouts and touch UI mode, in either the local or the public settings folder. Saving,
 * restoring and deleting all get their paths from it, so they agree on file names. Saving writes
 * the local file and, on request, a public copy. Restoring reads the local file or falls back to
 * the public one. Deleting replaces the local file with the public copy when one exists.
 */
using PGK.Extensions;
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using Elledex.Core;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraBars;
using DevExpress.Utils.Menu;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid.Menu;
using Elledex.Core.Items;

#nullable disable

#pragma warning disable 0436
namespace Elledex.Forms
{
/// <summary>
/// Rozšíření pro Forms (Vyžaduje: Elledex.Forms)
/// </summary>
public static partial class FormSettingsExtensions
{
    /// <summary>
    /// Turns off TopMost. Then, for a form in normal state, it moves the form near the top-left of
    /// its screen when any edge lies more than 300 pixels outside the working area. It also resizes
    /// the form to that area less 20 pixels when its size is outside the allowed ranges. Exceptions
    /// go to Save instead of propagating.
    /// </summary>
    public static void CheckFormBounds(this Form form)
    {
        try
        {
            if (form.TopMost)
            {
                form.TopMost = false;
            }
            if (form.WindowState != FormWindowState.Minimized && form.WindowState != FormWindowState.Maximized)
            {
                var workingArea = Screen.FromPoint(form.Location).WorkingArea;
                var formBounds = form.DesktopBounds;
                var topMargin = 300;
                // The bottom limit is the larger of the working area's height and bottom, plus
                // 300. A 1920x1040 area at (0,0) gives a bottom limit of 1340 and left/right
                // limits of -300 and 2220.
                var bottomMargin = workingArea.Height;
                if (workingArea.Bottom > bottomMargin)
                    bottomMargin = workingArea.Bottom;
                bottomMargin += topMargin;
                var leftMargin = workingArea.Left - topMargin;
                var rightMargin = workingArea.Right + topMargin;
                if (!formBounds.Bottom.IsBetween(workingArea.Top - topMargin, bottomMargin) || !formBounds.Left.IsBetween(leftMargin, rightMargin) || !formBounds.Right.IsBetween(leftMargin, rightMargin) || !formBounds.Top.IsBetween(workingArea.Top - topMargin, bottomMargin))
                {
                    var targetArea = Screen.GetWorkingArea(form.Bounds);
                    // Screen.GetWorkingArea picks the screen holding most of the form, so the
                    // window lands 10 pixels in from that screen's corner.
                    form.SetDesktopLocation(targetArea.X + 10, targetArea.Y + 10);
                }

                // formBounds was read before any move, so this check uses the old size. A
                // 400-pixel-high window fails the 501 lower limit and is stretched to 1900x1020 on
                // the example area.
                if (!formBounds.Height.IsBetween(501, bottomMargin) || !formBounds.Width.IsBetween(701, workingArea.Width))
                {
                    var currentArea = Screen.GetWorkingArea(form.Bounds);
                    form.SetDesktopBounds(form.Location.X, form.Location.Y, currentArea.Width - 20, currentArea.Height - 20);
                }
            }
        }
        catch (System.Exception ex)
        {
            ex.Save();
        }
    }

    /// <summary>
    /// Returns an empty string when the grid has no parent form or any step throws. Save and
    /// restore treat that as no file.
    /// </summary>
    public static string GetLayoutPath(this ColumnView view, [Optional, DefaultParameterValue("")] string formName, [Optional, DefaultParameterValue(false)] bool fullSave, [Optional, DefaultParameterValue(false)] bool globalPath)
    {
        string result;

        try
        {
            if (view.GridControl.FindForm().IsNull())
            {
                result = "";
            }
            else
            {
                if (formName.IsEmptyOrWhiteSpace())
                {
                    formName = view.GridControl.FindForm()?.Name;
                }
                string touchChar;
                string fullSaveChar;
                result = "";
                touchChar = "";
                fullSaveChar = "";
                if (WindowsFormsSettings.TouchUIMode == TouchUIMode.True)
                {
                    touchChar = "Touch";
                }

                if (fullSave)
                {
                    fullSaveChar = "FullRestore";
                }

                // A full save in touch mode of gridView1 on MainForm gives
                // FullRestoreTouchMainFormgridView1.xml. This keeps full and partial layouts, and
                // touch and non-touch ones, in separate files.
                result = Path.Combine(GetFormSettingsFolderPath(globalPath), "{0}{1}{2}{3}.xml".FormatWith(fullSaveChar, touchChar, formName, view.Name));
            }
        }
        catch (System.Exception)
        {
            result = "";
        }

        return result;
    }

    /// <summary>
    /// With fullSave, every layout option is stored; otherwise the view's default layout options
    /// are used. The FullRestore prefix keeps the two kinds of layout from sharing a file.
    /// </summary>
    public static void SaveLayoutToXml(this ColumnView view, [Optional, DefaultParameterValue(true)] bool clearFilter, [Optional, DefaultParameterValue("")] string formName, [Optional, DefaultParameterValue(false)] bool fullSave, [Optional, DefaultParameterValue(false)] bool saveAlsoPublic)
    {
        // Shows the saved path for 6000 ms on the grid's form. Failures here are only saved, so a
        // failed notice never disturbs a finished save.
        Action<string> notify = (layoutPath) =>
        {
            try
            {
                _ = view.GridControl.FindForm().LuzNotification("Layout grid byl uložen do: {0}".FormatWith(layoutPath.ToAdvancedPath().MakeTitle()), GetNotificationImage(), "", 6000);
            }
            catch (System.Exception ex)
            {
                ex.Save();
            }
        };
        if (clearFilter)
        {
            // Clearing acts on the live view, so the user's column filters and find text also
            // vanish from the screen.
            view.ClearColumnsFilter();
            view.ApplyFindFilter("");
        }

        // The layout is saved to the local folder; with saveAlsoPublic also to the public one.
        var path = GetLayoutPath(view, formName, fullSave);
        if (path.IsNotEmpty())
        {
            if (fullSave)
            {
                view.SaveLayoutToXml(path, OptionsLayoutBase.FullLayout);
                if (saveAlsoPublic)
                {
                    view.SaveLayoutToXml(GetLayoutPath(view, formName, fullSave, true), OptionsLayoutBase.FullLayout);
                }
                notify(path);
            }
            else
            {
                view.SaveLayoutToXml(path);
                if (saveAlsoPublic)
                {
                    view.SaveLayoutToXml(GetLayoutPath(view, formName, fullSave, true));
                    notify(path);
                }
            }
        }
    }

    /// <summary>
    /// Restores the grid's layout saved by SaveLayoutToXml; where the user has none, the public one
    /// when useDefaultColumns is off (with it on, the designer's columns stay).
    /// </summary>
    public static void RestoreLayoutFromXml(this ColumnView view, bool useDefaultColumns = true, bool fullRestore = false, string formName = "")
    {
        var path = GetLayoutPath(view, formName, fullRestore);
        // The public copy is tried only when useDefaultColumns is false and the local file is
        // missing; an empty local path counts as missing.
        if (!File.Exists(path) && !useDefaultColumns)
            path = GetLayoutPath(view, formName, fullRestore, true);
        if (path.IsNotEmpty() && File.Exists(path))
        {
            // A full layout is read back with FullLayout options, matching how SaveLayoutToXml
            // wrote it.
            if (fullRestore)
                view.RestoreLayoutFromXml(path, OptionsLayoutBase.FullLayout);
            else
                view.RestoreLayoutFromXml(path);
        }
    }

    public static void DeleteLayoutFile(this ColumnView view)
    {
        // Only the non-full layout named after the form's own Name is affected. FullRestore files
        // and files saved under another formName stay.
        var path = GetLayoutPath(view);
        var pathDefault = GetLayoutPath(view, "", false, true);
        DeleteFile(path);

        // Pokud existuje defaultní layout, tak ho zkopíruj do lokální cesty.
        if (File.Exists(pathDefault))
        {
            File.Copy(pathDefault, path);
        }
    }

}

}
