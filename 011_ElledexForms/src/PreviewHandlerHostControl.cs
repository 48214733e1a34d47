// Stands in for the Windows shell's preview handlers (COM extensions that draw a file's preview into a
// window), which Mono does not have: the control shows the file's name and, for a text file, its text.
using System.IO;
using System.Windows.Forms;

namespace Elledex.PreviewHandler.PreviewHandlerHost
{
    /// <summary>Shows the preview of the file in FilePath; UnloadPreview clears it.</summary>
    public class PreviewHandlerHostControl : UserControl
    {
        private readonly TextBox textBox = new TextBox { Dock = DockStyle.Fill, Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both };
        private string filePath;

        public PreviewHandlerHostControl()
        {
            Controls.Add(textBox);
        }

        public string FilePath
        {
            get => filePath;
            set
            {
                filePath = value;
                if (string.IsNullOrEmpty(value) || !File.Exists(value))
                {
                    textBox.Text = "";
                    return;
                }
                string ext = Path.GetExtension(value).ToLowerInvariant();
                textBox.Text = ext == ".txt" || ext == ".csv" || ext == ".xml" || ext == ".log" ? File.ReadAllText(value) : Path.GetFileName(value);
            }
        }

        public void UnloadPreview()
        {
            filePath = null;
            textBox.Text = "";
        }
    }
}
