/*
 * Imports mapped field values into an item. GetImportItem walks the import mappings and reads each
 * value through GetPropValue. It adjusts each value by target property and type, stores it on the
 * matching entry of a property list, and then writes that list into the item inside an edit.
 * SetUserProperties does the same lookup for user property rows and converts each value by the
 * row's declared type. Both report unexpected exceptions through Common.ShowError and end without
 * a result instead of throwing.
 */
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using PostSharp.Patterns.Diagnostics;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.Threading;

namespace Elledex.Core
{
    public partial class Importer : IDisposable
   {
      #region Methods        
        /// <summary>
        /// Returns the filled item, or default when item is null or an error was reported. Contacts
        /// start from a property list read from the item itself, and every other type uses the task
        /// mapping.
        /// </summary>
        private T GetImportItem<T>(T item, ICollection<ElledexImportSettings.Profile.Mapping> importMappings, ICollection<ElledexImportSettings.Profile.Mapping> mailImportPropValues) where T : Thinktecture.DataObjectModel.DataObject
        {
            // state carries the property name being processed; its MatchesMappingItem and
            // MatchesUserProperty delegates and the final error report all read it.
            ImportItemState<T> state = default;
            // Declared outside the loop, so once a UP lookup sets it, later mappings keep that
            // value until another UP lookup changes it.
            bool isSingleLine = true;

            state = new ImportItemState<T>(state);
            // Starts empty so an error raised before the first mapping is reported without a
            // property name.
            state.PropertyName = "";

            try
            {
                if (item.IsNull())
                {
                    return default;
                }

                ItemPropList propList;
                if (item.IsOfType<ContactItem>())
                {
                    propList = ContactExtensions.GetItemPropList(ObjectExtensions.CastTo<ContactItem>(item), session);
                }
                else
                {
                    propList = ItemPropList.GetTaskMapping();
                }

                foreach (ElledexImportSettings.Profile.Mapping mapping in importMappings.Where(FilterDelegateCache<T>.Instance.IncludeMapping))
                {
                    if (mapping.FieldName.IsNotEmptyOrWhiteSpace())
                    {
                        mapping.FieldName = mapping.FieldName;
                    }

                    // Null and empty-string values are skipped, so such a mapping leaves the
                    // item's existing value alone.
                    object value = GetPropValue(mapping, mailImportPropValues);
                    if (value == null)
                    {
                        continue;
                    }

                    if (value is string && (value as string).IsEmpty())
                    {
                        continue;
                    }

                    state.PropertyName = mapping.ItemProperty;

                    if (state.PropertyName == "Body")
                    {
                        if (item.IsOfType<ContactItem>())
                        {
                            // For contacts the imported text goes before the existing body,
                            // separated by a blank line: "New" with body "Old" becomes
                            // "New\r\n\r\nOld".
                            value = value + "\r\n" + "\r\n" + item.GetValue("Body");
                        }
                        else
                        {
                            // Other items get the text as a new activity entry by the current
                            // user, and the value still continues to the property match below.
                            ActivityEntry entry = ObjectExtensions.CastAs<ActivityItem>(item).ActivityEntries.AddNew();
                            entry.User = Common.Benutzer;
                            entry.Text = value.ToString();
                        }
                    }
                    else if (state.PropertyName == "Subject")
                    {
                        // Records the subject in StandardValue and appends the mapping to
                        // mailImportPropValues, the same collection GetPropValue reads. Control
                        // then falls through to the property match.
                        mapping.StandardValue = Convert.ToString(value);
                        mailImportPropValues.Add(mapping);
                    }
                    else
                    {
                        if (state.PropertyName == "OITaskID")
                        {
                            continue;
                        }

                        if (state.PropertyName == "Categories")
                        {
                            // Line breaks are stripped from the imported categories before they
                            // are merged with the item's current ones.
                            value = Common.MergeCategories(value.ToString().Replace("\r\n", ""), item.GetValue("Categories")?.ToString());
                        }
                    }

                    // Only a property-list entry that matches the current property name receives
                    // the value. Without a match the value is dropped.
                    MappingItem mappingItem = propList.FirstOrDefault(state.MatchesMappingItem);
                    if (mappingItem.IsNotNull())
                    {
                        // The checks run in order, so a Boolean type is handled before a Number
                        // name, and a Number name before a Date type.
                        if (mappingItem.TypeName.Contains("Boolean"))
                        {
                            value = CheckBoolean(value);
                        }
                        else if (mappingItem.OlPropertyName.Contains("Number"))
                        {
                            value = Common.Format_Nr(value as string);
                        }
                        else if (mappingItem.TypeName.Contains("Date"))
                        {
                            value = CheckDate(value);
                        }

                        // Values with line breaks, other than Body, are cut to their first line.
                        // The exception is UP user properties that are marked Multiline in the
                        // user properties table.
                        if (value.ToString().ContainsAny(new string[] { "\r\n", "\r", "\n" }) && !state.PropertyName.Equals("Body"))
                        {
                            if (state.PropertyName.StartsWith("UP"))
                            {
                                dsUserProperties.UserPropertyDataTable userProperties = UserPropertiesExtension.GetUserPropertiesTable();
                                dsUserProperties.UserPropertyRow row = userProperties.Where(state.MatchesUserProperty).FirstOrDefault();
                                bool? multiline = row?.Multiline;
                                isSingleLine = (!multiline).Value;
                            }

                            if (isSingleLine)
                            {
                                // For example, "Line1\r\nLine2" becomes "Line1".
                                value = value.ToString().Substring(0, value.ToString().IndexOfAny(new char[] { '\r', '\r', '\n' }));
                            }
                        }

                        mappingItem.Value = value;
                    }
                }

                item.BeginEdit();

                // Only entries passing IncludeInItem are written. EntryID and FolderPath are
                // copied so the filtered list targets the same item.
                ItemPropList fillList = new ItemPropList(propList.Where(FilterDelegateCache<T>.Instance.IncludeInItem));
                fillList.EntryID = propList.EntryID;
                fillList.FolderPath = propList.FolderPath;
                fillList.FillElledexItem(item, true);

                try
                {
                    if (item.IsOfType<ContactItem>())
                    {
                        // For contacts, text entries are written directly where the item's
                        // property is still null, so values already present are kept. Failures in
                        // this step are ignored and the item is still returned.
                        foreach (MappingItem textItem in fillList.Where(FilterDelegateCache<T>.Instance.IncludeAsText))
                        {
                            string text = textItem.Value as string;
                            if (text.IsNotEmptyOrWhiteSpace() && item.GetValue(textItem.OlPropertyName) == null)
                            {
                                item.SetValue(textItem.OlPropertyName, text);
                            }
                        }
                    }
                }
                catch (Exception)
                {
                }

                return item;
            }
            catch (ThreadAbortException)
            {
            }
            catch (Exception ex)
            {
                // Reports with the property name being processed, after which the method returns
                // default.
                Common.ShowError(ex, true, state.PropertyName);
            }

            return default;
        }


