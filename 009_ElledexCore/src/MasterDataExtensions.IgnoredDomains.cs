/*
 * Tells whether a mail address lies in an ignored domain by looking for each domain anywhere in
 * the address, ignoring case by the current culture. Three lists are checked in turn: the built-in
 * free-mail names, the configured list, and, on request, the domains of the master data's users.
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;
using Elledex.Core.Items;

namespace Elledex.Core
{
    public static class MasterDataIgnoredDomains
    {
        /// <summary>
        /// Entries are matched as parts of the address, not as whole domains, so "gmx" also hits
        /// "gmx.net" and "gmail" hits "googlemail.com" too.
        /// </summary>
        static readonly string[] FreeMailDomains = { "web.de", "freenet.de", "hotmail", "yahoo", "gmx", "online.de", "mail.de", "gmail", "googlemail", "arcor.de", "aol", "emailn.de", "live.de", "onmicrosoft.com", "t-online.de", "outlook", "aon.at", "unitybox.de", "ish.de", "bluewin.ch" };

        static bool ContainsIgnoreCase(string text, string part) => text.IndexOf(part, StringComparison.CurrentCultureIgnoreCase) >= 0;

        /// <summary>
        /// Whether the address belongs to a free-mail provider or a domain the configuration ignores
        /// (IgnoredEMailDomains, comma-separated); with checkAlsoMDBDomains also the users' own domains.
        /// (The add-in's module has the same check in Visual Basic.)
        /// </summary>
        public static bool ContainsIgnoredDomain(this MasterData mdb, string mailAddress, bool checkAlsoMDBDomains = false)
        {
            mailAddress = mailAddress ?? "";
            bool result = FreeMailDomains.Any(d => ContainsIgnoreCase(mailAddress, d));
            if (!result)
            {
                try
                {
                    // Parts left empty by doubled or trailing commas are dropped, because an empty
                    // part is found in every address. A failure reading the configuration leaves
                    // the result false.
                    result = (Common.OIConfig.IgnoredEMailDomains ?? "").Split(',').Where(d => d.Length > 0).Any(d => ContainsIgnoreCase(mailAddress, d));
                }
                catch (Exception) { }
            }
            if (checkAlsoMDBDomains && !result && mdb != null)
            {
                foreach (MasterData.User user in mdb.Users)
                {
                    var domain = Regex.Match(user.EMail ?? "", "@(?'domain'.+)");
                    if (domain.Success && ContainsIgnoreCase(mailAddress, domain.Groups["domain"].Value))
                        return true;
                }
            }
            return result;
        }
    }
}
