
/*
 * Loads the static task and contact mapping lists from resource strings and checks them. It also
 * converts categories between object collections, semicolon-separated strings and arrays.
 * ConvertCategoriesToArray sends its input through CheckCategories, which drops entries containing
 * characters in the U+4E00–U+9FA5 range and normalizes the separators.
 */
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using Elledex.Contracts;
using Elledex.Enums;
namespace Elledex.Core
{
    public partial class ItemPropList : List<MappingItem>
    {
        /// <summary>
        /// Makes up to 21 passes (i runs from 0 to 20). Each pass loads only the lists that are
        /// still empty. Once both lists have items, the checks run once and the loop stops. If both
        /// lists never fill, the method returns without running the checks.
        /// </summary>
        public static void InitializeMappings()
        {
            try
            {
                int i = 0;
                do
                {
                    try
                    {
                        // A list is reloaded only while it is empty, so a list loaded on an
                        // earlier pass is kept.
                        if (!taskMapping.Any())
                        {
                            // Load errors are swallowed so the next pass can try again instead of
                            // the method failing.
                            SerializationExtension.LoadFromString(ref taskMapping, Elledex.Core.My.Resources.Resources.TaskMapping);
                        }
                    }
                    catch (System.Exception)
                    {
                    }
                    try
                    {
                        if (!contactMapping.Any())
                        {
                            SerializationExtension.LoadFromString(ref contactMapping, Elledex.Core.My.Resources.Resources.ContactMapping);
                        }
                    }
                    catch (System.Exception)
                    {
                    }
                    if (contactMapping.Any() & taskMapping.Any())
                    {
                        // These checks run only after both lists are non-empty.
                        contactMapping.CheckModuleSeminarProperties().CheckUserProperties();
                        taskMapping.CheckModuleSeminarProperties().CheckUserProperties();
                        break;
                    }
                    i++;
                }
                while (i <= 20);
            }
            catch (System.Exception)
            {
                throw;
            }
        }
        public static string ConvertCategoriesToString(IEnumerable<object> categories)
        {
            try
            {
                // Each element is turned into its string form, and null elements stay null, before
                // the elements are joined with ";".
                return categories.Select(x => x?.ToString(), true).ToArray().JoinNotNullOrEmpty(";");
            }
            catch (System.Exception)
            {
                throw;
            }
        }
        public static string[] ConvertCategoriesToArray(string categories)
        {
            try
            {
                // Blank input returns null rather than an empty array.
                if (categories.IsEmptyOrWhiteSpace())
                {
                    return null;
                }
                else
                {
                    categories = CheckCategories(categories);
                    // Cleaning can remove everything, for example when the input holds only
                    // excluded entries, so the result is checked for blankness again.
                    return categories.IsEmptyOrWhiteSpace() ? null : categories.Split(";");
                }
            }
            catch (System.Exception)
            {
                throw;
            }
        }
        public static string CheckCategories(string categories)
        {
            try
            {
                // Blank input returns an empty string.
                if (categories.IsEmptyOrWhiteSpace())
                {
                    return "";
                }

                // Example: "Red;红;Blue" matches. Removing "红" gives "Red;;Blue", and collapsing
                // ";;" gives "Red;Blue".
                if (Regex.IsMatch(categories, @"[\u4e00-\u9fa5]+"))
                {
                    string[] values = categories.Split(";");
                    for (int i = 0; i < values.Length; i++)
                    {
                        var value = values[i];
                        if (Regex.IsMatch(value, @"[\u4e00-\u9fa5]+"))
                        {
                            // Replace removes the matched text wherever it occurs in the string,
                            // not only where it forms a whole entry.
                            categories = categories.Replace(value, "").Trim();
                            if (!string.IsNullOrEmpty(categories))
                            {
                                if (categories.StartsWith(";"))
                                {
                                    categories = categories.Substring(1);
                                }
                                if (categories.EndsWith(";"))
                                {
                                    categories = categories.Substring(0, categories.Length - 1);
                                }
                                categories = categories.Replace("; ;", ";").Replace(";;", ";");
                            }
                        }
                    }
                }
                // Strips leading and trailing semicolons even when nothing was removed, so ";A;B;"
                // becomes "A;B".
                if (!string.IsNullOrEmpty(categories))
                {
                    if (categories.StartsWith(";"))
                    {
                        categories = categories.Substring(1);
                    }
                    if (categories.EndsWith(";"))
                    {
                        categories = categories.Substring(0, categories.Length - 1);
                    }
                    categories = categories.Replace("; ;", ";").Replace(";;", ";");
                }
                // Turns comma-space and space-padded separators into ";", so "A, B ;C" becomes
                // "A;B;C". A bare comma with no space next to it is kept.
                return categories.Replace("; ", ";")
                                .Replace(", ", ";")
                                .Replace(" ;", ";")
                                .Replace(" ,", ";")
                                .Replace(";;", ";");
            }
            catch (System.Exception)
            {
                throw;
            }
        }
    }
}
