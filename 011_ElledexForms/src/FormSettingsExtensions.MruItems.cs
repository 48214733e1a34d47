/*
 * Stores the recent-entry lists of MRU editors in per-form XML files, and builds the file path for
 * a ribbon quick access toolbar layout. GetItemsPath joins the form settings folder with the form
 * and editor names. SaveItemsToXML and LoadItemsFromXml get that path and pass it to the
 * RepositoryItemMRUEdit overloads, which write and read an Items root holding Item elements.
 * Errors during saving or loading go to ex.Save instead of being thrown, and an empty path means
 * nothing is done.
 */
using DevExpress.XtraEditors.Repository;
using System.Linq;
using PGK.Extensions;
using System;
using System.Windows.Forms;
using System.IO;
using System.Data.SqlClient;
using Thinktecture;
using DevExpress.XtraEditors;
using DevExpress.XtraBars.Ribbon;
using Elledex.Core;






namespace Elledex.Forms
{
    public static partial class FormSettingsExtensions
    {
        public static string GetItemsPath(MRUEdit mru, bool globalPath = false)
        {
            try
            {
                // An editor not placed on a form gets an empty path, so callers skip it; for
                // example, form "Main" with editor "Search" gives MainSearchItems.xml.
                return mru.FindForm().IsNull()
                  ? ""
                  : Path.Combine(GetFormSettingsFolderPath(globalPath),
                                "{0}{1}Items.xml".FormatWith(mru.FindForm().Name, mru.Name));

            }
            catch (Exception)
            {
                return "";
            }
        }

        public static void SaveItemsToXML(this MRUEdit mru)
        {
            try
            {
                if (mru.IsNotNull())
                {
                    string path = GetItemsPath(mru);
                    if (path.IsNotEmpty())
                    {
                        mru.Properties.SaveItemsToXml(path);
                    }
                }
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        public static void LoadItemsFromXml(this MRUEdit mru)
        {
            try
            {
                if (mru.IsNotNull())
                {
                    var path = GetItemsPath(mru);
                    // The File.Exists check means that when no file has been saved yet, the editor
                    // keeps its current items.
                    if (path.IsNotEmpty() && File.Exists(path))
                    {
                        mru.Properties.LoadItemsFromXml(path);
                    }
                }
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        /// <summary>Writes the editor's recent entries to the file, one Item element each.</summary>
        public static void SaveItemsToXml(this RepositoryItemMRUEdit properties, string path)
        {
            // Creates the settings folder first so the save does not fail when the folder does not
            // exist yet.
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            // Items are written through Convert.ToString, so items that are not strings come back
            // as strings on load.
            new System.Xml.Linq.XElement("Items", properties.Items.Cast<object>().Select(i => new System.Xml.Linq.XElement("Item", Convert.ToString(i)))).Save(path);
        }

        /// <summary>Reads the recent entries SaveItemsToXml wrote, in their order.</summary>
        public static void LoadItemsFromXml(this RepositoryItemMRUEdit properties, string path)
        {
            // Clearing first makes the load replace the list instead of adding to it.
            properties.Items.Clear();
            foreach (var item in System.Xml.Linq.XElement.Load(path).Elements("Item"))
                properties.Items.Add(item.Value);
        }

        public static string GetLayoutPath(this RibbonQuickAccessToolbar toolbar, bool globalPath = false)
        {
            string path;
            try
            {
                string touchPrefix = "";
                // Touch mode adds a prefix to keep a separate layout, so parent "Main" gives
                // TouchMainToolbar.xml instead of MainToolbar.xml.
                if (WindowsFormsSettings.TouchUIMode == DevExpress.LookAndFeel.TouchUIMode.True)
                {
                    touchPrefix = "Touch";
                }
                path = Path.Combine(GetFormSettingsFolderPath(globalPath),
                                   "{0}{1}Toolbar.xml".FormatWith(touchPrefix, toolbar.Ribbon.Parent.Name));
            }
            catch (Exception)
            {
                path = "";
            }
            return path;
        }
    }
}
