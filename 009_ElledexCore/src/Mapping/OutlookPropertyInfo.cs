/*
 * Extends the mapping property description with Outlook-side details: a read-only flag, a
 * user-property flag and an integer user-property type code.
 */
using PostSharp.Extensibility;
using PostSharp.Patterns.Diagnostics;
using System;

namespace Elledex.Core.Mapping;

[Serializable]
[Log(AttributeTargetMemberAttributes = MulticastAttributes.Public)]
public class OutlookPropertyInfo : PropertyInfo
{
    private bool _IsReadOnly;

    private bool _IsUserProperty;

    private int _OlUserpropertyType;

    /// <summary>
    /// The base constructor still runs, so TypeName starts as "System.String", the flags start
    /// false and the type code starts at 0.
    /// </summary>
    public OutlookPropertyInfo()
    {
    }

    public bool IsReadOnly
    {
        get => _IsReadOnly;
        set => _IsReadOnly = value;
    }

    public bool IsUserProperty
    {
        get => _IsUserProperty;
        set => _IsUserProperty = value;
    }

    public int OlUserpropertyType
    {
        get => _OlUserpropertyType;
        set => _OlUserpropertyType = value;
    }
}
