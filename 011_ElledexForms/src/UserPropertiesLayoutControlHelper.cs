using System;
using System.Linq;
using DevExpress.XtraEditors;
using DevExpress.XtraLayout;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    /// <summary>The user properties (extra fields) of a contact, task or appointment as editors in a layout.</summary>
    public static class UserPropertiesLayoutControlHelper
    {
        /// <summary>
        /// One editor per user property that the layout doesn't hold yet: its caption as the label, its value
        /// edited in place (a combo box where the property lists values, a memo where it has several lines).
        /// toCustomization: the items go among the layout's hidden items, where a restored design places them;
        /// readOnly: the values are shown, not edited.
        /// </summary>
        public static void AddUserPropertiesControls(dsUserProperties.UserPropertyDataTable table, LayoutControl layoutControl, bool toCustomization, bool readOnly)
        {
            if (table == null || layoutControl == null) return;
            foreach (var row in table.ToList())
            {
                string name = "UserProperty" + row.Name;
                // An editor already there shows and edits the property of the item given now (a form shows another item).
                if (layoutControl.Controls.Find(name, true).FirstOrDefault() is BaseEdit shown)
                {
                    shown.Tag = row;
                    shown.EditValue = row.Value;
                    continue;
                }
                BaseEdit edit;
                if (!string.IsNullOrEmpty(row.CBOValues))
                {
                    var combo = new ComboBoxEdit();
                    combo.Properties.Items.AddRange(row.CBOValues.Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries));
                    edit = combo;
                }
                else if (row.Multiline)
                    edit = new MemoEdit();
                else
                    edit = new TextEdit();
                edit.Name = name;
                edit.EditValue = row.Value;
                edit.Properties.ReadOnly = readOnly;
                edit.Tag = row;
                edit.EditValueChanged += (s, e) => ((dsUserProperties.UserPropertyRow)edit.Tag).Value = edit.EditValue;
                var item = new LayoutControlItem { Name = name + "item", Text = (string.IsNullOrEmpty(row.Caption) ? row.Name : row.Caption) + ":", Control = edit };
                if (toCustomization)
                {
                    layoutControl.Controls.Add(edit);
                    layoutControl.HiddenItems.Add(item);
                }
                else
                    layoutControl.Root.AddItem(item);
            }
        }

        /// <summary>Whether rows of the table were added, changed or deleted since its last AcceptChanges.</summary>
        public static bool HasChanged(this System.Data.DataTable table) => table.GetChanges() != null;
    }
}
