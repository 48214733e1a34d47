namespace Elledex.Core.Configuration;

public partial class Config
{
    public partial class DocumentConfig
    {
        /// <summary>The document dialog shows the file name row (017's "DocNameShowDialog").</summary>
        public bool DocNameShowDialog { get; set; }
        /// <summary>The document dialog shows the subject row (017's "DocSubjectShowDialog").</summary>
        public bool DocSubjectShowDialog { get; set; }
        /// <summary>An index template's default values replace values already entered (017's "RefreshIndex").</summary>
        public bool RefreshIndex { get; set; }
    }
}
