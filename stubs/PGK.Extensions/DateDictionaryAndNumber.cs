// Stand-in for PGK.Extensions, the extension methods 013 (Postbuch) calls: dates, a dictionary look-up with
// a default, an empty (zero) number.
using System;
using System.Collections.Generic;

namespace PGK.Extensions
{
    public static class DateTimeExtensions
    {
        public static DateTime? ToNullable(this DateTime value) => value;
        public static DateTime AddWeeks(this DateTime value, int weeks) => value.AddDays(weeks * 7);
    }

    public static class DictionaryExtensions
    {
        /// <summary>The value of the key, or the type's default where the key is missing.</summary>
        public static TValue GetOrDefault<TKey, TValue>(this IDictionary<TKey, TValue> dictionary, TKey key) =>
            dictionary.TryGetValue(key, out var value) ? value : default(TValue);
    }

    public static class Int64Extensions
    {
        public static bool IsEmpty(this long value) => value == 0;
    }
}
