using System;
using System.Collections.Generic;
using System.Globalization;
using System.Threading.Tasks;
using Elledex.Core.Items;

namespace Elledex.Core
{
    public static partial class ContactExtensions
    {
        /// <summary>When the geocoding service was last asked (it takes one request a second).</summary>
        private static DateTime LastRequestNomatim;

        /// <summary>The one-letter vehicle codes that addresses put before the postcode ("D-12345").</summary>
        private static readonly Dictionary<string, string> VehicleCodes = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase)
        {
            { "D", "DE" }, { "A", "AT" }, { "F", "FR" }, { "I", "IT" }, { "B", "BE" }, { "L", "LU" }, { "E", "ES" }, { "P", "PT" }, { "S", "SE" }, { "N", "NO" }
        };

        /// <summary>The telephone country codes of the countries around Germany.</summary>
        private static readonly Dictionary<string, string> CountryPrefixes = new Dictionary<string, string>
        {
            { "49", "DE" }, { "43", "AT" }, { "41", "CH" }, { "423", "LI" }, { "352", "LU" }, { "33", "FR" }, { "39", "IT" }, { "31", "NL" },
            { "32", "BE" }, { "45", "DK" }, { "48", "PL" }, { "420", "CZ" }, { "44", "GB" }, { "34", "ES" }
        };

        /// <summary>The country's name (in its own language) for an ISO or vehicle code; the code itself when it is unknown.</summary>
        private static string GetCountryFromCountryCode(string countryCode)
        {
            string code = (countryCode ?? "").Trim();
            if (VehicleCodes.TryGetValue(code, out string iso)) code = iso;
            try
            {
                return new RegionInfo(code).NativeName;
            }
            catch (ArgumentException)
            {
                return countryCode;
            }
        }

        /// <summary>The country of a telephone country code ("+49", "0049" or "49"); empty when it is unknown.</summary>
        private static string GetCountryFromCountryPrefix(string prefix)
        {
            string digits = (prefix ?? "").Trim().TrimStart('+');
            if (digits.StartsWith("00")) digits = digits.Substring(2);
            return CountryPrefixes.TryGetValue(digits, out string iso) ? GetCountryFromCountryCode(iso) : "";
        }

        /// <summary>Makes (and keeps) the contact's status mail off the calling thread.</summary>
        private static Task<MailItem> CreateStatusMailAsyc(ContactItem contact, MailWorkerItem options) =>
            Task.Run(() => contact.CreateStatusMail(options));
    }
}
