// Stand-in for MAPI property addressing in Outlook's mail store (see Store.cs): property tags, DASL names
// and named properties (GetIDsFromNames) resolved to the names under which a StoreItem keeps its values.
// Named properties in PS_PUBLIC_STRINGS are the item's user properties, as in Outlook.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;

namespace MailStore
{
    public static class PropertyTags
    {
        public const string PublicStrings = "{00020329-0000-0000-C000-000000000046}";

        // Property ids (upper 16 bits of a tag) of the MAPI properties that Outlook shows by name.
        static readonly Dictionary<int, string> Known = new Dictionary<int, string>
        {
            [0x001A] = "MessageClass", [0x0037] = "Subject", [0x0E1D] = "Subject", [0x1000] = "Body",
            [0x1013] = "HTMLBody", [0x3001] = "FullName", [0x3007] = "CreationTime", [0x3008] = "LastModificationTime",
            [0x0C1A] = "SenderName", [0x0C1F] = "SenderEmailAddress", [0x0E06] = "ReceivedTime", [0x0039] = "SentOn",
            [0x0E04] = "To", [0x0E03] = "CC", [0x0E02] = "BCC", [0x3A06] = "FirstName", [0x3A11] = "LastName",
            [0x3A16] = "CompanyName", [0x0FFF] = "EntryID", [0x3613] = "ContainerClass",
            // contact fields (PR_MIDDLE_NAME, PR_TITLE, PR_DISPLAY_NAME_PREFIX ... PR_OTHER_ADDRESS_POSTAL_CODE) and PR_IMPORTANCE
            [0x3A44] = "MiddleName", [0x3A17] = "JobTitle", [0x3A45] = "Title", [0x3A18] = "Department", [0x3A19] = "OfficeLocation",
            [0x3A0A] = "Initials", [0x3A51] = "WebPage", [0x3A08] = "BusinessTelephoneNumber", [0x3A1B] = "Business2TelephoneNumber",
            [0x3A24] = "BusinessFaxNumber", [0x3A09] = "HomeTelephoneNumber", [0x3A1C] = "MobileTelephoneNumber", [0x3A42] = "Birthday",
            [0x3A29] = "MailingAddressStreet", [0x3A27] = "MailingAddressCity", [0x3A2A] = "MailingAddressPostalCode",
            [0x3A26] = "MailingAddressCountry", [0x3A5D] = "HomeAddressStreet", [0x3A59] = "HomeAddressCity", [0x3A5B] = "HomeAddressPostalCode",
            [0x3A63] = "OtherAddressStreet", [0x3A5F] = "OtherAddressCity", [0x3A61] = "OtherAddressPostalCode", [0x0017] = "Importance",
        };

        // Named properties of Outlook's property sets (PSETID_Address, PSETID_Task, PS_PUBLIC_STRINGS) that Outlook shows by name.
        static readonly Dictionary<string, string> KnownNamed = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase)
        {
            ["{00062004-0000-0000-C000-000000000046}/32899"] = "Email1Address", ["{00062004-0000-0000-C000-000000000046}/32915"] = "Email2Address",
            ["{00062004-0000-0000-C000-000000000046}/32931"] = "Email3Address", ["{00062004-0000-0000-C000-000000000046}/32773"] = "FileAs",
            ["{00062004-0000-0000-C000-000000000046}/32837"] = "BusinessAddressStreet", ["{00062004-0000-0000-C000-000000000046}/32838"] = "BusinessAddressCity",
            ["{00062004-0000-0000-C000-000000000046}/32840"] = "BusinessAddressPostalCode", ["{00062004-0000-0000-C000-000000000046}/32841"] = "BusinessAddressCountry",
            ["{00062004-0000-0000-C000-000000000046}/32802"] = "SelectedMailingAddress",
            ["{00062003-0000-0000-C000-000000000046}/33029"] = "DueDate", ["{00062003-0000-0000-C000-000000000046}/33028"] = "StartDate",
            ["{00062003-0000-0000-C000-000000000046}/33025"] = "Status", ["{00062003-0000-0000-C000-000000000046}/33026"] = "PercentComplete",
            ["{00062003-0000-0000-C000-000000000046}/33052"] = "Complete", ["{00062003-0000-0000-C000-000000000046}/33039"] = "DateCompleted",
            ["{00020329-0000-0000-C000-000000000046}/Keywords"] = "Categories",
        };

