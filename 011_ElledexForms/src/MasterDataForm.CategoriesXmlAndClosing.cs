/*
 * Imports categories from an XML file beside the configuration path, and handles saving when the
 * form closes. The import reads the file, renames its elements to fit MasterData.Category,
 * deserializes it, and renames the file so it is not read again. Closing asks whether to save
 * unless flagSaveAndClose is set. If Save returns false the form stays open; otherwise it unlocks
 * and clears the read-only flag on mdbFile.
 */
using DevExpress.XtraBars;
using DevExpress.XtraTreeList;
using Elledex.Core;
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using static PGK.Extensions.MiscellaneousExtension;

namespace Elledex.Forms
{
    public partial class MasterDataForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private static IEnumerable<MasterData.Category> GetCategoriesFromXml()
        {
            List<MasterData.Category> categories = new List<MasterData.Category>();
            try
            {
                FileInfo file = new FileInfo(Path.Combine(
                  Path.GetDirectoryName(Initializations.GetOIConfigPathFromRegisty()), "Elledex Categories.xml"));

                if (file.Exists)
                {
                    using (StreamReader rdr = file.OpenText())
                    {
                        string xml = rdr.ReadToEnd();
                        // Replacing "OlCategory>" changes both opening and closing tags, for
                        // example "</OlCategory>" becomes "</Category>".
                        xml = xml.Replace("ArrayOfOlCategory", "ArrayOfCategory").Replace("OlCategory>", "Category>");
                        SerializationExtension.LoadFromString(ref categories, xml);
                    }

                    // The reader is already disposed here, so the file is closed before renaming.
                    // The .old name keeps later calls from importing it again.
                    file.Rename("Elledex Categories.old");
                }
            }
            catch (Exception ex)
            {
                // On any failure the list built so far, possibly empty, is returned.
                ex.Save();
            }
            return categories;
        }

        private void MasterDataForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                if (!isInitialized)
                {
                    return;
                }
                if (!flagSaveAndClose && this.ShowMsgBox("Möchten Sie die Änderungen Speichern?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    // Answering No leaves Cancel false, so the form closes without saving.
                    e.Cancel = (Save() == false);
                }
                if (!e.Cancel)
                {
                    Unlock();
                    if (mdbFile.IsNotNull())
                    {
                        mdbFile.IsReadOnly = false;
                    }
                }
            }
            catch (Exception ex)
            {
                ex.Show();
            }
        }

        private void BarButtonItemSave_ItemClick(object sender, ItemClickEventArgs e)
        {
            Save();
        }
    }
}
