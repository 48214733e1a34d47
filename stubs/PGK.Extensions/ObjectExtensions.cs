// Stand-in for PGK.Extensions: the object, comparable, collection and array extension methods the project calls.
using System;
using System.Collections.Generic;
using System.Linq;

namespace PGK.Extensions
{
    public static partial class ObjectExtensions
    {
        public static bool IsNull<T>(this T target) => target == null;
        public static bool IsNotNull<T>(this T target) => target != null;
        public static T IfNull<T>(this T value, T defaultValue) => value == null ? defaultValue : value;
        public static T IfNull<T>(this T value, Func<T> defaultValue) => value == null ? defaultValue() : value;
        public static bool In<T>(this T value, params T[] values) => values.Contains(value);
        public static bool IsNotTrue(this bool? value) => value != true;
        /// <summary>True for a date not set (DateTime.MinValue).</summary>
        public static bool IsEmpty(this DateTime value) => value == DateTime.MinValue;
        public static bool IsEmpty(this double value) => value == 0;
        public static T CastAs<T>(this object obj) => obj is T t ? t : default(T);
        public static T ConvertTo<T>(this object value) => (T)Convert.ChangeType(value, typeof(T));

        /// <summary>A deep copy (through serialization: the type is [Serializable]).</summary>
        public static T Clone<T>(this T obj)
        {
            using (var stream = new System.IO.MemoryStream())
            {
                var formatter = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                formatter.Serialize(stream, obj);
                stream.Position = 0;
                return (T)formatter.Deserialize(stream);
            }
        }

        /// <summary>Throws an ArgumentNullException (message, parameter name) when the value is null or an empty string.</summary>
        public static void ExceptionIfNullOrEmpty(this object value, string message, string name)
        {
            if (value == null || value is string s && s.Length == 0) throw new ArgumentNullException(name, message);
        }

        public static bool IsOfType(this object obj, Type type) => obj != null && obj.GetType() == type;
        public static bool IsOfType<T>(this object obj) => obj != null && obj.GetType() == typeof(T);
        public static T CastTo<T>(this object obj) => (T)obj;
        public static bool EqualsAny<T>(this T obj, params T[] values) => values.Contains(obj);
        public static object GetPropertyValue(this object obj, string propertyName) => obj.GetPropertyValue<object>(propertyName);

        public static T GetPropertyValue<T>(this object obj, string propertyName)
        {
            var property = obj.GetType().GetProperty(propertyName);
            return property == null ? default(T) : (T)property.GetValue(obj, null);
        }
    }

    public static class ComparableExtensions
    {
        public static bool IsBetween<T>(this T value, T minValue, T maxValue) where T : IComparable<T> =>
            value.CompareTo(minValue) >= 0 && value.CompareTo(maxValue) <= 0;
    }

    public static class EnumerableExtensions
    {
        public static void ForEach<T>(this IEnumerable<T> source, Action<T> action)
        {
            foreach (var item in source.ToList()) action(item);
        }

        public static IEnumerable<T> IgnoreNulls<T>(this IEnumerable<T> source) => source.Where(x => x != null);

        /// <summary>The first item of each key, in the order of the source.</summary>
        public static IEnumerable<T> Distinct<T, TKey>(this IEnumerable<T> source, Func<T, TKey> keySelector) => source.GroupBy(keySelector).Select(g => g.First());

        /// <summary>The selected values, as a list (taken at once, so the source may change afterwards) and/or sorted.</summary>
        public static IEnumerable<TResult> Select<TSource, TResult>(this IEnumerable<TSource> source, Func<TSource, TResult> selector, bool returnAsList = false, bool sortResult = false)
        {
            var result = Enumerable.Select(source, selector);
            if (sortResult) result = result.OrderBy(x => x);
            return returnAsList ? result.ToList() : result;
        }

        /// <summary>The items' texts joined by the separator.</summary>
        public static string ToCSV<T>(this IEnumerable<T> source, char separator = ',') => string.Join(separator.ToString(), source);

        /// <summary>The items (each formatted with formatString when one is given) joined by the separator.</summary>
        public static string ConcatWith<T>(this IEnumerable<T> items, string separator, string formatString) =>
            string.Join(separator, items.Select(x => string.IsNullOrEmpty(formatString) ? Convert.ToString(x) : string.Format(formatString, x)));
    }

    public static class CollectionExtensions
    {
        /// <summary>True when the collection is not null and holds at least one item.</summary>
        public static bool IsNotEmpty<T>(this IEnumerable<T> collection) => collection != null && collection.Any();
        public static bool IsNullOrEmpty<T>(this IEnumerable<T> collection) => collection == null || !collection.Any();

        public static bool AddUnique<T>(this ICollection<T> collection, T value)
        {
            if (collection.Contains(value)) return false;
            collection.Add(value);
            return true;
        }

        public static int AddRangeUnique<T>(this ICollection<T> collection, IEnumerable<T> values) => values.ToList().Count(v => collection.AddUnique(v));

        public static void RemoveWhere<T>(this ICollection<T> collection, Predicate<T> predicate)
        {
            foreach (var item in collection.Where(x => predicate(x)).ToList()) collection.Remove(item);
        }
    }

    public static class ArrayExtensions
    {
        public static void ClearAll<T>(this T[] array)
        {
            if (array != null) Array.Clear(array, 0, array.Length);
        }
    }
}

namespace PGK.Extensions
{
    public static class MoreExtensions
    {
        public static bool EqualsNone<T>(this T obj, params T[] values) => !values.Contains(obj);

        public static T FirstOrDefault<T>(this IEnumerable<T> source, T defaultValue)
        {
            foreach (var item in source) return item;
            return defaultValue;
        }

        public static Dictionary<TKey, TValue> Clone<TKey, TValue>(this IDictionary<TKey, TValue> dictionary) => new Dictionary<TKey, TValue>(dictionary);

        /// <summary>The DisplayString caption of an enum member, else its name.</summary>
        public static string DisplayString(this Enum value)
        {
            var field = value.GetType().GetField(value.ToString());
            var attribute = field == null ? null : (DisplayStringAttribute)Attribute.GetCustomAttribute(field, typeof(DisplayStringAttribute));
            return attribute?.Value ?? value.ToString();
        }

        /// <summary>The image scaled to fit width × height, its proportions kept.</summary>
        public static System.Drawing.Bitmap ScaleToSizeProportional(this System.Drawing.Image image, int width, int height)
        {
            double ratio = Math.Min((double)width / image.Width, (double)height / image.Height);
            var result = new System.Drawing.Bitmap(Math.Max(1, (int)(image.Width * ratio)), Math.Max(1, (int)(image.Height * ratio)));
            using (var g = System.Drawing.Graphics.FromImage(result)) g.DrawImage(image, 0, 0, result.Width, result.Height);
            return result;
        }
    }
}
