// Stand-in for PGK.Extensions: the caption attribute of enum members.
using System;

namespace PGK.Extensions
{
    [AttributeUsage(AttributeTargets.Field)]
    public class DisplayStringAttribute : Attribute
    {
        public DisplayStringAttribute(string value) { Value = value; }
        public string Value { get; }
    }
}
