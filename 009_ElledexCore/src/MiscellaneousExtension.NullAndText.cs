using System;

namespace PGK.Extensions
{
    public static partial class MiscellaneousExtension
    {
        /// <summary>Runs the action on obj where obj is there; gives obj back.</summary>
        public static T IfNotNull<T>(this T obj, Action<T> action)
        {
            if (obj != null) action(obj);
            return obj;
        }

        /// <summary>The function's value of obj where obj is there, else obj.</summary>
        public static T IfNotNull<T>(this T obj, Func<T, T> action) => obj != null ? action(obj) : obj;

        /// <summary>The words of the text (split at white space).</summary>
        public static string[] GetWords(this string text) =>
            (text ?? "").Split((char[])null, StringSplitOptions.RemoveEmptyEntries);

        /// <summary>The values joined by the separator.</summary>
        public static string Join<T>(this T[] values, string separator) => string.Join(separator, values);

        /// <summary>Whether text holds value, in any letter case (no value is in no text).</summary>
        public static bool ContainsOrdinalIgnoreCase(this string text, string value) =>
            text != null && value != null && text.IndexOf(value, StringComparison.OrdinalIgnoreCase) >= 0;
    }
}
