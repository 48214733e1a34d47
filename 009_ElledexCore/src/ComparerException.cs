using System;

namespace Elledex.Core
{
    /// <summary>A property lookup could not compare a data object's property with its Outlook mapping.</summary>
    public class ComparerException : Exception
    {
    }
}
