using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Principal;
using Redemption;

namespace Elledex.Core
{
    /// <summary>
    /// With OIConfig.UseADSecurityGroups the index reads only the Outlook items the user's security
    /// groups may see: Init reads the user's groups at start-up; AddFilter narrows a folder query to
    /// items whose "ADSecurityGroups" property is empty or names one of them.
    /// </summary>
    public static class SqlQueryCreatorHelper
    {
        private static List<string> groups = new List<string>();

        /// <summary>The group names of the signed-on Windows user (none where they can't be read).</summary>
        public static void Init()
        {
            try
            {
                groups = WindowsIdentity.GetCurrent().Groups?
                    .Select(g => g.Translate(typeof(NTAccount)).Value.Split('\\').Last())
                    .ToList() ?? new List<string>();
            }
            catch (Exception ex)
            {
                groups = new List<string>();
                ex.Save("");
            }
        }

        /// <summary>The query with the group condition added to its WHERE; unchanged without UseADSecurityGroups.</summary>
        public static string AddFilter(string sql)
        {
            if (Common.OIConfig == null || !Common.OIConfig.UseADSecurityGroups)
                return sql;
            string tag = RDOExtension.GetDASLPropFilter("ADSecurityGroups", TagTypes.TypeUnicode);
            string condition = "(" + tag + " IS NULL OR " + tag + " = ''" +
                string.Concat(groups.Select(g => " OR " + tag + " LIKE '%" + g.Replace("'", "''") + "%'")) + ")";
            int where = sql.IndexOf(" WHERE ", StringComparison.OrdinalIgnoreCase);
            return where < 0 ? sql + " WHERE " + condition : sql.Insert(where + 7, condition + " AND ");
        }
    }
}
