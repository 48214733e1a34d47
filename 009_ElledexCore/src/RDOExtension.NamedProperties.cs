using System;
using Microsoft.Office.Interop.Outlook;
using Redemption;

namespace Elledex.Core
{
    public static partial class RDOExtension
    {
        private const string PublicStrings = "{00020329-0000-0000-C000-000000000046}";

        /// <summary>The DASL name of a user property (a public-strings named property) of the given type, as SetDASLProperty writes it.</summary>
        public static string GetDASLProp(string name, TagTypes type) =>
            "http://schemas.microsoft.com/mapi/string/{0}/{1}/0x{2}".FormatWith(PublicStrings, name, ((Enum)type).ToString("X"));

        /// <summary>The same name quoted, as a DASL filter names a property.</summary>
        public static string GetDASLPropFilter(string name, TagTypes type) => "\"" + GetDASLProp(name, type) + "\"";

        public static string GetDASLPropFilter(TagTypes type, string name) => GetDASLPropFilter(name, type);

        /// <summary>The DASL name of the item's entry id (PR_ENTRYID), or of its long-term entry id (PR_LONGTERM_ENTRYID_FROM_TABLE).</summary>
        public static string GetDASLEntryID(_MAPIProp item, bool longTerm) =>
            "http://schemas.microsoft.com/mapi/proptag/0x" + (longTerm ? "66700102" : "0FFF0102");

        /// <summary>The id of the store that holds the item.</summary>
        public static string GetStoreID(this RDOMail mail) => mail.Store.StoreID;

        /// <summary>The mapping for the item's kind: a contact's, else an activity's (task's).</summary>
        private static ItemPropList GetMapping(RDOMail item) =>
            item is RDOContactItem ? ItemPropList.GetContactMapping() : ItemPropList.GetTaskMapping();

        /// <summary>The item's mapping (by its kind) holding the item's values.</summary>
        public static ItemPropList GetItemPropList(this RDOMail item) => GetMapping(item).LoadValuesByOlItem(item);

        /// <summary>The Outlook path of the folder that holds the item.</summary>
        public static string GetFolderPath(this RDOMail item) => (item.Parent as RDOFolder)?.FolderPath ?? "";

        /// <summary>The contact mapping, for a folder's items.</summary>
        public static ItemPropList GetContactMapping(this RDOFolder folder) => ItemPropList.GetContactMapping();

        /// <summary>The task (activity) mapping, for a folder's items.</summary>
        public static ItemPropList GetTaskMapping(this RDOFolder folder) => ItemPropList.GetTaskMapping();

        /// <summary>The MAPI type of an Outlook user property type.</summary>
        public static TagTypes AsTagTypes(OlUserPropertyType type)
        {
            switch (type)
            {
                case OlUserPropertyType.olNumber:
                case OlUserPropertyType.olPercent:
                    return TagTypes.TypeDouble;
                case OlUserPropertyType.olCurrency:
                    return TagTypes.TypeCurrency;
                case OlUserPropertyType.olDateTime:
                    return TagTypes.TypeSysTime;
                case OlUserPropertyType.olYesNo:
                    return TagTypes.TypeBoolean;
                case OlUserPropertyType.olInteger:
                case OlUserPropertyType.olDuration:
                    return TagTypes.TypeInt32;
                default:
                    return TagTypes.TypeUnicode;
            }
        }

        /// <summary>A field of the item (by DASL name, tag or user property name); null when it is not set.</summary>
        public static object GetFieldValue(this RDOMail mail, string name, TagTypes type = TagTypes.TypeUnicode) =>
            mail[name.StartsWith("http://", StringComparison.OrdinalIgnoreCase) ? name : GetDASLProp(name, type)];

        /// <summary>Sets a field of the item (by DASL name, tag or user property name); null clears it.</summary>
        public static void SetFieldValue(this _MAPIProp item, string name, object value, TagTypes type) =>
            item[name.StartsWith("http://", StringComparison.OrdinalIgnoreCase) ? name : GetDASLProp(name, type)] = value;

        /// <summary>Sets a text field of the item.</summary>
        public static void SetFieldValue(this _MAPIProp item, string name, object value) => SetFieldValue(item, name, value, TagTypes.TypeUnicode);

        /// <summary>A field of the item as text; "" when it is not set.</summary>
        public static string GetFieldValueString(this RDOMail mail, string name) => Convert.ToString(mail[name]) ?? "";

        /// <summary>The activity id (the OITaskID field) an Outlook item carries; "" when it has none.</summary>
        public static string GetOITaskID(RDOMail item) => item.GetFieldValueString("OITaskID");

        /// <summary>The .NET type an index column of a user property of this Outlook type holds.</summary>
        public static Type AsSystemType(OlUserPropertyType type)
        {
            switch (type)
            {
                case OlUserPropertyType.olNumber:
                case OlUserPropertyType.olPercent:
                    return typeof(double?);
                case OlUserPropertyType.olCurrency:
                    return typeof(decimal?);
                case OlUserPropertyType.olInteger:
                case OlUserPropertyType.olDuration:
                    return typeof(int?);
                case OlUserPropertyType.olDateTime:
                    return typeof(DateTime?);
                case OlUserPropertyType.olYesNo:
                    return typeof(bool?);
                default:
                    return typeof(string);
            }
        }
    }
}