        static string NamesFile => Path.Combine(Store.RootPath, ".names");

        static List<string> Names() =>
            File.Exists(NamesFile) ? File.ReadAllLines(NamesFile).ToList() : new List<string>();

        /// <summary>Id (0x8000 and up) of a named property, as a tag with type 0; made on first use.</summary>
        public static int GetIDsFromNames(string guid, object nameOrId)
        {
            var key = guid.ToUpperInvariant() + "/" + Convert.ToString(nameOrId, CultureInfo.InvariantCulture);
            var names = Names();
            var i = names.IndexOf(key);
            if (i < 0)
            {
                Directory.CreateDirectory(Store.RootPath);
                File.AppendAllLines(NamesFile, new[] { key });
                i = names.Count;
            }
            return (0x8000 + i) << 16;
        }

        /// <summary>The key under which an item keeps the property: a property name, or "user:Name" for a user property.</summary>
        public static string KeyOf(object tagOrDasl)
        {
            if (tagOrDasl is string s)
            {
                if (int.TryParse(s, out var n)) return KeyOf(n);
                const string proptag = "http://schemas.microsoft.com/mapi/proptag/0x";
                const string str = "http://schemas.microsoft.com/mapi/string/";
                const string id = "http://schemas.microsoft.com/mapi/id/";
                if (s.StartsWith(proptag, StringComparison.OrdinalIgnoreCase))
                    return KeyOf(int.Parse(s.Substring(proptag.Length), NumberStyles.HexNumber));
                if (s.StartsWith(str, StringComparison.OrdinalIgnoreCase) || s.StartsWith(id, StringComparison.OrdinalIgnoreCase))
                {
                    var rest = s.Substring(s.StartsWith(str, StringComparison.OrdinalIgnoreCase) ? str.Length : id.Length);
                    var slash = rest.IndexOf('/');
                    var guid = rest.Substring(0, slash);
                    var name = rest.Substring(slash + 1);
                    // A typed name (".../Name/0x0000001F") addresses the same property as the plain one.
                    if (s.StartsWith(str, StringComparison.OrdinalIgnoreCase) && name.Length > 11 && name[name.Length - 11] == '/' && name.Substring(name.Length - 10).StartsWith("0x", StringComparison.OrdinalIgnoreCase))
                        name = name.Substring(0, name.Length - 11);
                    if (s.StartsWith(id, StringComparison.OrdinalIgnoreCase))
                        name = int.Parse(name.Substring(0, 4), NumberStyles.HexNumber).ToString(CultureInfo.InvariantCulture);
                    return NamedKey(guid, name);
                }
                // An httpmail name keeps its own spelling as the key:
                // "urn:schemas:httpmail:subject" gives "subject". Outlook instead maps these names
                // onto MAPI properties, so that one means PR_SUBJECT.
                if (s.StartsWith("urn:schemas:httpmail:", StringComparison.OrdinalIgnoreCase))
                    return s.Substring("urn:schemas:httpmail:".Length);
                // Any other string is kept as a user property under that name, whereas Outlook's
                // PropertyAccessor raises an error for a name that is not a schema name it knows.
                return "user:" + s;
            }
            var tag = Convert.ToInt32(tagOrDasl);
            var pid = (tag >> 16) & 0xFFFF;
            if (pid >= 0x8000)
            {
                var names = Names();
                var i = pid - 0x8000;
                if (i < names.Count)
                {
                    var slash = names[i].IndexOf('/');
                    return NamedKey(names[i].Substring(0, slash), names[i].Substring(slash + 1));
                }
            }
            return Known.TryGetValue(pid, out var known) ? known : "0x" + pid.ToString("X4");
        }

