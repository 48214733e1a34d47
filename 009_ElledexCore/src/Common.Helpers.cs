using System;
using System.Linq;
using Microsoft.Win32;

namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>The categories of both lists, each once (letter case aside), new ones after the existing.</summary>
        public static string MergeCategories(string categories, string existingCategories)
        {
            var all = (ItemPropList.ConvertCategoriesToArray(existingCategories) ?? new string[0])
                .Concat(ItemPropList.ConvertCategoriesToArray(categories) ?? new string[0])
                .Select(c => c.Trim()).Where(c => c.Length > 0)
                .Distinct(StringComparer.OrdinalIgnoreCase);
            return string.Join(";", all);
        }

        /// <summary>Whether PDFCreator is installed (its setup leaves its program path in HKLM).</summary>
        public static bool IsPDFCreatorInstalled()
        {
            using (var key = Registry.LocalMachine.OpenSubKey(@"SOFTWARE\pdfforge\PDFCreator\Program"))
                return !string.IsNullOrEmpty(key?.GetValue("ApplicationPath") as string);
        }

        /// <summary>A line for the debug log.</summary>
        public static void LogDebug(string message) => NLog.LogManager.GetLogger("Elledex.Core").Debug(message);
    }
}
