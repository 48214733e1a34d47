/*
 * Maintains Outlook's category master list: it changes a category's shortcut key, deletes a
 * category by name, adds categories that exist in the index but not in Outlook, and reads the
 * Outlook 2003 master list from the registry. For Outlook versions above 2003, the edit and delete
 * methods use the running Outlook object model; otherwise they open a Redemption RDO session. RDO
 * sessions are released in finally blocks through OutlookExtension.ReleaseComObject, and the
 * variable is then reassigned from the ref result. COM exceptions are swallowed silently in the
 * edit and delete paths, while other exceptions are reported through Common.ShowError.
 */
namespace Elledex.Core.OutlookHelper
{
    using System;
    using System.Collections.Generic;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Text;

    using Microsoft.Win32;
    using Redemption;

    using static Elledex.Core.Items.MasterData;

    public static partial class OutlookController
    {
        public static void ModifyShortcutCategorie(Category cat)
        {
            RDOSession rdo = null;
            try
            {
                // The version enum is cast to int so that it can be compared numerically with
                // 2003, which chooses between the object model and Redemption.
                if ((int)Common.OutlookVersion > 2003)
                {
                    var clr = Common.OutlookInstance.Session.Categories[cat.Name];
                    // The shortcut key is set only when the lookup returns a category, and the
                    // enum value is cast directly between the library's own category shortcut key
                    // types.
                    if (clr.IsNotNull())
                        clr.ShortcutKey = (Microsoft.Office.Interop.Outlook.OlCategoryShortcutKey)
                            cat.ShortcutKey;
                    object comObject = cat;
                    OutlookExtension.ReleaseComObject(ref comObject);
                    cat = (Category)comObject;
                }
                else
                {
                    // Below 2003, the category is looked up by name through RDO and its shortcut
                    // key is set in one chained call.
                    rdo = RDOExtension.CreateRDOSession(true);
                    rdo.Categories.Item(cat.Name).ShortcutKey = (rdoCategoryShortcutKey)cat.ShortcutKey;
                }
            }
            catch (COMException)
            {
            }
            catch (Exception ex)
            {
                Common.ShowError(ex);
            }
            finally
            {
                // The session is null on the object model path, so this release runs on both
                // branches.
                object comSession = rdo;
                OutlookExtension.ReleaseComObject(ref comSession);
                rdo = (RDOSession)comSession;
            }
        }

        public static void DeleteCategorie(string name)
        {
            RDOSession rdo = null;
            Microsoft.Office.Interop.Outlook.Category cat = null;
            try
            {
                if ((int)Common.OutlookVersion > 2003)
                {
                    cat = Common.OutlookInstance.Session.Categories[name];
                    // Removal is attempted only when the lookup yields a category whose Name
                    // equals the requested name exactly.
                    if (cat.IsNotNull() && cat.Name == name)
                    {
                        var count = Common.OutlookInstance.Session.Categories.Count;
                        // Outlook collections are 1-based, so the loop runs from 1 to Count. It
                        // removes the first match by index and breaks at once, because removing an
                        // item shifts the indexes of the items after it.
                        for (var i = 1; i <= count; i++)
                            if (Common.OutlookInstance.Session.Categories[i].Name == name)
                            {
                                Common.OutlookInstance.Session.Categories.Remove(i);
                                break;
                            }
                    }

                    object comObject = cat;
                    OutlookExtension.ReleaseComObject(ref comObject);
                    cat = (Microsoft.Office.Interop.Outlook.Category)comObject;
                }
                else
                {
                    rdo = RDOExtension.CreateRDOSession(true);
                    var count = rdo.Categories.Count;
                    // This is the same 1-based scan with first-match removal as above, run against
                    // the RDO category collection.
                    for (var i = 1; i <= count; i++)
                        if (rdo.Categories.Item(i).Name == name)
                        {
                            rdo.Categories.Remove(i);
                            break;
                        }
                }
            }
            catch (COMException)
            {
            }
            catch (Exception ex)
            {
                Common.ShowError(ex);
            }
            finally
            {
                object comSession = rdo;
                OutlookExtension.ReleaseComObject(ref comSession);
                rdo = (RDOSession)comSession;
            }
        }

        /// <summary>
        /// Returns how many names were queued and added to Outlook. On any exception outside the
        /// per-item loop it returns 0, even if some Add calls had already succeeded.
        /// </summary>
        public static int AddNewCategoriesFromIndex()
        {
            RDOSession rdoSession = null;
            RDOCategories categories = null;

            try
            {
                var olMasterList = GetOlCategoriesMasterList();
                var indexMasterList = GetIndexCategoriesList(null);
                var catNameList = new List<string>();
                // Each index entry has its own try block, so a failing entry is reported through
                // ShowError with false and then skipped, and the rest are still compared.
                foreach (var cat in indexMasterList)
                    try
                    {
                        var catName = cat.Name;
                        if (!olMasterList.Exists(c => c.Name == catName)) catNameList.Add(catName);
                    }
                    catch (Exception ex)
                    {
                        Common.ShowError(ex, false);
                    }

                // The add step always goes through RDO, whatever the Outlook version.
                rdoSession = RDOExtension.CreateRDOSession(true);
                categories = rdoSession.Categories;
                foreach (var catName in catNameList) categories.Add(catName, Missing.Value, Missing.Value);

                return catNameList.Count;
            }
            catch (Exception ex)
            {
                Common.ShowError(ex);
                return 0;
            }
            finally
            {
                // The categories collection is released before the session that owns it.
                object comObject = categories;
                OutlookExtension.ReleaseComObject(ref comObject);
                categories = (RDOCategories)comObject;
                comObject = rdoSession;
                OutlookExtension.ReleaseComObject(ref comObject);
                rdoSession = (RDOSession)comObject;
            }
        }

        public static ICollection<Category> GetCategoriesMasterListOL2003()
        {
            var categories = new List<Category>();
            // This reads the Office 11.0 registry key, so it covers only the 2003 layout. If the
            // key is absent, an empty list is returned.
            using (var rkCategory = My.MyProject.Computer.Registry.CurrentUser.OpenSubKey(
                       @"Software\Microsoft\Office\11.0\Outlook\Categories"))
            {
                if (rkCategory != null)
                {
                    var data = (byte[])rkCategory.GetValue("MasterList");
                    // The registry value holds UTF-16 bytes that form one semicolon-separated
                    // string, so "Work;Home" yields two entries.
                    var Data = Encoding.Unicode.GetString(data);
                    var list = Data.Split(";");

                    for (var i = 0; i < list.Length; i++)
                    {
                        var listItem = list[i];

                        // sometimes a non-printable char will break 
                        // category compares so eliminate any crap chracters.
                        var cleanCategory = "";
                        foreach (var ch in listItem)
                            if (!char.IsControl(ch))
                                cleanCategory = cleanCategory + ch;

                        // Segments that are empty after cleaning are dropped, such as the empty
                        // piece after a trailing ";".
                        if (cleanCategory != "") categories.Add(new Category { Name = cleanCategory });
                    }
                }
            }

            return categories;
        }
    }
}
