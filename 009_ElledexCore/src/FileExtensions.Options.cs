namespace Elledex.Core
{
    /// <summary>When a copy overwrites an existing file: never, always, or when date and/or size differ.</summary>
    public enum OverwriteOption
    {
        None,
        Allways,
        IfDateNotEqual,
        IfSizeNotEqual,
        IfDateOrSizeNotEqual
    }

    /// <summary>Gets the value for a key, as the mapping and template code look properties up.</summary>
    public delegate TResult PropertyLookupFunc<in TKey, out TResult>(TKey key);

    public partial class Documents
    {
        /// <summary>A serial letter: the template and the data source (an Excel file) it merges.</summary>
        public class MailMergeOptions
        {
            public string TemplatePath { get; set; }
            public string SourcePath { get; set; }
        }
    }
}
