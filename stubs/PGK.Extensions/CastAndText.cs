// Stand-in for PGK.Extensions: the cast and null-safe text extensions the views call.
namespace PGK.Extensions
{
    public static partial class ObjectExtensions
    {
        /// <summary>The object as T, or T's default when it is no T.</summary>
        public static T As<T>(this object value) => value is T t ? t : default(T);

        /// <summary>The object's text, or "" for null.</summary>
        public static string ToStringNullSafe(this object value) => value?.ToString() ?? "";
    }
}
