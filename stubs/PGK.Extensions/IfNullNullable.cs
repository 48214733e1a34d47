// Stand-in for PGK.Extensions: IfNull on a nullable value gives the value itself (011's ActivityLockedForm formats the date it gives).
namespace PGK.Extensions
{
    public static partial class ObjectExtensions
    {
        public static T IfNull<T>(this T? value, T defaultValue) where T : struct => value ?? defaultValue;
    }
}
