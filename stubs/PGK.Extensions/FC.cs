// Stand-in for PGK.Extensions: setting a property by its name (011's master data sets an index list on a subject).
namespace PGK.Extensions
{
    public static partial class ObjectExtensions
    {
        public static void SetPropertyValue(this object obj, string propertyName, object value) =>
            obj.GetType().GetProperty(propertyName)?.SetValue(obj, value, null);
    }
}
