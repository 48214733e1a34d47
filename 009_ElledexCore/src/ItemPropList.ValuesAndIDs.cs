/*
 * Loads the contact and task mapping lists from embedded resource strings into a cache, runs two
 * check passes on each load, and returns a clone of the cache rather than the cached list itself.
 * Instance lookups find a mapped value by property name or MAPI tag, and three properties carry a
 * folder path, store ID and entry ID.
 */
using Elledex.Core;
using Elledex.Enums;
using Newtonsoft.Json;
using Redemption;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Serialization;

namespace Elledex.Core
{
    public partial class ItemPropList : List<MappingItem>
    {
        public static ItemPropList GetContactMapping()
        {
            // Loading is attempted whenever the cached list is empty, so the check passes run only
            // on a fresh load.
            if (!contactMapping.Any())
                SerializationExtension.LoadFromString<ItemPropList>(ref contactMapping, Elledex.Core.My.Resources.Resources.ContactMapping)
                    .CheckModuleSeminarProperties().CheckUserProperties();
            return ObjectExtensions.Clone<ItemPropList>(contactMapping);
        }

        public static ItemPropList GetTaskMapping()
        {
            if (!taskMapping.Any())
                SerializationExtension.LoadFromString<ItemPropList>(ref taskMapping, Elledex.Core.My.Resources.Resources.TaskMapping)
                    .CheckModuleSeminarProperties().CheckUserProperties();
            return ObjectExtensions.Clone<ItemPropList>(taskMapping);
        }

        public object GetValueByOlPropertyName(string olPropertyName, object defaultValue = null)
        {
            // With duplicate names the first match wins; no match returns defaultValue.
            MappingItem item = this.FirstOrDefault(i => i.OlPropertyName == olPropertyName);
            return item.IsNotNull() ? item.Value : defaultValue;
        }

        public object GetValueByMAPITag(MAPITags tag, object defaultValue = null)
        {
            // The enum is cast to int so it can be compared with the stored tag.
            MappingItem item = this.FirstOrDefault(i => i.OlTag == (int)tag);
            return item.IsNotNull() ? item.Value : defaultValue;
        }

        public string FolderPath
        {
            get => _FolderPath;

            set => _FolderPath = value;
        }

        public string StoreID
        {
            get => _StoreID;

            set => _StoreID = value;
        }

        public string EntryID
        {
            get => _EntryID;

            set => _EntryID = value;
        }
    }
}
