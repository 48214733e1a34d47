// Stand-in for DevExpress.XtraReports.Parameters: a report's named parameters, found by name.
using System.Collections.ObjectModel;
using System.Linq;

namespace DevExpress.XtraReports.Parameters
{
    public class Parameter
    {
        public string Name { get; set; }
        public object Value { get; set; }
        public string Description { get; set; }
        public bool Visible { get; set; } = true;
    }

    public class ParameterCollection : Collection<Parameter>
    {
        /// <summary>The parameter of that name; null when the report has none.</summary>
        public Parameter this[string name] => this.FirstOrDefault(p => p.Name == name);
    }
}
