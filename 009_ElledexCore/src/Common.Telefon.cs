using System.Linq;

namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>
        /// A phone number in the form the configuration's phone settings (OIConfig.Telefon) ask for,
        /// e.g. "030 000000-10" with Vorwahl 30 and VorwahlLand 49 gives "+49 (30) 00000010"; a number
        /// without an area code gets the configured one. Numbers of another country, and all numbers
        /// while DeactivateNumberformating is set, stay as written. A prefix such as "Fax Fa.:" goes
        /// before the result.
        /// </summary>
        public static string Format_Nr(string nr, string prefix = "")
        {
            if (string.IsNullOrWhiteSpace(nr))
                return nr;

            string result = nr.Trim();
            var tel = OIConfig?.Telefon;
            if (tel != null && !tel.DeactivateNumberformating)
            {
                string digits = new string(result.Where(char.IsDigit).ToArray());
                string land = (tel.VorwahlLand ?? "").TrimStart('+', '0');
                string vorwahl = (tel.Vorwahl ?? "").TrimStart('0');
                string national = null;
                if (result.StartsWith("+") || digits.StartsWith("00"))
                {
                    string international = digits.StartsWith("00") ? digits.Substring(2) : digits;
                    if (land.Length > 0 && international.StartsWith(land))
                        national = international.Substring(land.Length);
                }
                else if (digits.StartsWith("0"))
                    national = digits.Substring(1);
                else if (digits.Length > 0)
                    national = vorwahl + digits;

                if (national != null && national.Length > 0 && land.Length > 0)
                {
                    bool hasArea = vorwahl.Length > 0 && national.StartsWith(vorwahl);
                    string rest = hasArea ? national.Substring(vorwahl.Length) : national;
                    if (!hasArea)
                        result = $"+{land} {rest}";
                    else
                        result = tel.Klammern ? $"+{land} ({vorwahl}) {rest}" : $"+{land} {vorwahl} {rest}";
                }
            }

            return string.IsNullOrEmpty(prefix) ? result : prefix + " " + result;
        }
    }
}
