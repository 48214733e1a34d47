/*
 * A dialog lists the names of the master data's non-deleted categories as check boxes. The
 * Categories property reads the ticked names as one string, each followed by ";", and when set,
 * ticks exactly the names found in such a string. SetIsFilterControl only changes the window
 * title.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using Elledex.Core;

namespace Elledex.Forms
{
    /// <summary>
    /// Picks categories from the master data (Categories: "A;B;"). As a filter (SetIsFilterControl) it
    /// picks the categories to look for or to remove.
    /// </summary>
    public class CategoriesForm : XtraForm
    {
        readonly CheckedListBoxControl categoriesList = new CheckedListBoxControl { Dock = DockStyle.Fill, CheckOnClick = true };
        readonly SimpleButton okButton = new SimpleButton { Text = "OK", DialogResult = DialogResult.OK, Dock = DockStyle.Right };
        readonly SimpleButton cancelButton = new SimpleButton { Text = "Abbrechen", DialogResult = DialogResult.Cancel, Dock = DockStyle.Right };

        public CategoriesForm()
        {
            Text = "Kategorien";
            StartPosition = FormStartPosition.CenterParent;
            ClientSize = new System.Drawing.Size(300, 400);
            var buttons = new Panel { Dock = DockStyle.Bottom, Height = 30 };
            buttons.Controls.Add(okButton);
            buttons.Controls.Add(cancelButton);
            Controls.Add(categoriesList);
            Controls.Add(buttons);
            AcceptButton = okButton;
            CancelButton = cancelButton;
            // Without master data the list stays empty, so setting Categories ticks nothing and
            // reading it returns an empty string.
            if (Common.MDB != null)
                categoriesList.Items.AddRange(Common.MDB.Categories.Where(c => !c.IsDeleted).Select(c => (object)c.Name).ToArray());
        }

        public void SetIsFilterControl(bool isFilterControl) =>
            Text = isFilterControl ? "Kategorien auswählen (Filter)" : "Kategorien";

        /// <summary>The checked categories, each followed by ";".</summary>
        public string Categories
        {
            // Example: with A and C ticked, this returns "A;C;".
            get => string.Concat(categoriesList.CheckedItems.Cast<object>().Select(c => c + ";"));
            set
            {
                // Empty pieces are dropped and names trimmed, so " A;;B ; " ticks A and B. A null
                // value unticks every item. Matching is case-sensitive, and names not in the list
                // are ignored.
                var names = (value ?? "").Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries).Select(n => n.Trim()).ToList();
                for (int i = 0; i < categoriesList.Items.Count; i++)
                    categoriesList.SetItemChecked(i, names.Contains(categoriesList.Items[i].ToString()));
            }
        }
    }
}
