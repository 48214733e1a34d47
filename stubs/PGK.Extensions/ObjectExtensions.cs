// Stand-in for PGK.Extensions' object extensions: null checks usable as extension methods.
namespace PGK.Extensions
{
    public static class ObjectExtensions
    {
        public static bool IsNull<T>(this T target) => target == null;

        public static bool IsNotNull<T>(this T target) => target != null;
    }
}
