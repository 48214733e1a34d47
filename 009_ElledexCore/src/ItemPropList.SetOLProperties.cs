/*
 * Builds and uses the list of mappings that link data-object properties to properties of
 * Redemption mail items. Some methods add mappings to the list: three typed user-property entries
 * for each decimal column of the appointment table, or one index user property per user-property
 * row unless a mapping with that Outlook name already exists. SetOLProperties then walks the list,
 * or a given set of names, reads each value from the data object and converts it by type and
 * mapping name. It writes the value to the item, first through typed contact setters for address
 * and e-mail fields and then through the mapped tag. getItem picks one mapping for a property
 * name, using rules that depend on the kind of data object.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Linq;
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using PostSharp.Patterns.Diagnostics;
using Redemption;
using Thinktecture.DataObjectModel;

namespace Elledex.Core
{
    public partial class ItemPropList : List<MappingItem>
    {
        /// <summary>
        /// Currency-Properties für den Termin/die Task erzeugen
        /// </summary>
        [Log()]
        public ItemPropList AddAppointmentCurrencyProperties(RDOFolder2 folder)
        {
            // The table instance is only used for its column schema; its rows are never read.
            var table = new dsTermin.TerminDataTable();
            // Columns are matched by the type's full name, so only decimal columns pass. A column
            // such as "Amount" yields three mappings with the names "ColCurrencyAmount",
            // "ColIntegerAmount" and "ColDoubleAmount", all for the same column.
            table
                .Columns
                .Cast<object>()
                .Select(col => (DataColumn)col)
                .Where(x => x.DataType.FullName == typeof(decimal).FullName)
                .ToArray()
                .ForEach(x =>
                {
                    AddUPMapping(x.ColumnName, Microsoft.Office.Interop.Outlook.OlUserPropertyType.olCurrency, null, null, string.Format("{0}{1}", "ColCurrency", x.ColumnName));
                    AddUPMapping(x.ColumnName, Microsoft.Office.Interop.Outlook.OlUserPropertyType.olEnumeration, null, null, string.Format("{0}{1}", "ColInteger", x.ColumnName)); // Fuer ErhaltenE- und PCA-Properties, kommen als Zahl zurück
                    AddUPMapping(x.ColumnName, Microsoft.Office.Interop.Outlook.OlUserPropertyType.olNumber, null, null, string.Format("{0}{1}", "ColDouble", x.ColumnName)); // Fuer ErhaltenE- und PCA-Properties, kommen als Zahl zurück
                });
            // Returning the list itself lets calls be chained.
            return this;
        }

        private string BuildTaskItemInfo()
        {
            return GetTaskItemInfoString();
        }

        private void RemoveMappingItem(MappingItem x)
        {
            // Goes straight to List.Remove, which removes only the first entry equal to x and does
            // nothing if there is none.
            base.Remove(x);
        }

        private void AddUserPropertyMapping(Elledex.Core.Items.dsUserProperties.UserPropertyRow x)
        {
            // The lookup is by Outlook property name, so a row whose name is already mapped adds
            // nothing and the existing mapping is kept unchanged.
            var MappingItem = GetMappingItemByOlPropName(x.Name);
            if (MappingItem.IsNull())
            {
                // New entries are index user properties under a fixed property-set GUID. The tag
                // name equals the row name, and the numeric tag stays 0.
                MappingItem = new MappingItem()
                {
                    IsIndexProperty = true,
                    OlGUID = "{00020329-0000-0000-C000-000000000046}",
                    OlIsUserProperty = true,
                    OlPropertyName = x.Name,
                    OlTagName = x.Name,
                    OlTag = 0,
                    OlUserPropertyType = x.Type
                };
                Add(MappingItem);
            }
        }

        /// <summary>
        /// Update the values of the specified Outlook item using the values from the specified dataobject using the specified property map.
        /// </summary>
        /// <param name="obj">The dataobject to read the values from.</param>
        /// <param name="resolveProperty">A map that maps propertys of the dataobject to Outlook properties.</param>
        /// <param name="propNames">The properties to write (SetPropsToOlItem's changed ones); all of obj's type when null.</param>
        public void SetOLProperties(DataObject obj, PropertyLookupFunc<string, MappingItem> resolveProperty, RDOMail item, IEnumerable<string> propNames = null)
        {
            // Handles one property and is shared by both sources of names below. Names with no
            // mapping are skipped silently, and any failure after the lookup is saved and
            // swallowed so the remaining properties are still written.
            var setProp = new Action<string>(propName =>
            {
                var prop = resolveProperty(propName);
                if (prop.IsNull())
                {
                    return;
                }

                try
                {
                    var val = obj.GetValue(propName);
                    switch (val)
                    {
                        case TimeSpan ts:
                            // A duration is stored as whole minutes, so 1 h 30 min becomes 90.
                            val = ts.TotalMinutes.ConvertTo<int>();
                            break;
                        case DateTime v:
                            {
                                // Dates outside this window are written as null, which clears the
                                // property rather than storing an out-of-range date.
                                if (!v.IsBetween(new DateTime(1900, 1, 2), new DateTime(2200, 1, 1)))
                                {
                                    val = null;
                                }
                                else
                                {
                                    // For non-activity objects, DueDate and Birthday keep their
                                    // local calendar day with the time cut to midnight, so 14:30
                                    // becomes 00:00. Every other date in range is converted to
                                    // UTC.
                                    if (propName.EqualsAny("DueDate", "Birthday") && !obj.IsOfType(typeof(ActivityItem)))
                                    {
                                        val = new DateTime(v.Year, v.Month, v.Day, 0, 0, 0, 0);
                                    }
                                    else
                                    {
                                        val = v.ToUniversalTime();
                                    }
                                }

                                break;
                            }

                        default:
                            {
                                // These branches test the mapping's Name, while the MailMergeType
                                // branch below tests propName. The empty-string rule is reached
                                // only when none of the named cases matched.
                                if (Operators.CompareString(prop.Name, "SelectedMailingAddress", false) == 0)
                                {
                                    // This is an unboxing cast, so it succeeds only when the value
                                    // is a boxed int.
                                    val = (int)val;
                                }
                                else if (Operators.CompareString(prop.Name, "PercentComplete", false) == 0 && val != null)
                                {
                                    // Percentages are scaled to a fraction, so 50 becomes 0.5. A
                                    // null value is left as null.
                                    val = Operators.DivideObject(val, 100);
                                }
                                else if (Operators.CompareString(prop.Name, "Categories", false) == 0)
                                {
                                    val = ConvertCategoriesToArray(Conversions.ToString(val));
                                }
                                else if (Operators.CompareString(prop.Name, "Status", false) == 0)
                                {
                                    // The Outlook status becomes the value for the Status mapping.
                                    // As a side effect, the status ID is written to the tag of
                                    // whatever mapping "OIStatus" resolves to.
                                    var status = (Status)val;
                                    val = status.OutlookStatus;

                                    var olStatus = new Func<string, MappingItem>(resolveProperty)("OIStatus");
                                    item[olStatus.GetTag()] = status.ID;
                                }
                                else if (Operators.CompareString(propName, "MailMergeType", false) == 0)
                                {
                                    // A value of 0 is written as null, which clears the property.
                                    if (Operators.ConditionalCompareObjectEqual(val, 0, false))
                                    {
                                        val = null;
                                    }
                                }
                                else if (val is string str1 && string.IsNullOrEmpty(str1))
                                {
                                    val = null;
                                }

                                break;
                            }
                    }

                    // Address and e-mail fields go through the typed contact setters before the
                    // generic tag write below. If the item is not a contact, the cast throws, the
                    // catch records the error, and the tag write is skipped.
                    switch (prop.OlPropertyName)
                    {
                        case "BusinessAddress":
                            {
                                ((RDOContactItem)item).BusinessAddress = Conversions.ToString(val);
                                break;
                            }

                        case "BusinessAddressCity":
                            {
                                ((RDOContactItem)item).BusinessAddressCity = Conversions.ToString(val);
                                break;
                            }

                        case "BusinessAddressPostalCode":
                            {
                                ((RDOContactItem)item).BusinessAddressPostalCode = Conversions.ToString(val);
                                break;
                            }

                        case "BusinessAddressStreet":
                            {
                                ((RDOContactItem)item).BusinessAddressStreet = Conversions.ToString(val);
                                break;
                            }

                        case "HomeAddress":
                            {
                                ((RDOContactItem)item).HomeAddress = Conversions.ToString(val);
                                break;
                            }

                        case "HomeAddressCity":
                            {
                                ((RDOContactItem)item).HomeAddressCity = Conversions.ToString(val);
                                break;
                            }

                        case "HomeAddressPostalCode":
                            {
                                ((RDOContactItem)item).HomeAddressPostalCode = Conversions.ToString(val);
                                break;
                            }

                        case "HomeAddressStreet":
                            {
                                ((RDOContactItem)item).HomeAddressStreet = Conversions.ToString(val);
                                break;
                            }

                        case "OtherAddress":
                            {
                                ((RDOContactItem)item).OtherAddress = Conversions.ToString(val);
                                break;
                            }

                        case "OtherAddressCity":
                            {
                                ((RDOContactItem)item).OtherAddressCity = Conversions.ToString(val);
                                break;
                            }

                        case "OtherAddressPostalCode":
                            {
                                ((RDOContactItem)item).OtherAddressPostalCode = Conversions.ToString(val);
                                break;
                            }

                        case "OtherAddressStreet":
                            {
                                ((RDOContactItem)item).OtherAddressStreet = Conversions.ToString(val);
                                break;
                            }

                        case "SelectedMailingAddress":
                            {
                                ((RDOContactItem)item).SelectedMailingAddress = (rdoMailingAddress)Conversions.ToInteger(val);
                                break;
                            }

                        case "Email1Address":
                            {
                                ((RDOContactItem)item).Email1Address = Conversions.ToString(val);
                                ((RDOContactItem)item).Email1DisplayName = Conversions.ToString(val); // Reset displaynames
                                break;
                            }

                        case "Email2Address":
                            {
                                ((RDOContactItem)item).Email2Address = Conversions.ToString(val);
                                ((RDOContactItem)item).Email2DisplayName = Conversions.ToString(val);
                                break;
                            }

                        case "Email3Address":
                            {
                                ((RDOContactItem)item).Email3Address = Conversions.ToString(val);
                                ((RDOContactItem)item).Email3DisplayName = Conversions.ToString(val);
                                break;
                            }
                    }

                    // Every mapped value, including those already set through a contact setter,
                    // ends up written to the mapping's tag.
                    item[prop.GetTag()] = val;
                }

                catch (Exception exc)
                {
                    // The message combines the Outlook property name and the user-property type,
                    // to show which mapping failed.
                    exc.Save("{0} {1}".FormatWith(prop.OlPropertyName, prop.OlUserPropertyType));
                }

            });

            // The query is lazy and is evaluated only when no names are passed. It selects
            // writable mappings whose Name contains the runtime type name of obj.
            var proplist = this.Where(delegate (MappingItem prop)
            {
                return !prop.OlPropertyIsReadOnly && prop.Name.IsNotEmpty() && prop.Name.Contains(obj.GetType().Name);
            });


            // Given names are passed on unchanged and resolved through resolveProperty. Otherwise
            // the Names of the matching mappings are used as the property names.
            foreach (string propName in propNames ?? proplist.Select(x => x.Name))
            {
                try
                {
                    setProp(propName);
                }
                catch (ComparerException)
                {
                    // Only a ComparerException that escapes setProp, for example from
                    // resolveProperty outside its try, is caught here. The name is printed to
                    // debug output and the loop goes on.
                    Debug.Print(propName);
                }

            }
        }

        private MappingItem getItem(DataObject obj, string propName)
        {
            // The candidates are writable mappings whose Name contains propName. They are checked
            // in list order, and the first one that passes the rule for obj's kind is returned.
            var list = this.Where(delegate (MappingItem prop) { return !prop.OlPropertyIsReadOnly && prop.Name.IsNotEmpty() && prop.Name.Contains(propName); });
            foreach (MappingItem i in list)
            {
                var prpName = i.Name;
                if (obj is Elledex.Core.Items.Properties.ContactAddress)
                {
                    string addrType = ((Items.Properties.ContactAddress)obj).AddressType.ToString();
                    // For an address object with AddressType Business and propName "City", only a
                    // name ending in "BusinessAddress.City" passes. The check ignores case.
                    if (!prpName.EndsWith(string.Format("{0}Address.{1}", addrType, propName), StringComparison.CurrentCultureIgnoreCase))
                    {
                        continue;
                    }
                }
                else if (obj is ContactItem)
                {
                    // For contacts, the name must equal propName exactly once the "ContactItem."
                    // prefix is removed.
                    if (!prpName.Replace("ContactItem.", "").Equals(propName))
                    {
                        continue;
                    }
                }
                else if (obj is ActivityItem)
                {
                    if (!prpName.Equals(propName))
                    {
                        continue;
                    }
                }
                // Objects of any other kind take the first candidate found by the substring match.
                return i;
            }
            // Null means no mapping passed the filter and the rule for obj's kind.
            return null;
        }
    }
}
