/*
 * Saves a DevExpress LayoutControl's arrangement to an XML file in the form settings folder, and
 * restores or deletes that file. One path builder names the file from the parent form and the
 * control, so loading, saving and deleting all use the same file.
 */
using PGK.Extensions;
using System;
using System.IO;
using DevExpress.LookAndFeel;
using DevExpress.XtraEditors;
using DevExpress.XtraLayout;

namespace Elledex.Forms;

public static partial class FormSettingsExtensions
{

    public static string GetLayoutControlSettingsPath(LayoutControl obj, bool globalPath = false)
    {
        
        try
        {
          

            string prefixString = "";
            // Touch mode gets its own file, so touch and standard layouts never overwrite each
            // other. Example: form "Main", control "lc" in touch mode gives "TouchMainlc.xml".
            if (WindowsFormsSettings.TouchUIMode == TouchUIMode.True)
                prefixString = "Touch";
            // The control must already sit on a form, because the parent form's name is read here.
            var result = Path.Combine(GetFormSettingsFolderPath(globalPath), ("{0}{1}{2}.xml".FormatWith(prefixString, obj.ParentForm.Name, obj.Name)));
           
            return result;
        }
        catch (Exception)
        {
            
            throw;
        }
            
    }
    public static void LoadLayoutControlSettings(this LayoutControl obj)
    {
       
        try
        {
            try
            {
                var path = GetLayoutControlSettingsPath(obj);
                // With no saved file, the designed layout stays as it is. The inner catch swallows
                // any restore error, so loading never fails the caller.
                if(System.IO.File.Exists(path))
                    obj.RestoreLayoutFromXml(path);
            }
            catch (Exception)
            {

            }
        }
        catch (Exception)
        {
            throw;
        }
    }

    public static void SaveLayoutControlSettings(this LayoutControl obj)
    {
        
        try
        {
            try
            {
                // Saving always uses the local path, because globalPath keeps its default of
                // false.
                var path = GetLayoutControlSettingsPath(obj);
                obj.SaveLayoutToXml(path);
            }
            catch (Exception)
            {

            }
        }
        catch (Exception)
        {
            throw;
        }
    }


    public static void DeleteLayoutControlSettingsFile(this LayoutControl obj)
    {
        try
        {
            // This uses the same local path that save and load use.
            DeleteFile(GetLayoutControlSettingsPath(obj));
        }
        catch (Exception)
        {
            throw;
        }
    }

}
