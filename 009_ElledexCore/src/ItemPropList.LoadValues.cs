/*
 * Fills a list of mapping items with property values read from a Redemption RDOMail item and looks
 * items up by tag name or property name. Both loaders read all wanted tags in one GetProps call
 * and write each result into the matching item's Value. Numeric results that parse to
 * MAPICode.MAPI_E_NOT_FOUND become null, and those that parse to MAPI_E_NOT_ENOUGH_MEMORY are read
 * again through the item's indexer. Both loaders return the same list so calls can be chained.
 */
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using Redemption;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Elledex.Core;

public partial class ItemPropList : List<MappingItem>
{
    /// <summary>
    /// Returns the Value of the first item whose OlTagName matches, even if that Value is null;
    /// defaultValue is used only when no item matches.
    /// </summary>
    public object GetValueByMAPITagName(string tagName, object defaultValue = null)
    {
        try
        {
            var mi = this.FirstOrDefault(p => p.OlTagName == tagName);
            var value = mi.IsNotNull() ? mi.Value : defaultValue;
            return value;
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    /// <summary>
    /// Returns the first item with a matching OlPropertyName, or null when none matches.
    /// </summary>
    public MappingItem GetMappingItemByOlPropName(string olPropName)
    {
        try
        {
            var mi = this.FirstOrDefault(p => p.OlPropertyName == olPropName);
            return mi;
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    /// <summary>
    /// to simplify all possible used props in extended mapping settings
    /// </summary>
    public ItemPropList LoadValuesByOlItem(RDOMail item)
    {
        try
        {
            // Unlike LoadValuesByMAPIProp, this loader also records EntryID on the list.
            FolderPath = item.GetFolderPath();
            StoreID = item.GetStoreID();
            EntryID = item.EntryID;
            var values = item.GetProps(GetTags());
            // Values are paired with items by position, so result i must belong to this[i].
            for (var i = 0; i <= Count - 1; i++)
            {
                var mi = this[i];
                mi.Value = values.GetValue(i);
                // HACK start: handle "Value not found" returned values
                try
                {
                    int value;
                    // Enum.TryParse accepts any numeric string, so every int passes this test;
                    // only the two cases in the switch change the value, and other numbers are
                    // kept.
                    if (Versioned.IsNumeric(mi.Value) &&
                        int.TryParse(mi.Value.ToString(), out value) && Enum.TryParse(value.ToString(), out MAPICode mapiCode) )
                    {
                        // HACK to handle possible return values
                        switch (mapiCode)
                        {
                            case MAPICode.MAPI_E_NOT_FOUND:
                                mi.Value = null;
                                break;
                            case MAPICode.MAPI_E_NOT_ENOUGH_MEMORY:
                                // Reads this one tag again through the item's indexer instead of
                                // the bulk result.
                                mi.Value = item[mi.GetTag()];
                                break;
                        }
                    }
                }
                catch (Exception ex)
                {
                    // A failure here affects only this item; the loop goes on with the next one.
                    ex.Show();
                }
            }
            // The bulk RTFBody result is replaced with the item's RTFBody property when the list
            // maps it.
            var rtfBodyMapItem = GetMappingItemByOlPropName(nameof(item.RTFBody));
            if (rtfBodyMapItem.IsNotNull())
            {
                rtfBodyMapItem.Value = item.RTFBody;
            }
            return this;
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    /// <summary>
    /// to read any props of RDO item
    /// </summary>
    public ItemPropList LoadValuesByMAPIProp(RDOMail item)
    {
        try
        {
            FolderPath = item.GetFolderPath();
            StoreID = item.GetStoreID();
            var itemProps = item.GetPropList();
            var propIds = new List<int>();
            // The property list is indexed from 1, so the loop runs from 1 to Count.
            for (var i = 1; i <= itemProps.Count; i++)
            {
                propIds.Add(itemProps[i]);
                // Adds tags not yet in the list, named from MAPITags when the number is defined
                // there and left unnamed otherwise.
                if (!this.Any(p => p.OlTag == itemProps[i]))
                {
                    // existing mapping for OlTagName
                    if (Enum.TryParse(itemProps[i].ToString(), out MAPITags mAPITags))
                    {
                        Add(new MappingItem { OlTag = itemProps[i], OlTagName = mAPITags.ToString() });
                    }
                    else
                    {
                        Add(new MappingItem { OlTag = itemProps[i] });
                    }
                }
            }
            // All of the item's tags are read in one call, in property list order.
            var values = item.GetProps(propIds.ToArray());
            for (var i = 1; i <= itemProps.Count; i++)
            {
                var mi = this.FirstOrDefault(p => p.OlTag == itemProps[i]);
                if (mi.IsNull())
                    continue;
                // The results array starts at 0, so property list entry 1 maps to result 0.
                mi.Value = values.GetValue(i - 1);
                // HACK start: exceptional values handling: error codes for attempt to get un-filled property values
                try
                {
                    if (Versioned.IsNumeric(mi.Value) && int.TryParse(mi.Value.ToString(), out int value) &&
                        Enum.TryParse(value.ToString(), out MAPICode mapiCode))
                    {
                        // HACK to simplify possible return values handling
                        switch (mapiCode)
                        {
                            case MAPICode.MAPI_E_NOT_FOUND:
                                mi.Value = null;
                                break;
                            case MAPICode.MAPI_E_NOT_ENOUGH_MEMORY:
                                mi.Value = item[mi.GetTag()];
                                break;
                        }
                    }
                }
                catch (Exception ex)
                {
                    ex.Save();
                }
            }
            return this;
        }
        catch (Exception ex)
        {
            throw;
        }
    }

}
