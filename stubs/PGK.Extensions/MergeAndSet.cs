// Stand-in for PGK.Extensions: two lists merged into one without repeats, and a dictionary's value set
// whether or not its key is there (011's MailCreationForm: its attachments and its last preview paths).
using System.Collections.Generic;
using System.Linq;

namespace PGK.Extensions
{
    public static partial class ObjectExtensions
    {
        public static List<T> Merge<T>(this IEnumerable<T> first, IEnumerable<T> second) => first.Union(second).ToList();

        public static void AddOrUpdate<TKey, TValue>(this IDictionary<TKey, TValue> dictionary, TKey key, TValue value) => dictionary[key] = value;
    }
}
