using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using Microsoft.VisualBasic.CompilerServices;
using Redemption;

namespace Elledex.Core
{
    public static partial class RDOExtension
    {
        /// <summary>
        /// The folder's items that a filter selects: a "SELECT EntryID From Folder WHERE …" query runs
        /// on the folder's MAPI table (each row's EntryID opened, as GetCount runs its query); any
        /// other filter is a Restrict filter, with an "ORDER BY &lt;property&gt;" at its end sorting the
        /// result. skipMissing leaves out entries that can no longer be opened.
        /// </summary>
        public static IEnumerable<TItem> GetItems<TFolder, TItem>(this TFolder folder, string filter, bool skipMissing)
            where TFolder : RDOFolder where TItem : RDOMail
        {
            if ((filter ?? "").TrimStart().StartsWith("SELECT", StringComparison.OrdinalIgnoreCase))
            {
                object records = folder.Items.MAPITable.ExecSQL(filter);
                while (!Conversions.ToBoolean(NewLateBinding.LateGet(records, null, "EOF", new object[0], null, null, null)))
                {
                    object fields = NewLateBinding.LateGet(records, null, "Fields", new object[] { "EntryID" }, null, null, null);
                    string entryID = Convert.ToString(NewLateBinding.LateGet(fields, null, "Value", new object[0], null, null, null));
                    TItem item = null;
                    try { item = (TItem)folder.Session.GetMessageFromID(entryID, folder.StoreID); }
                    catch (Exception) when (skipMissing) { }
                    if (item != null) yield return item;
                    NewLateBinding.LateCall(records, null, "MoveNext", new object[0], null, null, null, true);
                }
                yield break;
            }
            var order = Regex.Match(filter ?? "", @"\s+ORDER\s+BY\s+(?<property>.+?)\s*$", RegexOptions.IgnoreCase);
            string restrict = order.Success ? filter.Substring(0, order.Index) : filter;
            IEnumerable<RDOMail> items = (string.IsNullOrWhiteSpace(restrict) ? folder.Items : folder.Items.Restrict(restrict)).Cast<RDOMail>();
            if (order.Success)
                items = items.OrderBy(m => m[order.Groups["property"].Value.Trim()] as IComparable);
            foreach (var item in items.OfType<TItem>())
                yield return item;
        }
    }
}
