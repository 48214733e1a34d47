using System;
using System.Linq;
using Thinktecture.DataObjectModel;

namespace Elledex.Core
{
    /// <summary>Copies between data objects of one kind (the importer's follow-up activities take the old one's index and seminar data).</summary>
    public static class DataObjectExtension
    {
        /// <summary>Sets each of the target's own public properties to the source's value; name tells which part is copied, for the error.</summary>
        public static void Apply<T>(this T target, string name, T source) where T : DataObject
        {
            if (target == null || source == null)
                return;
            foreach (var prop in target.GetType().GetProperties().Where(p => p.CanRead && p.CanWrite && p.GetIndexParameters().Length == 0
                                                                              && p.DeclaringType != typeof(DataObject) && typeof(DataObject).IsAssignableFrom(p.DeclaringType)))
            {
                try
                {
                    prop.SetValue(target, prop.GetValue(source, null), null);
                }
                catch (Exception ex)
                {
                    throw new InvalidOperationException(name + "." + prop.Name + ": " + ex.Message, ex);
                }
            }
        }
    }
}
