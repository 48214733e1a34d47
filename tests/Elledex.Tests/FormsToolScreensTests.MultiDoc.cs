using System.IO;
using System.Linq;
using Elledex.Forms;
using Xunit;

namespace Elledex.Tests
{
    // The info document dialog (MultiDocForm), opened for an activity as the task view's "Multi Dokument" opens it.
    public partial class FormsToolScreensTests
    {
        [Fact]
        public void InfoDocumentOfTheActivityJoinsTheTickedDocumentsInTheirOrder()
        {
            // The info documents beside the configuration.
            var infoDocs = Directory.CreateDirectory(Path.Combine(_dir, "InfoDocs")).FullName;
            var prices = Path.Combine(infoDocs, "Preisliste.txt");
            File.WriteAllText(prices, "Preisliste 2025");
            var sheet = Path.Combine(infoDocs, "Produktblatt.txt");
            File.WriteAllText(sheet, "Produktblatt");
            var activity = NewSavedActivity("Angebot Muster GmbH");

            UiThread.Post(() => ActivityFormController.ShowFormAndCreateInfoDokument(activity.EntryID, activity.ActivityItem.StoreID));
            var dialog = UiThread.Open<MultiDocForm>();
            var node = UiThread.Until(() => dialog.TreeListInfoDocs.GetNodeList().FirstOrDefault(n => n.GetValue("Path") as string == sheet));
            // Its one ribbon page shows no header; the author's box is captioned by its group.
            Assert.Equal(new[] { "Dokument erstellen", "Nach oben", "Nach unten", "Entfernen", "Auswahl Benutzer:" }, UiThread.Run(() => UserInput.RibbonTexts(dialog)));
            UiThread.Run(() =>
            {
                Assert.False(dialog.BarButtonItemCreateDokument.Enabled);
                dialog.TreeListInfoDocs.GetNodeList().First(n => n.GetValue("Path") as string == prices).Checked = true;
                node.Checked = true;
                // The product sheet, ticked last, stands last and focused: moved up, it comes first.
                Assert.False(dialog.BarButtonItemMoveDown.Enabled);
                dialog.BarButtonItemMoveUp.PerformClick();
                dialog.BarButtonItemCreateDokument.PerformClick();
            });
            UiThread.NoDialog();

            Assert.Equal(new[] { sheet, prices }, dialog.DocFilePaths);
            var document = UiThread.Run(() => activity.ActivityItem.ActivityEntries.Select(a => a.FilePath).Single(f => f != null && f.EndsWith(".pdf")));
            using (var pdf = PdfSharp.Pdf.IO.PdfReader.Open(document, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import))
                Assert.Equal(2, pdf.PageCount);
        }
    }
}
