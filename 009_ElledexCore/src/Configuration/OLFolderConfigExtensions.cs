using static Elledex.Core.Configuration.Config.OutlookConfig;

namespace Elledex.Core.Configuration
{
    public static class OLFolderConfigExtensions
    {
        /// <summary>The folder's document path: its own where one is set, else the document root of its Outlook folder.</summary>
        public static string GetDocPath(this OLFolderConfig folder) =>
            string.IsNullOrEmpty(folder.DocPath) ? Documents.GetDocumentRootPath(folder.FolderPath) : folder.DocPath;
    }
}
