using System.Collections.Generic;
using System.Reflection;

namespace Elledex.Core
{
    /// <summary>The assemblies whose types the program trusts when it reads serialized data (registered at start).</summary>
    public static class DeserializationSettings
    {
        static readonly HashSet<Assembly> trustedAssemblies = new HashSet<Assembly>();

        public static void RegisterTrustedAssembly(Assembly assembly)
        {
            lock (trustedAssemblies) trustedAssemblies.Add(assembly);
        }
    }
}
