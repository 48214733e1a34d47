/*
 * Moves user property values between this mapping list and a user-property data table, in both
 * directions. GetUserPropertiesValue gets the table and fills each row's Value by looking up the
 * row's Name in this list, turning dates into local time. SetUserPropertiesValue reads such a
 * table back, converts each value by its Outlook property type and writes it onto an RDOMail under
 * the tag of the matching mapping item, turning dates into UTC. Exceptions go to Save one row at a
 * time, so one bad property does not stop the others.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Elledex.Core.Items;
using Redemption;
using OlUserPropertyType = Microsoft.Office.Interop.Outlook.OlUserPropertyType;

namespace Elledex.Core
{
    public partial class ItemPropList : List<MappingItem>
    {
        /// <summary>
        /// Returns null when no table comes back. Otherwise the same table is returned with its
        /// values filled and its changes accepted.
        /// </summary>
        private dsUserProperties.UserPropertyDataTable GetUserPropertiesValue()
        {
            dsUserProperties.UserPropertyDataTable t = UserPropertiesExtension.GetUserPropertiesTable();
            if (t.IsNull()) return null;

            foreach (dsUserProperties.UserPropertyRow up in t.Rows)
            {
                try
                {
                    // The value comes from this list by the row's property name; null stands for
                    // nothing found or nothing set.
                    object value = GetValueByOlPropertyName(up.Name, null);

                    switch ((OlUserPropertyType)up.Type)
                    {
                        // A date goes through its string form and a parse. A value that cannot be
                        // parsed, or that ToValidatedNullable rejects, leaves the row null instead
                        // of holding a bad date.
                        case OlUserPropertyType.olDateTime:
                            if (value == null)
                            {
                                up.SetValueNull();
                                // This break leaves the switch, not the loop, so the next row is
                                // still processed.
                                break;
                            }

                            DateTime? dtVal = null;

                            if (DateTime.TryParse(Convert.ToString(value), out DateTime parsed))
                                dtVal = parsed.ToValidatedNullable();

                            if (dtVal.HasValue)
                            {
                                // The value is shifted to local time here, and
                                // SetUserPropertiesValue shifts it back to UTC.
                                up.Value = dtVal.Value.ToLocalTime();
                            }
                            else
                            {
                                up.SetValueNull();
                            }
                            break;

                        default:
                            if (value == null)
                            {
                                up.Value = null;
                            }
                            else
                            {
                                up.Value = value;
                            }
                            break;
                    }
                }
                catch (Exception ex)
                {
                    // A failing row is recorded and skipped, so the remaining rows still get their
                    // values.
                    ex.Save();
                }
            }

            // Marks every row as unchanged, so later edits to the table can be told apart from
            // this fill.
            t.AcceptChanges();
            return t;
        }

        /// <summary>
        /// A null table does nothing. Each row's text value is parsed into the type its property
        /// type needs before it is written to the item.
        /// </summary>
        private void SetUserPropertiesValue(RDOMail item, dsUserProperties.UserPropertyDataTable ups)
        {
            try
            {
                if (ups != null)
                {
                    foreach (dsUserProperties.UserPropertyRow up in ups.Rows)
                    {
                        try
                        {
                            object newValue = null;

                            switch ((OlUserPropertyType)up.Type)
                            {
                                case OlUserPropertyType.olPercent:
                                case OlUserPropertyType.olNumber:
                                    if (!up.IsValueNull())
                                    {
                                        // The result of TryParse is ignored, so text that does not
                                        // parse is written as 0 rather than skipped. For example,
                                        // "abc" gives 0.0.
                                        double.TryParse(Convert.ToString(up.Value), out double doubleValue);
                                        newValue = doubleValue;
                                    }
                                    break;

                                case OlUserPropertyType.olDateTime:
                                    if (!up.IsValueNull())
                                    {
                                        // A row that is not DBNull can still hold null or "", and
                                        // both mean the date is cleared.
                                        if (up.Value == null || Equals(up.Value, string.Empty))
                                        {
                                            newValue = null;
                                        }
                                        else
                                        {
                                            DateTime.TryParse(Convert.ToString(up.Value), out DateTime dateValue);
                                            newValue = dateValue.ToValidatedNullable();
                                            if (newValue != null)
                                                newValue = ((DateTime)newValue).ToUniversalTime();
                                        }
                                    }
                                    else
                                    {
                                        newValue = null;
                                    }
                                    break;

                                case OlUserPropertyType.olInteger:
                                case OlUserPropertyType.olDuration:
                                    if (!up.IsValueNull())
                                    {
                                        // As with numbers, text that does not parse gives 0. For
                                        // example, "1.5" fails int parsing and is written as 0.
                                        int.TryParse(Convert.ToString(up.Value), out int intValue);
                                        newValue = intValue;
                                    }
                                    break;

                                case OlUserPropertyType.olCurrency:
                                    if (!up.IsValueNull())
                                    {
                                        decimal.TryParse(Convert.ToString(up.Value), out decimal decimalValue);
                                        newValue = decimalValue;
                                    }
                                    break;

                                case OlUserPropertyType.olYesNo:
                                    if (!up.IsValueNull())
                                    {
                                        // Only text such as "True" or "false" parses, and anything
                                        // else is written as false.
                                        bool.TryParse(Convert.ToString(up.Value), out bool boolValue);
                                        newValue = boolValue;
                                    }
                                    break;

                                default:
                                    newValue = !up.IsValueNull() ? up.Value : null;
                                    break;
                            }

                            // An empty string is written as null, so the property is cleared
                            // rather than set to "".
                            if (newValue is string && ((string)newValue).IsEmpty()) newValue = null;

                            // These replacements change the row's Name in the caller's table. For
                            // example, "[Due_Date#]" becomes "DueDate" before the mapping lookup.
                            up.Name = up.Name.Replace("[", "");
                            up.Name = up.Name.Replace("]", "");
                            up.Name = up.Name.Replace("_", "");
                            up.Name = up.Name.Replace("#", "");

                            MappingItem mi = GetMappingItemByOlPropName(up.Name);

                            // Rows with no matching mapping item are skipped without writing
                            // anything.
                            if (mi.IsNotNull()) item[mi.GetTag()] = newValue;
                        }
                        catch (Exception ex)
                        {
                            ex.Save();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        public string GetTaskItemInfoString()
        {
            // Placeholder {0} is the "\r\n" argument, so the Subject, EntryID and OITaskID mapping
            // items each come out on their own line.
            return "{1}{0}{2}{0}{3}".FormatWith("\r\n", GetMappingItemByOlPropName("Subject"), GetMappingItemByOlPropName("EntryID"), GetMappingItemByOlPropName("OITaskID"));
        }

        public object[] GetTags()
        {
            // Null tags are dropped, so the array can be shorter than the list.
            return this.Select(a => a.GetTag(), true).Where(b => b.IsNotNull()).ToArray();
        }
    }
}
