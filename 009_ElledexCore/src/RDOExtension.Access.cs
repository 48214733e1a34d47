using System;
using Redemption;

namespace Elledex.Core
{
    public static partial class RDOExtension
    {
        /// <summary>PR_ACCESS: what the user may do with the item (MAPI_ACCESS_MODIFY = 1).</summary>
        private const int PR_ACCESS = 0x0FF40003;

        /// <summary>True when the user may change the item: its PR_ACCESS grants MAPI_ACCESS_MODIFY; an item that doesn't tell counts as changeable.</summary>
        public static bool CanModify(this RDOMail obj)
        {
            object access = obj[PR_ACCESS];
            return access == null || (Convert.ToInt32(access) & 1) != 0;
        }
    }
}
