/*
 * Saves, restores and resets a ribbon quick access toolbar's customization for each form. The
 * layout goes to the XML file from GetLayoutPath, and the toolbar location is stored as integer
 * text in a separate file. Restoring first snapshots the current layout in memory, so a failed
 * file load rolls back to it. Deleting swaps the user files for the global copies when those
 * exist.
 */
using DevExpress.LookAndFeel;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using Elledex.SearchEngine;
using PGK.Extensions;
using System;
using System.IO;

namespace Elledex.Forms;

public static partial class FormSettingsExtensions
{
    /// <summary>
    /// Builds the location file name from an optional touch prefix and the ribbon's parent name.
    /// For example, in touch mode with a parent named Main it gives TouchMainToolbarLocation.xml.
    /// Any exception, such as a missing ribbon parent, yields an empty string.
    /// </summary>
    public static string GetLayoutPathLocation(this RibbonQuickAccessToolbar toolbar, bool globalPath = false)
    {
        try
        {
            var touchPrefix = "";
            if (WindowsFormsSettings.TouchUIMode == TouchUIMode.True)
            {
                touchPrefix = "Touch";
            }

            return Path.Combine(GetFormSettingsFolderPath(globalPath),
                "{0}{1}ToolbarLocation.xml".FormatWith(touchPrefix, toolbar.Ribbon.Parent.Name));
        }
        catch
        {
            return "";
        }
    }

    public static void SaveLayoutToXml(this RibbonQuickAccessToolbar toolbar)
    {
        toolbar.SaveLayoutToXml(toolbar.GetLayoutPath());

        // A hidden toolbar writes no location, so the last stored location stays on disk.
        if (toolbar.Ribbon.ToolbarLocation != RibbonQuickAccessToolbarLocation.Hidden)
        {
            var layoutLocation = (int)toolbar.Ribbon.ToolbarLocation;
            File.WriteAllText(toolbar.GetLayoutPathLocation(), layoutLocation.ToString());
        }
    }

    public static void RestoreLayoutFromXml(this RibbonQuickAccessToolbar toolbar)
    {
        // Bug fix memory stream https://supportcenter.devexpress.com/ticket/details/t959239/gc-genie-message-about-potential-memory-leaks-when-using-utils-system-ribboncustomizationloadfromxml
        using var memoryStream = new MemoryStream();
        try
        {
            // The snapshot is the fallback the catch block restores if loading the file throws.
            toolbar.SaveLayoutToStream(memoryStream);
            memoryStream.Position = 0;
            var fileInfo = new FileInfo(toolbar.GetLayoutPath());
            if (fileInfo.Exists)
            {
                toolbar.RestoreLayoutFromXml(fileInfo.FullName);
            }
        }
        catch
        {
            toolbar.RestoreLayoutFromStream(memoryStream);
        }

        if (File.Exists(toolbar.GetLayoutPathLocation()))
        {
            try
            {
                // Unreadable or non-numeric content is ignored, so the current location stays.
                var location = Convert.ToInt32(File.ReadAllText(toolbar.GetLayoutPathLocation()));
                toolbar.Ribbon.ToolbarLocation = (RibbonQuickAccessToolbarLocation)location;
            }
            catch
            {
            }
        }
    }

    /// <summary>
    /// Verwijder het toolbar layout bestand.
    /// </summary>
    public static void DeleteLayoutFile(this RibbonQuickAccessToolbar toolbar)
    {
        var path = toolbar.GetLayoutPath(); 
        var globalFile = toolbar.GetLayoutPath(true);
        DeleteFile(path);
        
        // Als er je een global bestand is, gebruik deze als standaard bestand.
        if (File.Exists(globalFile))
        {
            // Copy runs after the delete because File.Copy without overwrite throws if the target
            // already exists.
            File.Copy(globalFile, path);
        }

        path = toolbar.GetLayoutPathLocation();
        globalFile = toolbar.GetLayoutPathLocation(true);
        DeleteFile(path);

        // Als er je een global bestand is, gebruik deze als standaard bestand.
        if (File.Exists(globalFile))
        {
            File.Copy(globalFile, path);
        }
    }
}
