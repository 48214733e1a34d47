using System.Linq;

namespace Elledex.Core
{
    public static partial class ContactExtensions
    {
        /// <summary>
        /// Copies the fields whose names begin with the prefix ("AdrField", "Index", "Termin") from the
        /// source's part of a contact to the new contact's (SetContactAPFields: a company's contact person).
        /// </summary>
        public static void SetAPOutlookInfo<T>(this (T Source, T Target, string Prefix) fields) where T : class
        {
            if (fields.Source == null || fields.Target == null) return;
            foreach (var property in typeof(T).GetProperties().Where(p => p.Name.StartsWith(fields.Prefix) && p.CanRead && p.CanWrite && p.GetIndexParameters().Length == 0))
                property.SetValue(fields.Target, property.GetValue(fields.Source));
        }
    }
}
