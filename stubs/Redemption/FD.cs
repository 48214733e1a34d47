// Stand-in for Redemption (see RDOSession.cs): a mail account, looked up by name in the session's accounts.
using System;
using System.Linq;

namespace Redemption
{
    public class RDOAccount
    {
        public string Name { get; set; }
    }

    public partial class RDOAccounts
    {
        /// <summary>The account with this name (or 1-based number); null where there is none.</summary>
        public RDOAccount this[object index] => index is string name
            ? this.Cast<RDOAccount>().FirstOrDefault(a => string.Equals(a.Name, name, StringComparison.OrdinalIgnoreCase))
            : this.Cast<RDOAccount>().ElementAtOrDefault(Convert.ToInt32(index) - 1);
    }
}
