using Elledex.Core.Items;
using Thinktecture.DataObjectModel;

namespace Elledex.Core
{
    public static partial class ContactExtensions
    {
        /// <summary>
        /// Copies the fields whose names begin with the prefix ("AdrField", "Index", "Termin") from the
        /// source's part of a contact to the new contact's (SetContactAPFields: a company's contact person).
        /// </summary>
        public static void SetAPOutlookInfo<T>(this (T Source, T Target, string Prefix) fields) where T : DataObject =>
            fields.Target.Apply<DataObject>(fields.Prefix, fields.Source);
    }
}
