/*
 * Pairs one property description with the Outlook property it maps to, as a serializable object
 * whose public members PostSharp logs.
 */
using PostSharp.Extensibility;
using PostSharp.Patterns.Diagnostics;
using System;

namespace Elledex.Core.Mapping;

[Serializable]
[Log(AttributeTargetMemberAttributes = MulticastAttributes.Public)]
public class MappingEntry
{
    private PropertyInfo _PropertyInfo;

    private OutlookPropertyInfo _MappedPropertyInfo;

    public MappingEntry()
    {
        // Only the source side is created here, so PropertyInfo is non-null after construction
        // while MappedPropertyInfo stays null until assigned.
        PropertyInfo = new PropertyInfo();
    }

    public PropertyInfo PropertyInfo
    {
        get => _PropertyInfo;
        set => _PropertyInfo = value;
    }

    public OutlookPropertyInfo MappedPropertyInfo
    {
        get => _MappedPropertyInfo;
        set => _MappedPropertyInfo = value;
    }
}
