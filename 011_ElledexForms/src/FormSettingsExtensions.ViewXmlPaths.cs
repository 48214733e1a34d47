/*
 * Resolves file paths for saved layout XML: the contact or task view design, and the dock manager
 * layout of a form. GetCurrentViewXMLPath picks a public or local folder and puts "Touch" before
 * the file name when DevExpress touch UI mode is on. It prefers the current user's own view file
 * over the resource default, but only when that file exists on disk. The two form-specific
 * wrappers ignore their form argument and delegate to it.
 */
using System;
using Elledex.Core;
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using Elledex.Forms;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;

namespace Elledex.Forms;

#nullable enable

public static partial class FormSettingsExtensions
{
    public static string? GetCurrentContactViewXMLPath(ContactForm contactForm, bool usePublicFolder = false)
    {
        return GetCurrentViewXMLPath(isContact: true, usePublicFolder);
    }


    public static string? GetCurrentTaskViewXMLPath(ActivityForm activityForm, bool usePublicFolder = false)
    {
        return GetCurrentViewXMLPath(isContact: false, usePublicFolder);
    }

    public static string GetCurrentViewXMLPath(bool isContact, bool usePublicFolder = false)
    {
        string defaultFileName;
        if (isContact)
        {
            defaultFileName = Elledex.Forms.My.Resources.Resources.ContactDefaultFormDesignXml;
        }
        else
        {
            defaultFileName = Elledex.Forms.My.Resources.Resources.TaskDefaultFormDesignXml;
        }

        string folder;
        // The public folder is used only when requested and not offline; otherwise the local
        // folder is used even if usePublicFolder is true.
        if (usePublicFolder && !Common.IsOffline)
        {
            if (isContact)
            {
                folder = Common.PublicFormDesignContactPath;
            }
            else
            {
                folder = Common.PublicFormDesignTaskPath;
            }
        }
        else if (isContact)
        {
            folder = Common.LocalFormDesignContactPath;
        }
        else
        {
            folder = Common.LocalFormDesignTaskPath;
        }

        string touchPrefix = "";
        if (DevExpress.XtraEditors.WindowsFormsSettings.TouchUIMode == DevExpress.LookAndFeel.TouchUIMode.True)
        {
            touchPrefix = "Touch";
        }

        // The default path is built first so it is what gets returned if the user lookup fails or
        // finds no usable file.
        string layoutPath = System.IO.Path.Combine(folder, touchPrefix + defaultFileName);

        try
        {
            User user = Common.MDB.GetUserFromName(Common.Benutzer);
            if (!user.IsNotInMDB)
            {
                string relativePath = (isContact ? user.ContactViewXMLFileName : user.TaskViewXMLFileName);
                // The user's file name must be non-blank and end in ".xml" in any case; it is
                // combined with the same folder and touch prefix as the default.
                if (relativePath.IsNotEmptyOrWhiteSpace() && relativePath.EndsWith(".xml", StringComparison.InvariantCultureIgnoreCase))
                {
                    string userLayoutPath = System.IO.Path.Combine(folder, touchPrefix + relativePath);
                    if (System.IO.File.Exists(userLayoutPath))
                    {
                        layoutPath = userLayoutPath;
                    }
                }
            }
        }
        catch (Exception ex)
        {
            // Any failure during the user lookup is swallowed, leaving the default path in place.
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }

        return layoutPath;
    }

    public static string? GetLayoutPath(this DevExpress.XtraBars.Docking.DockManager? dockManager, bool globalPath = false)
    {
        string result;
        try
        {
            string touchPrefix = "";
            if (DevExpress.XtraEditors.WindowsFormsSettings.TouchUIMode == DevExpress.LookAndFeel.TouchUIMode.True)
            {
                touchPrefix = "Touch";
            }

            // A form named MainForm in touch mode gives TouchMainFormDockManager.xml. A null
            // dockManager or form throws here and is caught, so the result is "" rather than null.
            result = System.IO.Path.Combine(GetFormSettingsFolderPath(globalPath), string.Format("{0}{1}DockManager.xml", touchPrefix, dockManager!.Form.Name));
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            result = "";
            ProjectData.ClearProjectError();
        }

        return result;
    }
}
