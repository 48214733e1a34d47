using System;

namespace Elledex.Core.Aspects
{
    /// <summary>Marks a method whose calls are logged with its source position; a plain attribute (the logging aspect is not woven in).</summary>
    [AttributeUsage(AttributeTargets.Method | AttributeTargets.Property)]
    public sealed class SourceLogAttribute : Attribute { }
}
