// Stand-in for DevExpress.Data: the data controller a grid's rows come from (011's appointment report asks it for a
// column's distinct values), and a real-time row's values by field name.
using System.Linq;

namespace DevExpress.Data
{
    public abstract class DataController
    {
        public abstract object[] GetUniqueColumnValues(string fieldName, int maxCount, bool includeFilteredOut, bool roundDataTime, OperationCompleted completed);
        /// <summary>All distinct values of the column in the rows that pass the filter.</summary>
        public object[] GetUniqueColumnValues(string fieldName) => GetUniqueColumnValues(fieldName, -1, false, false, null);
    }

    public partial class RealTimeProxyForObject
    {
        /// <summary>The row's value of the field with this name; null where the row has no such field.</summary>
        public object this[string name] => Content.FirstOrDefault(p => p.Key.Name == name).Value;
    }
}
