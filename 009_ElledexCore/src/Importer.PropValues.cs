/*
 * Turns import-profile mapping entries into values that other importer code uses: text values,
 * yes/no flags and optional dates. GetPropValue resolves a mapping's value against a collection of
 * override entries, and it writes the result back into the matched entry. CheckBoolean and
 * CheckDate interpret those raw values. CheckDate accepts either a relative duration or a date
 * string.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Core
{
    public partial class Importer : IDisposable
    {   
        /// <summary>
        /// The result starts as the mapping's own StandardValue. When FieldName is set, the first
        /// collection entry with the same FieldName overrides it.
        /// </summary>
        private static object GetPropValue(ElledexImportSettings.Profile.Mapping mappingItem, ICollection<ElledexImportSettings.Profile.Mapping> mailImportPropValues)
        {
            try
            {
                var fieldName = mappingItem.FieldName;
                var value = mappingItem.StandardValue;

                if (fieldName.IsNotEmpty())
                {
                    var filteredMailImportPropValue = mailImportPropValues.FirstOrDefault(p => p.FieldName == fieldName);
                    if (filteredMailImportPropValue.IsNotNull())
                    {
                        value = filteredMailImportPropValue.StandardValue;
                        // A blank override falls back to the mapping's own value, so an empty
                        // entry does not clear a configured default.
                        if (Conversions.ToString(value).IsEmpty())
                        {
                            value = mappingItem.StandardValue;
                        }
                        else
                        {
                            // Falls einzufügender Text Steuerzeichen enthält, diese umwandeln:
                            if (((dynamic)value).Contains("(13)>"))
                                value = ((dynamic)value).Replace("<CHR(13)>", "\r\n").Replace("<Chr(13)>", "\r\n").Replace("<chr(13)>", "\r\n");
                        }

                        // The matched entry is changed in place: it takes this mapping's
                        // ItemProperty and the resolved value, by which SetUserProperties and the
                        // mail body lookup find it.
                        filteredMailImportPropValue.ItemProperty = mappingItem.ItemProperty;
                        filteredMailImportPropValue.StandardValue = value;
                    }
                }

                // When a match was found, this is the same value that was just stored into that
                // entry.
                return value;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Returns true only for "true", "ja" or "1", compared case-insensitively under the current
        /// culture. For example, "JA" gives true and "Nein" gives false.
        /// </summary>
        private static bool CheckBoolean(object propValue)
        {
            try
            {
                var value = StringExtensions.EqualsAny(propValue as string, StringComparison.CurrentCultureIgnoreCase, "true", "ja", "1");
                return value;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Returns null for empty input, an unknown duration suffix, or any exception. A relative
        /// value is counted from today's date with no time part.
        /// </summary>
        private static DateTime? CheckDate(object value)
        {
            try
            {
                if (StringExtensions.IsEmpty(value as string)) return null;
                // Format der Datumsangabe pruefen:
                // nd = kommende n Tage
                // nw = kommende n Wochen
                // nm = kommende n Monate
                // ny = kommende n Jahre
                var durationPattern = new System.Text.RegularExpressions.Regex(@"\d+[dwmy]", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                // The pattern is not anchored, so it can match part of a longer string. "2 days"
                // matches here, but it then fails the suffix switch.
                if (durationPattern.IsMatch(value.ToString()))
                {
                    string number = "";
                    string dur = "";
                    // Each digit goes to number and every other character goes to dur. "3w"
                    // becomes "3" and "w", while "2 days" leaves " days" in dur.
                    foreach (char c in (dynamic)value)
                    {
                        if (char.IsNumber(c))
                            number += c.ToString();
                        else
                            dur += c.ToString();
                    }
                    // "3w" gives today plus 21 days, and "1m" gives the same day next month.
                    switch (dur.ToLower())
                    {
                        case "d":
                            return DateTime.Today.AddDays(Conversions.ToDouble(number));
                        case "w":
                            // The multiplication is checked, so a week count that overflows throws
                            // here and ends up as null in the catch.
                            return DateTime.Today.AddDays(checked(Conversions.ToInteger(number) * 7));
                        case "m":
                            return DateTime.Today.AddMonths(Conversions.ToInteger(number));
                        case "y":
                            return DateTime.Today.AddYears(Conversions.ToInteger(number));
                    }
                    // A suffix other than a single d, w, m or y gives no date.
                    return null;
                }
                // Ansonsten Konvertierung als Datum probieren
                DateTime.TryParse(value.ToString(), out DateTime valCheckedDate);
                return valCheckedDate;
            }
            catch (Exception)
            {
                // Overflowing numbers and dates outside the DateTime range throw inside the try,
                // and both end here as null.
                return (DateTime?)null;
            }
        }
    }
}