        /// <summary>The stand-in's own set of named properties: an item property kept under its plain name.</summary>
        const string ItemNames = "{00000000-0000-0000-0000-000000000000}";

        static string NamedKey(string guid, string name) =>
            KnownNamed.TryGetValue(guid + "/" + name, out var known) ? known
            : string.Equals(guid, PublicStrings, StringComparison.OrdinalIgnoreCase) ? "user:" + name
            : string.Equals(guid, ItemNames, StringComparison.OrdinalIgnoreCase) ? name : guid.ToUpperInvariant() + "/" + name;

        /// <summary>The tag (id in the upper 16 bits) under which a property kept by KeyOf's key is addressed.</summary>
        public static int TagOf(string key)
        {
            if (key.StartsWith("user:")) return GetIDsFromNames(PublicStrings, key.Substring(5));
            if (key.StartsWith("0x") && int.TryParse(key.Substring(2), NumberStyles.HexNumber, CultureInfo.InvariantCulture, out var pid)) return pid << 16;
            var known = Known.Where(k => string.Equals(k.Value, key, StringComparison.OrdinalIgnoreCase)).Select(k => (int?)k.Key).FirstOrDefault();
            if (known.HasValue) return known.Value << 16;
            var slash = key.IndexOf('/');
            return slash > 0 ? GetIDsFromNames(key.Substring(0, slash), key.Substring(slash + 1)) : GetIDsFromNames(ItemNames, key);
        }

        /// <summary>The tags of the properties an item has (user properties as named properties), typed by their values.</summary>
        public static List<int> TagsOf(StoreItem item)
        {
            int Typed(int pid, object v) => (pid << 16) | (v is string ? 0x001F : v is bool ? 0x000B : v is int ? 0x0003 : v is DateTime ? 0x0040
                : v is byte[] ? 0x0102 : v is double || v is float ? 0x0005 : v is long ? 0x0014 : 0x001F);
            var tags = new List<int>();
            foreach (var p in item.Properties)
            {
                var known = Known.Where(k => k.Value == p.Key).Select(k => (int?)k.Key).FirstOrDefault();
                var slash = p.Key.IndexOf('/');
                if (known.HasValue) tags.Add(Typed(known.Value, p.Value));
                else if (p.Key.StartsWith("0x") && int.TryParse(p.Key.Substring(2), NumberStyles.HexNumber, CultureInfo.InvariantCulture, out var pid)) tags.Add(Typed(pid, p.Value));
                else if (slash > 0) tags.Add(Typed(GetIDsFromNames(p.Key.Substring(0, slash), p.Key.Substring(slash + 1)) >> 16, p.Value));
            }
            foreach (var u in item.UserProperties)
                tags.Add(Typed(GetIDsFromNames(PublicStrings, u.Name) >> 16, u.Value));
            return tags.Distinct().ToList();
        }

        /// <summary>Reads a property by tag or DASL name.</summary>
        public static object Read(StoreItem item, object tagOrDasl)
        {
            var key = KeyOf(tagOrDasl);
            if (key == "EntryID") return item.EntryID;
            if (key.StartsWith("user:")) return item.FindUserProperty(key.Substring(5))?.Value;
            return item[key];
        }

        /// <summary>Writes a property by tag or DASL name; null removes it.</summary>
        public static void Write(StoreItem item, object tagOrDasl, object value)
        {
            var key = KeyOf(tagOrDasl);
            if (key.StartsWith("user:"))
            {
                var name = key.Substring(5);
                if (value == null) item.UserProperties.RemoveAll(p => p.Name == name);
                else item.AddUserProperty(name, 1).Value = value;
            }
            else if (value == null) item.Properties.Remove(key);
            else item[key] = value;
        }
    }
}
