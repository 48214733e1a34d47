/*
 * Logging and small helpers. Errors go through Common.ShowError: Show passes true as its second
 * argument, while Save and SaveIfDebugmodus pass false, and the latter only in debug mode.
 * WriteLogEntry appends one line per call to a file in the local "log" folder. GetNextNumber
 * derives the next name of a numbered series from a list's names.
 */
using Elledex.Core;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace PGK.Extensions
{
    /// <summary>
    /// 009's logging and small helpers, under the name its files use (012's MiscellaneousExtension.vb has the
    /// add-in's copy; it uses 009's Common, so 009 can't build on it).
    /// </summary>
    public static partial class MiscellaneousExtension
    {
        public static void Show(this Exception obj, string txt = "") => Common.ShowError(obj, true, txt);

        /// <summary>Es wird ein MessageBox ausgegeben, wenn Debugmodus eingeschaltet ist</summary>
        public static void SaveIfDebugmodus(this Exception obj, string txt = "")
        {
            if (Common.DebugModus)
                Common.ShowError(obj, false, txt);
        }

        public static void Save(this Exception obj, string txt = "") => Common.ShowError(obj, false, txt);

        /// <summary>The exception again, its message followed by the messages of its inner exceptions, with it as inner exception.</summary>
        public static Exception ErrorDetails(this Exception obj)
        {
            // The text of each inner exception is appended with its type name. For example, "A"
            // with an inner IOException "B" gives "A\r\nIOException: B". The original stays as the
            // inner exception of the result.
            var text = new System.Text.StringBuilder(obj.Message);
            for (var inner = obj.InnerException; inner != null; inner = inner.InnerException)
                text.Append("\r\n").Append(inner.GetType().Name).Append(": ").Append(inner.Message);
            return new Exception(text.ToString(), obj);
        }

        public static void WriteLogEntry<T>(this T obj, string txt = "", string customBaseFileName = "elledex", [CallerMemberName] string memberName = null, [CallerFilePath] string sourcefilePath = null, [CallerLineNumber] int sourceLineNumber = 0)
        {
            try
            {
                // The object's ToString goes before the text, and the result is trimmed. A null
                // object logs the text alone.
                if (obj != null)
                    txt = $"{obj} {txt}".Trim();
                var folder = Common.GetLocalPath("log");
                Directory.CreateDirectory(folder);
                // The format is "date time;member;text", with line breaks in the text removed,
                // followed by the source file path and line number with no separator. A failed
                // write is handed to Save and does not reach the caller.
                File.AppendAllText(Path.Combine(folder, customBaseFileName + ".log"),
                    $"{DateTime.Now.ToShortDateString()} {DateTime.Now:HH:mm:ss.ffff};{memberName};{txt.Replace(Environment.NewLine, "")}{sourcefilePath}{sourceLineNumber}{Environment.NewLine}");
            }
            catch (Exception ex)
            {
                Save(ex);
            }
        }

        public static T IfNull<T>(T obj, T defaultValue) => obj == null ? defaultValue : obj;

        public static T DefaultIfNull<T>(this T obj, T defaultValue) => obj == null ? defaultValue : obj;

        /// <summary>
        /// Years outside 1900 to 2200 become null, e.g. DateTime.MinValue (year 1).
        /// </summary>
        public static DateTime? ToValidatedNullable(this DateTime datum) => datum.Year < 1900 || datum.Year > 2200 ? (DateTime?)null : datum;

        public static string ConvertUmlaute(this string input) =>
            (input ?? "").Replace("ä", "ae").Replace("ö", "oe").Replace("ü", "ue").Replace("Ä", "Ae").Replace("Ö", "Oe").Replace("Ü", "Ue").Replace("ß", "ss");

        /// <summary>The name after the highest numbered name of the list (its Name ending in digits), counted up with its leading zeros; templateTxt when none is numbered.</summary>
        public static string GetNextNumber(this List<object> obj, string templateTxt, bool ignoreEmptyTemplateTxt = false)
        {
            string getNumber(string nrTxt)
            {
                if (string.IsNullOrWhiteSpace(nrTxt))
                    return nrTxt;
                // \d* also matches the empty string at the end, so Success always holds. TryParse
                // rejects that empty match and digit runs too large for int.
                var numberMatch = System.Text.RegularExpressions.Regex.Match(nrTxt, @"(?'zahl'\d*)\Z");
                return numberMatch.Success && int.TryParse(numberMatch.Groups["zahl"].Value, out _) ? numberMatch.Groups["zahl"].Value : "";
            }
            if (obj == null || obj.Count == 0)
                return "";
            // Name is read through dynamic, so any item with a Name property works. An item
            // without one throws at run time. Example: "Offer-01", "Offer-09" and "Offer" pick
            // "Offer-09", and the method returns "Offer-10".
            string lastName = obj.Select(item => (string)((dynamic)item).Name).Where(name => !string.IsNullOrEmpty(name))
                .Select(name => new { name, value = getNumber(name) }).Where(e => !string.IsNullOrWhiteSpace(e.value))
                .OrderByDescending(e => int.Parse(e.value)).Select(e => e.name).FirstOrDefault();
            if (string.IsNullOrWhiteSpace(lastName))
            {
                if (string.IsNullOrWhiteSpace(templateTxt) && !ignoreEmptyTemplateTxt)
                    return lastName;
                lastName = templateTxt;
            }
            string numberTxt = getNumber(lastName);
            // A name ending in no digits, e.g. the template "Offer", gives "Offer-1".
            if (string.IsNullOrWhiteSpace(numberTxt))
                return templateTxt + "-1";
            // The leading zeros are kept by padding to the old width, so "07" becomes "08". A
            // number that needs more digits grows: "99" becomes "100".
            return lastName.Substring(0, lastName.Length - numberTxt.Length) + (int.Parse(numberTxt) + 1).ToString().PadLeft(numberTxt.Length, '0');
        }

        public static IEnumerable<Form> GetOpenForms() => Application.OpenForms.Cast<Form>().ToList();

        /// <summary>Deletes the file, also when it is read-only.</summary>
        public static void DeleteWithReadOnly(this FileInfo fi)
        {
            // The read-only flag is cleared first, because deleting a read-only file throws.
            if (fi.Exists && fi.IsReadOnly)
                fi.IsReadOnly = false;
            fi.Delete();
        }
    }
}
