// Stand-in for the PGK.Extensions library (extension methods, not served on NuGet).
// Only the members that the project calls, written from their callers.
using System;
using System.Collections.Generic;
using System.Linq;

namespace PGK.Extensions
{
    public static class StringExtensions
    {
        public static bool IsEmptyOrWhiteSpace(this string value) => string.IsNullOrWhiteSpace(value);

        public static bool IsNotEmptyOrWhiteSpace(this string value) => !string.IsNullOrWhiteSpace(value);

        /// <summary>The value, or defaultValue when the value is null or empty.</summary>
        public static string IfEmpty(this string value, string defaultValue) => string.IsNullOrEmpty(value) ? defaultValue : value;

        public static string IfEmptyOrWhiteSpace(this string value, string defaultValue) => string.IsNullOrWhiteSpace(value) ? defaultValue : value;

        public static string Repeat(this string value, int count) => string.Concat(Enumerable.Repeat(value, Math.Max(count, 0)));

        public static string EnsureStartsWith(this string value, string prefix) => value.StartsWith(prefix) ? value : prefix + value;

        public static string EnsureEndsWith(this string value, string suffix) => value.EndsWith(suffix) ? value : value + suffix;

        /// <summary>Replaces every one of the old values by newValue.</summary>
        public static string ReplaceAll(this string value, IEnumerable<string> oldValues, string newValue)
        {
            foreach (var oldValue in oldValues) value = value.Replace(oldValue, newValue);
            return value;
        }

        /// <summary>True when the value contains any of the given parts.</summary>
        public static bool ContainsAny(this string value, params string[] parts) => parts.Any(value.Contains);

        public static bool IsEmpty(this string value) => string.IsNullOrEmpty(value);
        public static bool IsNotEmpty(this string value) => !string.IsNullOrEmpty(value);
        public static bool IsNullOrEmpty(this string value) => string.IsNullOrEmpty(value);
        public static string FormatWith(this string format, params object[] args) => string.Format(format, args);
        public static bool EquivalentTo(this string value, string whateverCaseString) => string.Equals(value, whateverCaseString, StringComparison.OrdinalIgnoreCase);
        public static bool ContainsEquivalenceTo(this string inputValue, string comparisonValue) =>
            inputValue != null && comparisonValue != null && inputValue.IndexOf(comparisonValue, StringComparison.OrdinalIgnoreCase) >= 0;
        public static bool ContainsAny(this string value, StringComparison comparisonType, params string[] values) =>
            value != null && values != null && values.Any(v => v != null && value.IndexOf(v, comparisonType) >= 0);
        public static string GetBefore(this string value, string x)
        {
            int i = value.IndexOf(x, StringComparison.Ordinal);
            return i < 0 ? string.Empty : value.Substring(0, i);
        }
        public static string ConcatWith(this IEnumerable<string> values, string separator) => string.Join(separator, values);
        public static string JoinNotNullOrEmpty(this string[] values, string separator) => string.Join(separator, values.Where(v => !string.IsNullOrEmpty(v)));
    }
}
