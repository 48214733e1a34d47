/*
 * Describes a property by name, an untyped value and a type name held as text, serializable and
 * with public members logged by PostSharp.
 */
using PostSharp.Extensibility;
using PostSharp.Patterns.Diagnostics;
using System;

namespace Elledex.Core.Mapping;

[Serializable]
[Log(AttributeTargetMemberAttributes = MulticastAttributes.Public)]
public class PropertyInfo
{
    private string _Name;

    private object _Value;

    private string _TypeName;

    public PropertyInfo()
    {
        // typeof(string).ToString() yields "System.String", so TypeName is non-null after
        // construction until a caller replaces it.
        TypeName = typeof(string).ToString();
    }

    public string Name
    {
        get => _Name;
        set => _Name = value;
    }

    public object Value
    {
        get => _Value;
        set => _Value = value;
    }

    public string TypeName
    {
        get => _TypeName;
        set => _TypeName = value;
    }
}
