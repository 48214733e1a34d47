// Stand-in for PGK.Extensions: the object, comparable, collection and array extension methods the project calls.
using System;
using System.Collections.Generic;
using System.Linq;

namespace PGK.Extensions
{
    public static class ObjectExtensions
    {
        public static bool IsNull<T>(this T target) => target == null;
        public static bool IsNotNull<T>(this T target) => target != null;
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

        public static IEnumerable<TResult> Select<TSource, TResult>(this IEnumerable<TSource> source, Func<TSource, TResult> selector, bool allowNull) =>
            allowNull ? source.Select(selector) : source.Select(selector).Where(x => x != null);
    }

    public static class CollectionExtensions
    {
        /// <summary>True when the collection is not null and holds at least one item.</summary>
        public static bool IsNotEmpty<T>(this IEnumerable<T> collection) => collection != null && collection.Any();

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
