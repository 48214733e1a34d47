/*
 * Builds a new document from a template by choosing a generator from the template's file extension
 * and passing it a name-to-value map built for a contact item. Extensions with no generator are
 * copied unchanged. A separate routine flattens a data object's properties into one dictionary,
 * descending into nested data objects and sharing a single dictionary across the recursion. A
 * helper brings a running process of a named application to the foreground and ignores any error.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using Elledex.Core.Items;
using Elledex.Core.Items.Properties;

namespace Elledex.Core;

public partial class Documents
{
    public static bool CreateDocument(string templatePath, string docpath, ContactItem contactItem, string userName = "")
    {
        bool returnValue = default;
        // Uppercasing lets ".dotx" and ".DOTX" reach the same case.
        string ext = Path.GetExtension(templatePath).ToUpper();
        var resultList = CreateDocumentPropList(contactItem, null, userName);
        switch (ext ?? "")
        {
            case ".DOTM":
            case ".DOT":
            case ".DOTX":
                {
                    returnValue = CreateWordDocument(templatePath, docpath, resultList);
                    break;
                }

            case ".XLTM":
            case ".XLT":
            case ".XLTX":
                {
                    returnValue = CreateExcelDocument(templatePath, docpath, resultList);
                    break;
                }

            case ".PDF":
                {
                    returnValue = CreatePDFDocument(templatePath, docpath, resultList);
                    break;
                }

            // File.Copy without an overwrite flag throws if docpath already exists; the error is
            // shown and false is returned.
            default:
                {
                    try
                    {
                        File.Copy(templatePath, docpath);
                        returnValue = true;
                        break;
                    }
                    catch (Exception ex)
                    {
                        ex.Show(templatePath);
                    }

                    returnValue = false;
                    break;
                }
        }

        return returnValue;
    }

    private static void ActivateDocument(string appName)
    {
        try
        {
            if (!string.IsNullOrEmpty(appName))
            {
                // Processes are sorted descending by GetStartTime so the first one is picked; only
                // that process is disposed.
                using (var query = (Process.GetProcessesByName(appName).OrderByDescending(DelegateCache.RowFilters.GetStartTime)).FirstOrDefault())
                {
                    if (query.IsNotNull())
                    {
                        // SET FOCUS
                        NativeWindowMethods.SetForegroundWindow(query.MainWindowHandle);
                    }
                }
            }
        }
        catch (Exception ex)
        {
        }
    }

    /// <summary>
    /// Pass an existing dictionary to merge into it; nested objects recurse with the same
    /// dictionary.
    /// </summary>
    public static Dictionary<string, object> GetItemPropList(Thinktecture.DataObjectModel.DataObject item, Dictionary<string, object> dic = null)
    {
        var context = new PropertyNameContext();
        context.Item = item;
        var getKey = new PropertyLookupFunc<string, string>(context.GetPropertyName);
        if (dic == null)
            dic = new Dictionary<string, object>();

        foreach (PropertyInfo pInfo in context.Item.GetType().GetProperties().Where(DelegateCache.RowFilters.IsIncludedProperty))
        {

            try
            {

                var propVal = context.Item.GetValue(pInfo.Name);
                // DBNull is normalised to null so consumers see a single empty value.
                if (propVal == null | propVal is DBNull)
                    propVal = null;

                if (propVal is DateTime)
                {
                    // Years outside 1900–2900 count as empty; for example DateTime.MinValue, year
                    // 1, becomes null.
                    if (Convert.ToDateTime(propVal).Year < 1900 | Convert.ToDateTime(propVal).Year > 2900)
                        propVal = null;
                }

                if (propVal is Thinktecture.DataObjectModel.DataObject)
                {
                    // IndexFields children are skipped only when the current item is a
                    // ContactItem.
                    if (context.Item.IsOfType<ContactItem>() & propVal is IndexFields)
                        continue;

                    GetItemPropList((Thinktecture.DataObjectModel.DataObject)propVal, dic);
                }
                else
                {
                    string key = default;
                    key = getKey(pInfo.Name);

                    // The first value for a key wins, so a later or nested property that maps to
                    // the same name is dropped; which value wins depends on the order
                    // GetProperties returns.
                    if (!dic.ContainsKey(key))
                    {
                        if (propVal is string)
                            propVal = ((string)propVal).Trim();

                        dic.Add(key, propVal);
                    }
                }
            }
            catch (Exception ex)
            {
                // A failing property is reported, and the loop continues with the rest.
                Common.ShowError(pInfo.Name, ex);
            }
        }

        return dic;
    }
}
