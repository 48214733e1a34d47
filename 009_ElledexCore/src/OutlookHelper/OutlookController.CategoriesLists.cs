/*
 * Builds category lists by merging Outlook's master categories with category names found on stored
 * contacts, and creates single categories in Outlook. GetOlCategoriesCompleteList loads the
 * Outlook master list, hands it to GetIndexCategoriesList to append contact-derived names, and
 * keeps one entry per Name. GetIndexCategoriesList reads every non-null contact Categories string
 * through an XPO unit of work and turns each comma-separated entry into a category name.
 * AddNewCategorie writes through the Outlook object model for versions after Outlook 2003, and
 * through a Redemption RDO session otherwise.
 */
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using Redemption;
using System;
using System.Collections.Generic;
using System.Linq;
using Impl = Redemption.RDOSession;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core.OutlookHelper
{
    public static partial class OutlookController
    {
        /// <summary>
        /// Fügt die Outlook Kategorien mit der Versandart der Kontakt Kategorien zusammen
        /// und gibt eine Outlook-Kompatible Liste zurück
        /// </summary>
        [Log]
        public static List<Category> GetOlCategoriesCompleteList()
        {
            try
            {
                List<Category> lst = GetOlCategoriesMasterList();
                // The list passed in is not empty, so GetIndexCategoriesList skips its own
                // master-list load and adds names to lst itself; the repeated entries this
                // produces are collapsed by the Name-based Distinct below.
                lst.AddRange(GetIndexCategoriesList(lst));
                return lst.Distinct(x => x.Name).ToList();
            }
            catch (Exception ex)
            {
                throw;
            }
        }
        
        [Log]
        public static List<Category> GetIndexCategoriesList(List<Category> categoriesList = null)
        {
            try
            {
                // A null argument becomes an empty list, which the Any check further down then
                // fills from a master source.
                if (categoriesList.IsNull())
                    categoriesList = new List<Category>();
                using (var uow = Items.UnitOfWorkExtensions.CreateUnitOfWork())
                {
                    var category = (from c in new DevExpress.Xpo.XPQuery<XPOContact>(uow)
                                    where c.Categories != null
                                    select c.Categories

                               ).ToArray().Distinct();

                    // Each comma-separated entry is trimmed and its first parenthesised text is
                    // used if present: a contact with "Post (Brief), Fax" yields the names "Brief"
                    // and "Fax".
                    var indexCatList = (from x in category.SelectMany(c => c.Split(',')).Select(v => v.Trim()).Where(v => v.Length > 0)
                                        .Select(x => {
                                            // Nehme den Wert aus der Klammer, wenn er existiert, ansonsten den ganzen Ausdruck
                                            var match = System.Text.RegularExpressions.Regex.Match(x, @"\((.*?)\)");
                                            return new { keyName = match.Success ? match.Groups[1].Value : x,
                                                         valueArr = x.Split(',') };
                                        })
                                        .SelectMany(x => x.valueArr, (y, value) => new { y, value }
                                                   ).OrderBy(x => x.y.keyName)
                                        select x.y.keyName
                                       ).Distinct().ToList();
                    // Only a caller with no list gets a master source: the module categories when
                    // Common.ModulCategories is set, otherwise Outlook's master list.
                    if (!categoriesList.Any())
                    {
                        if (Common.ModulCategories)
                            categoriesList.AddRange(Common.MDB.Categories);
                        else
                            categoriesList.AddRange(GetOlCategoriesMasterList());
                    }
                    // Entries whose Name fails IsNeitherNullNorWhitespace are dropped before the
                    // contact names are appended.
                    categoriesList.RemoveWhere(x => !x.Name.IsNeitherNullNorWhitespace());

                    foreach (var item in indexCatList)
                    {
                        categoriesList.Add(new Category() { Name = item });
                    }

                    categoriesList = categoriesList.Distinct(x => x.Name).ToList();
                }
            }
            catch (Exception ex)
            {
                // The error is displayed rather than thrown, so the caller gets the list as far as
                // it had been built.
                ex.Show();
            }
            return categoriesList;
        }

        /// <summary>
        /// Legt die übergebene Kategorie im Outlook an.
        /// </summary>
        /// <param name="cat">Die Kategorie</param>
        [Log]
        public static void AddNewCategorie(Elledex.Core.Items.MasterData.Category cat) 
        {
            try 
            {
                Redemption.RDOSession objRSession = null;
                // COM exceptions are caught and dropped without a message; any other exception is
                // shown through Common.ShowError.
                try 
                {
                    if (Common.OutlookVersion > Common.OutlookVersions.Outlook2003) 
                    {
                        // The category is only added when Outlook has none with this name, and it
                        // takes the category's ColorID and ShortcutKey.
                        if (Common.OutlookInstance.Session.Categories[cat.Name].IsNull())
                            Common.OutlookInstance.Session.Categories.Add(cat.Name, cat.ColorID, cat.ShortcutKey);

                        object obj = cat;
                        OutlookExtension.ReleaseComObject(ref obj);
                        cat = (Category)obj;
                    }
                    else 
                    {
                        // The RDO path passes only the name, so colour and shortcut key are not
                        // set here.
                        objRSession = RDOExtension.CreateRDOSession(true);
                        objRSession.Categories.Add(cat.Name);
                    }
                }
                catch (System.Runtime.InteropServices.COMException ex) 
                {
                }
                catch (Exception ex) 
                {
                    Common.ShowError(ex, true, "");
                }
                finally 
                {
                    // Runs in both branches; in the newer-Outlook branch objRSession is still null
                    // when it is released.
                    object obj = objRSession;
                    OutlookExtension.ReleaseComObject(ref obj);
                    objRSession = (Impl)obj;
                }

            }
            catch (Exception ex)
            {
                throw;
            }
        }
    }
}
