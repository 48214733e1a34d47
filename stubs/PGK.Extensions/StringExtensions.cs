// Stand-in for the PGK.Extensions library (extension methods, not served on NuGet).
// Only the members that the project calls, written from their callers.
using System;
using System.Collections.Generic;
using System.Linq;

namespace PGK.Extensions
{
    public static partial class StringExtensions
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
        public static string GetAfter(this string value, string x)
        {
            int i = value.IndexOf(x, StringComparison.Ordinal);
            return i < 0 ? string.Empty : value.Substring(i + x.Length);
        }
        public static bool ContainsAll(this string value, params string[] parts) => parts.All(value.Contains);
        public static bool EqualsOrdinal(this string value, string other) => string.Equals(value, other, StringComparison.Ordinal);
        public static bool IsNeitherNullNorWhitespace(this string value) => !string.IsNullOrWhiteSpace(value);
        public static string DefaultIfNullOrEmpty(this string value, string defaultValue) => string.IsNullOrEmpty(value) ? defaultValue : value;
        public static byte[] EncodeToUTF8ByteArray(this string value) => System.Text.Encoding.UTF8.GetBytes(value);
        public static bool EqualsAny(this string value, StringComparison comparisonType, params string[] values) => values.Any(v => string.Equals(value, v, comparisonType));
        public static bool Contains(this string value, string part, StringComparison comparisonType) => value.IndexOf(part, comparisonType) >= 0;
        public static bool IsNullOrWhiteSpace(this string value) => string.IsNullOrWhiteSpace(value);
        public static string Right(this string value, int length) => value.Length <= length ? value : value.Substring(value.Length - length);
        public static string TrimToMaxLength(this string value, int maxLength) => value == null || value.Length <= maxLength ? value : value.Substring(0, maxLength);
        public static string ToUpperFirstLetter(this string value) => string.IsNullOrEmpty(value) ? value : char.ToUpper(value[0]) + value.Substring(1);
        /// <summary>The path made full: absolute, its "." and ".." parts resolved.</summary>
        public static string ToAdvancedPath(this string path) => System.IO.Path.GetFullPath(path);
        /// <summary>The text as a title: its first letter upper-case.</summary>
        public static string MakeTitle(this string value) => value.ToUpperFirstLetter();
        public static bool IsNumeric(this string value) => double.TryParse(value, out _);
        /// <summary>The number, or 0 when the text is none.</summary>
        public static int ToInteger(this string value) => int.TryParse(value, out var i) ? i : 0;
        /// <summary>Only the letters and digits of the value.</summary>
        public static string RemoveAllSpecialCharacters(this string value) => new string(value.Where(char.IsLetterOrDigit).ToArray());

        public static string ExtractDigits(this string value) => new string(value.Where(char.IsDigit).ToArray());
        /// <summary>A space before each capital that follows another character: "MaxMuster" gives "Max Muster".</summary>
        public static string SpaceOnUpper(this string value) => System.Text.RegularExpressions.Regex.Replace(value, "(?<=.)(?=\\p{Lu})", " ");
        public static System.Text.RegularExpressions.MatchCollection GetMatches(this string value, string regexPattern) => System.Text.RegularExpressions.Regex.Matches(value, regexPattern);
        /// <summary>The parts between the matches of the regular expression.</summary>
        public static string[] Split(this string value, string regexPattern) => System.Text.RegularExpressions.Regex.Split(value, regexPattern);
        /// <summary>Throws an ArgumentNullException (null) or ArgumentException (empty) with the message and the parameter name.</summary>
        public static void ExceptionIfNullOrEmpty(this string value, string message, string name)
        {
            if (value == null) throw new ArgumentNullException(name, message);
            if (value.Length == 0) throw new ArgumentException(message, name);
        }

        // The text as stored by WriteCryptedFile and read back by ReadCryptedFile. The key names a key
        // container of the machine; the stand-in keeps none, so the text round-trips as Base64 of its UTF-8.
        public static string EncryptToString(this string value, string key = "") => Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(value));
        public static string DecryptFromString(this string value, string key = "") => System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(value));

        public static string ConcatWith(this IEnumerable<string> values, string separator) => string.Join(separator, values);
        public static string JoinNotNullOrEmpty(this string[] values, string separator) => string.Join(separator, values.Where(v => !string.IsNullOrEmpty(v)));
    }
}
