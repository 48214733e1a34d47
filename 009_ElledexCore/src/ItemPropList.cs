/*
 * Keeps a list of MappingItem entries and gives each one a DASL property path built from its GUID,
 * tag name and property type. Items added through this Add method or passed to the collection
 * constructor get their DASL set at once. Items in a list built with the other constructors need
 * SetDASLProperties.
 */
using System;
using System.Collections.Generic;
using Microsoft.Office.Interop.Outlook;
using Microsoft.VisualBasic;

namespace Elledex.Core;

[Serializable]
public partial class ItemPropList : List<MappingItem>
{
    private static ItemPropList contactMapping;
    private static ItemPropList taskMapping;
    private string _FolderPath;
    private string _StoreID;
    private string _EntryID;
    
    public ItemPropList()
    {
    }

    public ItemPropList(int capacity)
        : base(capacity)
    {
    }

    public ItemPropList(IEnumerable<MappingItem> collection)
        : base(collection)
    {
        this.SetDASLProperties();
    }

    public void Add(MappingItem item)
    {
        base.Add(item);
        this.SetDASLProperty(item);
    }
    
    public void SetDASLProperties()
    {
        this.ForEach(new Action<MappingItem>(this.SetDASLProperty));
    }

    public void SetDASLProperty(MappingItem item)
    {
        // Items with an empty GUID keep their DASL unchanged.
        if (!item.OlGUID.IsNotEmpty())
        {
            return;
        }

        // Hex text of the tag type mapped from the Outlook user property type.
        string str = ((Enum)RDOExtension.AsTagTypes((OlUserPropertyType)item.OlUserPropertyType)).ToString("X");
        string olGuid = item.OlGUID;
        // The string form puts the tag name in as it is, followed by the full hex tag type.
        if (olGuid == "{00020329-0000-0000-C000-000000000046}")
        {
            item.DASL = "http://schemas.microsoft.com/mapi/string/{0}/{1}/0x{2}".FormatWith(item.OlGUID, item.OlTagName, str);
        }
        else if (olGuid == "{00062002-0000-0000-C000-000000000046}"
             || olGuid == "{00062003-0000-0000-C000-000000000046}" 
             || olGuid == "{00062004-0000-0000-C000-000000000046}" 
             || olGuid == "{6ED8DA90-450B-101B-98DA-00AA003F1305}"
             || olGuid == "{00062008-0000-0000-C000-000000000046}")
        {
            // The id form joins the tag name shown in hex with the last four hex digits of the tag
            // type. Any GUID not listed here leaves DASL unchanged.
            item.DASL = "http://schemas.microsoft.com/mapi/id/{0}/{1}{2}".FormatWith(item.OlGUID, Conversion.Hex((object) item.OlTagName), str.Right(4));
        }
    }
    
    static ItemPropList()
    {
        ItemPropList.contactMapping = new ItemPropList();
        ItemPropList.taskMapping = new ItemPropList();
    }
}
