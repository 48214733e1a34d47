// Stand-in for PowerPoint's object model (Microsoft.Office.Interop.PowerPoint): no PowerPoint here. A
// presentation is the text of its file; SaveCopyAs writes it (as PDF through the Word stand-in's writer).
using System.Collections;
using System.Collections.Generic;
using System.IO;
using Microsoft.Office.Core;

namespace Microsoft.Office.Interop.PowerPoint
{
    [System.Runtime.InteropServices.ProgId("PowerPoint.Application")]
    public class Application
    {
        public Application() { Presentations = new Presentations(); }
        public Presentations Presentations { get; }
        public void Quit() => Presentations.list.Clear();
    }

    public class Presentations : IEnumerable
    {
        internal readonly List<Presentation> list = new List<Presentation>();
        public int Count => list.Count;
        public Presentation Open(string FileName, MsoTriState ReadOnly = MsoTriState.msoFalse, MsoTriState Untitled = MsoTriState.msoFalse, MsoTriState WithWindow = MsoTriState.msoTrue)
        {
            // Reads the file as plain text; the other arguments are ignored.
            var p = new Presentation(this, File.ReadAllText(FileName)) { FullName = FileName };
            list.Add(p);
            return p;
        }
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public class Presentation
    {
        readonly Presentations owner;
        readonly string text;
        internal Presentation(Presentations owner, string text) { this.owner = owner; this.text = text; }
        public string FullName { get; internal set; }

        public void SaveCopyAs(string FileName, PpSaveAsFileType FileFormat = PpSaveAsFileType.ppSaveAsDefault, MsoTriState EmbedTrueTypeFonts = MsoTriState.msoTriStateMixed)
        {
            // Every format but PDF writes the text as read, not a file of that format.
            if (FileFormat != PpSaveAsFileType.ppSaveAsPDF) { File.WriteAllText(FileName, text); return; }
            var doc = new Word.Application().Documents.Add();
            doc.Content.Text = text;
            doc.ExportAsFixedFormat(FileName, Word.WdExportFormat.wdExportFormatPDF);
        }

        public void Close() => owner.list.Remove(this);
    }

    public enum PpSaveAsFileType { ppSaveAsPresentation = 1, ppSaveAsDefault = 11, ppSaveAsPDF = 32 }
}
