// Stand-in for PGK.Extensions: the string extension methods the project calls.
using System;
using System.Collections.Generic;
using System.Linq;

namespace PGK.Extensions
{
    public static class StringExtensions
    {
        public static bool IsEmpty(this string value) => string.IsNullOrEmpty(value);
        public static bool IsNotEmpty(this string value) => !string.IsNullOrEmpty(value);
        public static bool IsNullOrEmpty(this string value) => string.IsNullOrEmpty(value);
        public static bool IsEmptyOrWhiteSpace(this string value) => string.IsNullOrWhiteSpace(value);
        public static bool IsNotEmptyOrWhiteSpace(this string value) => !string.IsNullOrWhiteSpace(value);
        public static string IfEmpty(this string value, string defaultValue) => value.IsNotEmpty() ? value : defaultValue;
        public static string IfEmptyOrWhiteSpace(this string value, string defaultValue) => value.IsNotEmptyOrWhiteSpace() ? value : defaultValue;
        public static string FormatWith(this string format, params object[] args) => string.Format(format, args);
        public static bool EquivalentTo(this string value, string whateverCaseString) => string.Equals(value, whateverCaseString, StringComparison.OrdinalIgnoreCase);
        public static bool ContainsEquivalenceTo(this string inputValue, string comparisonValue) =>
            inputValue != null && comparisonValue != null && inputValue.IndexOf(comparisonValue, StringComparison.OrdinalIgnoreCase) >= 0;
        public static bool ContainsAny(this string value, params string[] values) => value.ContainsAny(StringComparison.CurrentCulture, values);
        public static bool ContainsAny(this string value, StringComparison comparisonType, params string[] values) =>
            value != null && values != null && values.Any(v => v != null && value.IndexOf(v, comparisonType) >= 0);

        /// <summary>The text before the first occurrence of x; empty when x is not in it.</summary>
        public static string GetBefore(this string value, string x)
        {
            int i = value.IndexOf(x, StringComparison.Ordinal);
            return i < 0 ? string.Empty : value.Substring(0, i);
        }

        public static string ReplaceAll(this string value, IEnumerable<string> oldValues, string replaceWith)
        {
            foreach (var old in oldValues) value = value.Replace(old, replaceWith);
            return value;
        }

        public static string ConcatWith(this IEnumerable<string> values, string separator) => string.Join(separator, values);
        public static string JoinNotNullOrEmpty(this string[] values, string separator) => string.Join(separator, values.Where(v => !string.IsNullOrEmpty(v)));
    }
}
