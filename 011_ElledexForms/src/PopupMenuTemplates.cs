using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using DevExpress.XtraBars;
using Elledex.Core;

namespace Elledex.Forms
{
    /// <summary>The drop-down of document templates; GetTemplateFiles lists the template files of a kind.</summary>
    public class PopupMenuTemplates : PopupMenu
    {
        public enum TemplateTypes
        {
            Doc
        }

        public PopupMenuTemplates()
        {
        }

        public PopupMenuTemplates(IContainer container) : base(container)
        {
        }

        public static IEnumerable<string> GetTemplateFiles(TemplateTypes templateType)
        {
            string[] extensions = { ".doc", ".docx", ".dot", ".dotx", ".rtf" };
            // The configured template folder; its local copy where the start mirrors it (CopyTemplatesLocal).
            var folder = APIOI.FileModeBackupIsActive ? Common.LocalTemplatesPath : Common.OIConfig?.Documents?.TemplatePath;
            if (string.IsNullOrEmpty(folder) || !Directory.Exists(folder)) return Enumerable.Empty<string>();
            return Directory.GetFiles(folder, "*", SearchOption.AllDirectories)
                .Where(f => extensions.Contains(Path.GetExtension(f).ToLowerInvariant()))
                .OrderBy(f => f);
        }
    }
}
