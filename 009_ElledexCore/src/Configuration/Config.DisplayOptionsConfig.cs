/*
 * Declares two private flags for showing Verteiler entries, internal and external.
 */
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core.Configuration;

public partial class Config
{
    public partial class DisplayOptionsConfig
    {
        private bool _ShowVerteilerIntern;

        private bool _ShowVerteilerExtern;
    }
}
