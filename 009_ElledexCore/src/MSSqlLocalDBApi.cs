using System;
using System.Collections.Generic;
using Microsoft.Win32;

namespace Elledex.Core
{
    /// <summary>
    /// The installed SQL Server LocalDB versions (Indexer.TryGetLocalDBConnectionString), as the
    /// LocalDB setup lists them under "Installed Versions" in the registry, e.g. "11.0", "15.0".
    /// No LocalDB installed gives no versions.
    /// </summary>
    public sealed class MSSqlLocalDBApi : IDisposable
    {
        private readonly RegistryKey installedVersions =
            Registry.LocalMachine.OpenSubKey(@"SOFTWARE\Microsoft\Microsoft SQL Server Local DB\Installed Versions");

        public IEnumerable<string> GetVersions() => installedVersions?.GetSubKeyNames() ?? new string[0];

        public void Dispose() => installedVersions?.Dispose();
    }
}