        /// <summary>
        /// Fills Value on each user property row that has a matching import mapping. ups is passed
        /// by ref so a table loaded from file here is handed back to the caller.
        /// </summary>
        private static void SetUserProperties(ref dsUserProperties.UserPropertyDataTable ups, ICollection<ElledexImportSettings.Profile.Mapping> mailImportPropValues)
        {
            UserPropertyMatcher matcher = default;

            try
            {
                if (ups.IsNull())
                {
                    UserPropertiesExtension.LoadFromFile(ref ups);
                }

                // If loading still yields nothing, there are no rows to fill.
                if (ups.IsNull())
                {
                    return;
                }

                foreach (dsUserProperties.UserPropertyRow row in ups)
                {
                    // A new matcher per row binds the Matches delegate to this row's name.
                    matcher = new UserPropertyMatcher(matcher);
                    matcher.Name = row.Name;

                    ElledexImportSettings.Profile.Mapping mapping = mailImportPropValues.FirstOrDefault(matcher.Matches);
                    if (mapping.IsNull())
                    {
                        continue;
                    }

                    string value = GetPropValue(mapping, mailImportPropValues) as string;
                    // Rows whose mapping has no non-empty string value keep their current Value.
                    if (!value.IsNotEmpty())
                    {
                        continue;
                    }

                    // Date and yes/no rows get converted values, and every other type stores the
                    // string as read.
                    switch ((Microsoft.Office.Interop.Outlook.OlUserPropertyType)row.Type)
                    {
                        case Microsoft.Office.Interop.Outlook.OlUserPropertyType.olDateTime:
                            row.Value = CheckDate(value);
                            break;
                        case Microsoft.Office.Interop.Outlook.OlUserPropertyType.olYesNo:
                            row.Value = CheckBoolean(value);
                            break;
                        default:
                            row.Value = value;
                            break;
                    }
                }
            }
            catch (ThreadAbortException)
            {
            }
            catch (Exception ex)
            {
                // Errors are reported without a property name and end the loop, leaving later rows
                // untouched.
                Common.ShowError(ex, true, "");
            }
        }
        #endregion
    }
}
