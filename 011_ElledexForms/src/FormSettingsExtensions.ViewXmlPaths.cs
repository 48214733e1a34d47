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
    /// <summary>
    /// The form argument is not used; only the contact/task choice and the folder flag decide the
    /// path.
    /// </summary>
    public static string? GetCurrentContactViewXMLPath(ContactForm contactForm, bool usePublicFolder = false)
    {
        return GetCurrentViewXMLPath(isContact: true, usePublicFolder);
    }


    public static string? GetCurrentTaskViewXMLPath(ActivityForm activityForm, bool usePublicFolder = false)
    {
        return GetCurrentViewXMLPath(isContact: false, usePublicFolder);
    }

    /// <summary>
    /// Returns the default layout file for contacts or tasks, replaced by the user's own layout
    /// file only when that file exists in the same folder.
    /// </summary>
    public static string GetCurrentViewXMLPath(bool isContact, bool usePublicFolder = false)
    {
        string value;
        if (isContact)
        {
            value = Elledex.Forms.My.Resources.Resources.ContactDefaultFormDesignXml;
        }
        else
        {
            value = Elledex.Forms.My.Resources.Resources.TaskDefaultFormDesignXml;
        }

        string text;
        // When offline the public folder is skipped and the local folder is used even if the
        // caller asked for public.
        if (usePublicFolder && !Common.IsOffline)
        {
            if (isContact)
            {
                text = Common.PublicFormDesignContactPath;
            }
            else
            {
                text = Common.PublicFormDesignTaskPath;
            }
        }
        else if (isContact)
        {
            text = Common.LocalFormDesignContactPath;
        }
        else
        {
            text = Common.LocalFormDesignTaskPath;
        }

        string text2 = "";
        if (DevExpress.XtraEditors.WindowsFormsSettings.TouchUIMode == DevExpress.LookAndFeel.TouchUIMode.True)
        {
            text2 = "Touch";
        }

        // In touch mode the file name gets a "Touch" prefix, so "Contact.xml" becomes
        // "TouchContact.xml".
        string text3 = System.IO.Path.Combine(text, text2 + value);

        try
        {
            User fromName = Common.MDB.GetUserFromName(Common.Benutzer);
            if (!fromName.IsNotInMDB)
            {
                string relativePath = (isContact ? fromName.ContactViewXMLFileName : fromName.TaskViewXMLFileName);
                // A user file name is used only if it is not blank and ends in ".xml" in any
                // letter case.
                if (relativePath.IsNotEmptyOrWhiteSpace() && relativePath.EndsWith(".xml", StringComparison.InvariantCultureIgnoreCase))
                {
                    string text4 = System.IO.Path.Combine(text, text2 + relativePath);
                    if (System.IO.File.Exists(text4))
                    {
                        text3 = text4;
                    }
                }
            }
        }
        catch (Exception ex2)
        {
            ProjectData.SetProjectError(ex2);
            ProjectData.ClearProjectError();
        }

        return text3;
    }

    public static string? GetLayoutPath(this DevExpress.XtraBars.Docking.DockManager? dockManager, bool globalPath = false)
    {
        string result;
        try
        {
            string text = "";
            if (DevExpress.XtraEditors.WindowsFormsSettings.TouchUIMode == DevExpress.LookAndFeel.TouchUIMode.True)
            {
                text = "Touch";
            }

            // The name is the touch prefix, the form's name, then "DockManager.xml", so a form
            // named Main gives "MainDockManager.xml".
            result = System.IO.Path.Combine(GetFormSettingsFolderPath(globalPath), string.Format("{0}{1}DockManager.xml", text, dockManager!.Form.Name));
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
