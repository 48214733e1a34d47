using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Redemption;

namespace Elledex.Core
{
    /// <summary>
    /// Item helpers that OutlookController's save and conflict steps call: form descriptions, conflicting
    /// copies and the texts of their older versions, recipients, the billing status of appointments.
    /// </summary>
    public static partial class RDOExtension
    {
        /// <summary>The user property that keeps the texts of older versions of an activity ("$$0$$").</summary>
        private const string OldUpdatesProperty = "$$0$$";
        private const string OldActivityText = "Alter Aktivitätstext\n";

        // Named properties (PSETID_Common) in which an item keeps a one-off form: the form, its pages, its
        // script and its field list; the last one, the user property definitions, stays unless asked for.
        private static readonly int[] FormDescriptionIDs = { 0x850F, 0x8513, 0x8541, 0x851B };
        private const int PropertyDefinitionStreamID = 0x8540;

        /// <summary>Runs func; false when it throws (the error is logged in debug mode), so a caller can try again.</summary>
        public static bool WrapFunc<T>(this T obj, Func<bool> func)
        {
            try
            {
                return func();
            }
            catch (Exception ex)
            {
                ex.SaveIfDebugmodus();
                return false;
            }
        }

        /// <summary>Removes the form description (one-off form) kept in the item, so Outlook opens it with the
        /// standard form of its message class; with withPropertyDefinitions also the user property definitions.</summary>
        public static void DeleteFormDescription(this RDOMail item, bool withPropertyDefinitions = true)
        {
            var ids = withPropertyDefinitions ? FormDescriptionIDs.Concat(new[] { PropertyDefinitionStreamID }) : FormDescriptionIDs;
            foreach (var id in ids)
                item[item.GetIDsFromNames(NamedPropertyGUIDs.PSETID_Common, id) | (int)TagTypes.TypeBinary] = null;
        }

        /// <summary>The entry ids in the item's conflict list (PR_CONFLICT_ITEMS), as hex text.</summary>
        private static IEnumerable<string> GetConflictEntryIDs(_MAPIProp item)
        {
            string Hex(object o) => o is byte[] b ? BitConverter.ToString(b).Replace("-", "") : Convert.ToString(o);
            switch (item[(int)MAPITags.PR_CONFLICT_ITEMS])
            {
                case null:
                    return Enumerable.Empty<string>();
                case byte[] one:
                    return new[] { Hex(one) };
                case string text:
                    return text.Split(new[] { ';', ',', ' ' }, StringSplitOptions.RemoveEmptyEntries);
                case IEnumerable many:
                    return many.Cast<object>().Select(Hex).Where(s => s.IsNotEmpty()).ToList();
                default:
                    return Enumerable.Empty<string>();
            }
        }

        /// <summary>The conflicting copies of the item that its conflict list names and that can still be opened.</summary>
        public static IEnumerable<T> GetConflictItems<T>(this RDOMail item) where T : RDOMail
        {
            var result = new List<T>();
            foreach (var entryID in GetConflictEntryIDs(item))
            {
                try
                {
                    if (item.Session.GetMessageFromID(entryID) is T conflict)
                        result.Add(conflict);
                }
                catch (Exception ex)
                {
                    ex.SaveIfDebugmodus();
                }
            }
            return result;
        }

        /// <summary>A MAPI property of the item by its MAPITags name as text: binary values as hex, lists joined
        /// with ";"; "" when it is not set.</summary>
        public static string GetProperty(this _MAPIProp item, string tagName)
        {
            var tag = (MAPITags)Enum.Parse(typeof(MAPITags), tagName, true);
            if (tag == MAPITags.PR_CONFLICT_ITEMS)
                return string.Join(";", GetConflictEntryIDs(item));
            var value = item[(int)tag];
            return value is byte[] b ? BitConverter.ToString(b).Replace("-", "") : Convert.ToString(value) ?? "";
        }

        /// <summary>The texts of older versions kept in the item's user property $$0$$; "" when there are none.</summary>
        public static string GetBodyOldMailUpdates(this RDOMail mail) => mail.GetFieldValueString(OldUpdatesProperty);

        /// <summary>The older versions that Exchange keeps as the item's conflicts, each as "Alter Aktivitätstext" and its body.</summary>
        public static string GetBodyOldMailUpdatesExchange(this RDOMail mail) =>
            string.Join("\n", mail.Conflicts.Cast<RDOConflict>().Where(c => c.Item != null).Select(c => OldActivityText + c.Item.Body));

        /// <summary>The older versions that the item's conflict list names (the copies Outlook keeps beside it),
        /// each as "Alter Aktivitätstext" and its body.</summary>
        public static string GetBodyOLdMailUpdatesClassics(this RDOMail mail) =>
            string.Join("\n", mail.GetConflictItems<RDOMail>().Select(c => OldActivityText + c.Body));

        /// <summary>Keeps the texts of older versions in the user property $$0$$ and adds them to the body
        /// where it does not hold them yet.</summary>
        public static void insertOldActivityUpdates(this RDOMail mail, string oldUpdates)
        {
            mail.SetFieldValue(OldUpdatesProperty, oldUpdates);
            if (!mail.Body.Contains(oldUpdates))
                mail.insertMailUpdates(oldUpdates);
        }

        /// <summary>Adds the text at the end of the item's body, after a blank line.</summary>
        public static void insertMailUpdates(this RDOMail mail, string text) =>
            mail.Body = mail.Body.IsEmpty() ? text : mail.Body + "\r\n\r\n" + text;

        /// <summary>The recipients of the collection; none when there is no collection (e.g. a cancelled address book).</summary>
        public static IEnumerable<RDORecipient> GetRecipients(this RDORecipients recipients) =>
            recipients == null ? Enumerable.Empty<RDORecipient>() : recipients.Cast<RDORecipient>().ToList();

        /// <summary>Sets the appointment's billing status (user property TerminAbrechnungsStatus), saves it and
        /// updates its row in the appointments table when that row is of one of the given stores.</summary>
        public static void SetAbrechnungsStatusAndUpdateIndex(RDOMail mail, object upValue, IEnumerable<string> sids)
        {
            var status = Convert.ToString(upValue);
            mail.UserProperties.Add("TerminAbrechnungsStatus", rdoUserPropertyType.olText, false).Value = status;
            mail.Save();
            var stores = sids?.ToList() ?? new List<string>();
            var table = Common.TblAppointments;
            if (table == null)
                return;
            lock (table)
                foreach (var row in table.Where(r => r.EntryID == mail.EntryID && (stores.Count == 0 || stores.Contains(r.StoreID))).ToList())
                    row.TerminAbrechnungsStatus = status;
        }
    }
}
