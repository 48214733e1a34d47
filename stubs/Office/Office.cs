// Stand-in for Office's shared library (Microsoft.Office.Core): document properties, the tri-state,
// COM add-ins and command bars as Word, Excel and Outlook hand them out.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Microsoft.Office.Core
{
    /// <summary>Document properties (Office's DocumentProperties), by name.</summary>
    public class DocumentProperties : IEnumerable
    {
        readonly List<DocumentProperty> list = new List<DocumentProperty>();
        public int Count => list.Count;
        public DocumentProperty this[object index] =>
            index is string name ? Find(name) ?? throw new ArgumentException("No document property " + name) : list[Convert.ToInt32(index) - 1];
        public DocumentProperty Find(string name) => list.FirstOrDefault(p => string.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase));
        public DocumentProperty Add(string Name, bool LinkToContent, object Type = null, object Value = null, object LinkSource = null)
        {
            var p = Find(Name);
            if (p == null) list.Add(p = new DocumentProperty { Name = Name });
            p.Value = Value;
            return p;
        }
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public class DocumentProperty
    {
        public string Name { get; internal set; }
        public object Value { get; set; }
        public void Delete() { }
    }

    public enum MsoTriState { msoTrue = -1, msoFalse = 0, msoCTrue = 1, msoTriStateToggle = -3, msoTriStateMixed = -2 }

    public class COMAddIn
    {
        public string ProgId { get; set; }
        public string Description { get; set; }
        public bool Connect { get; set; }
    }

    /// <summary>The host's COM add-ins: none are loaded here.</summary>
    public class COMAddIns : IEnumerable
    {
        public int Count => 0;
        public IEnumerator GetEnumerator() { yield break; }
    }

    /// <summary>A window's command bars and ribbon controls: no control is pressed here.</summary>
    public class CommandBars
    {
        public bool GetPressedMso(string idMso) => false;
        public bool GetEnabledMso(string idMso) => true;
        public void ExecuteMso(string idMso) { }
    }
}
