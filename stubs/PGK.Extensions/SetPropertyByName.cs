// Stand-in for PGK.Extensions (see ObjectExtensions.cs): a property set by its name.
namespace PGK.Extensions
{
    public static partial class ObjectExtensions
    {
        /// <summary>Sets the named public property of the object; nothing where it has none.</summary>
        public static void SetPropertyValue(this object obj, string propertyName, object value) =>
            obj.GetType().GetProperty(propertyName)?.SetValue(obj, value, null);
    }
}
