using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraLayout;
using Elledex.Core;
using Elledex.Core.Items;
using PGK.Extensions;

namespace Elledex.Forms
{
    /// <summary>
    /// Helpers the item screens share: the form design (the contact's or task's layout, kept per user or
    /// published for all), the drop-down views of grid lookups, the index field that holds the contact's
    /// name, and the turnover (Umsatz) file of a customer number.
    /// </summary>
    public static partial class Utils
    {
        public enum FormDesignType { Contact, Task }

        /// <summary>Saves the layout as the user's design, or (publish) as the design for everyone.</summary>
        public static void SaveFormDesign(LayoutControl layoutControl, FormDesignType type, bool publish)
        {
            var path = FormSettingsExtensions.GetCurrentViewXMLPath(type == FormDesignType.Contact, publish);
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            layoutControl.SaveLayoutToXml(path);
        }

        /// <summary>Gives the layout the user's design, else the published one; without either it stays as designed.</summary>
        public static void LoadFormDesign(LayoutControl layoutControl, FormDesignType type)
        {
            var path = FormSettingsExtensions.GetCurrentViewXMLPath(type == FormDesignType.Contact, false);
            if (!File.Exists(path))
                path = FormSettingsExtensions.GetCurrentViewXMLPath(type == FormDesignType.Contact, true);
            if (File.Exists(path))
                layoutControl.RestoreLayoutFromXml(path);
        }

        /// <summary>Asks whether the changed design is kept (saved for the user); false when the user cancels.</summary>
        public static bool AskForSaveFormDesign(LayoutControl layoutControl, FormDesignType type)
        {
            var answer = layoutControl.FindForm().ShowMsgBox("Möchten Sie die Änderungen am Formular speichern?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
            if (answer == DialogResult.Yes)
                SaveFormDesign(layoutControl, type, false);
            return answer != DialogResult.Cancel;
        }

        public static void ShowMsgItemIsDeleted() =>
            "Das Element wurde gelöscht oder verschoben und kann nicht geöffnet werden.".ShowMsgBox(MessageBoxButtons.OK, MessageBoxIcon.Exclamation);

        /// <summary>The grid lookups of a control (its controls, depth first), a control collection or a repository.</summary>
        static IEnumerable<RepositoryItemGridLookUpEditBase> GridLookUps(object container)
        {
            switch (container)
            {
                case RepositoryItemCollection items: return items.OfType<RepositoryItemGridLookUpEditBase>();
                case Control control: return control.Controls.ExtractAll().OfType<GridLookUpEditBase>().Select(e => e.Properties);
                case Control.ControlCollection controls: return controls.ExtractAll().OfType<GridLookUpEditBase>().Select(e => e.Properties);
                default: return Enumerable.Empty<RepositoryItemGridLookUpEditBase>();
            }
        }

        static string GetLookUpViewLayoutPath(RepositoryItemGridLookUpEditBase item) =>
            Path.Combine(FormSettingsExtensions.GetFormSettingsFolderPath(false), $"LookUp{item.View.Name}.xml");

        /// <summary>The drop-down views of the grid lookups get the layout the user left them in, and keep it when they close.</summary>
        public static void LoadGridLookUpEditView(object container)
        {
            foreach (var item in GridLookUps(container).Where(i => i.View.Name.IsNotEmpty()))
            {
                item.View.RestoreLayoutFromXml(GetLookUpViewLayoutPath(item));
                item.Closed -= GridLookUpEditView_Closed;
                item.Closed += GridLookUpEditView_Closed;
            }
        }

        public static void RemoveHandlerGridLookUpEditView(object container)
        {
            foreach (var item in GridLookUps(container))
                item.Closed -= GridLookUpEditView_Closed;
        }

        static void GridLookUpEditView_Closed(object sender, DevExpress.XtraEditors.Controls.ClosedEventArgs e)
        {
            var item = (sender as GridLookUpEditBase)?.Properties ?? sender as RepositoryItemGridLookUpEditBase;
            if (item == null) return;
            Directory.CreateDirectory(FormSettingsExtensions.GetFormSettingsFolderPath(false));
            item.View.SaveLayoutToXml(GetLookUpViewLayoutPath(item));
        }

        /// <summary>Writes the contact's name into the index field that the configuration names for it (Documents.IndexIsFirma).</summary>
        public static void SetContactNameToIndex(LayoutControl layoutControl, ContactItem contact)
        {
            var documents = Common.OIConfig.Documents;
            if (documents.IndexIsFirma <= 0 || contact?.Index == null) return;
            contact.Index.GetType().GetProperty("Index" + documents.IndexIsFirma)?
                .SetValue(contact.Index, contact.GetContactNameIndexValue(documents.IndexIsFirma, (int)documents.IndexIs));
            layoutControl.Refresh();
        }

        /// <summary>The index field that takes the contact's name is filled from it and not typed in.</summary>
        public static void CheckIndexIsFirma(Elledex.Core.Configuration.Config.DocumentConfig.IndexConfig index, LayoutControlItem item)
        {
            if (index.Index == Common.OIConfig.Documents.IndexIsFirma && item.Control is BaseEdit edit)
                edit.Properties.ReadOnly = true;
        }

        /// <summary>
        /// The index lookup offers only the values of the selection ("A;B;C"); an empty selection offers all.
        /// acceptOtherValues: typed text is taken as a value too; clearInvalidValue: a value outside the selection is cleared.
        /// </summary>
        public static void SetIndexGridLookUpEditFilter(GridLookUpEdit edit, string selectionString, bool acceptOtherValues, bool clearInvalidValue)
        {
            var values = (selectionString ?? "").Split(';').Select(v => v.Trim()).Where(v => v != "").ToList();
            string member = edit.Properties.ValueMember.IsNotEmpty() ? edit.Properties.ValueMember : "Name";
            edit.Properties.View.ActiveFilterString = values.Count == 0 ? ""
                : $"[{member}] In ({string.Join(", ", values.Select(v => "'" + v.Replace("'", "''") + "'"))})";
            edit.Properties.AcceptEditorTextAsNewValue = acceptOtherValues ? DevExpress.Utils.DefaultBoolean.True : DevExpress.Utils.DefaultBoolean.False;
            if (clearInvalidValue && values.Count > 0 && edit.EditValue != null && !values.Contains(edit.EditValue.ToString()))
                edit.EditValue = null;
        }

        /// <summary>Opens the file of the focused activity entry of the view (a document or a saved mail).</summary>
        public static void OpenActivityEntry(DevExpress.XtraGrid.Views.Base.ColumnView view, ActivityItem activity)
        {
            var filePath = view.GetFocusedRowCellValue("FilePath")?.ToString();
            if (filePath.IsNotEmpty() && File.Exists(filePath))
                Process.Start(filePath);
            else
                "Zu diesem Eintrag gibt es keine Datei.".ShowMsgBox();
        }

        /// <summary>The turnover file of a customer number: a file named after it in the public "Umsatz" folder.</summary>
        static string GetUmsatzFile(string customerNumber)
        {
            var folder = Common.GetPublicPath("Umsatz");
            if (customerNumber.IsEmptyOrWhiteSpace() || !Directory.Exists(folder)) return null;
            return Directory.GetFiles(folder, customerNumber.Trim() + ".*").FirstOrDefault();
        }

        /// <summary>The turnover button shows where one of the contact's customer numbers has a turnover file.</summary>
        public static bool CheckUmsatzButton(string customerNumber, string secondCustomerNumber) =>
            GetUmsatzFile(customerNumber) != null || GetUmsatzFile(secondCustomerNumber) != null;

        public static void OpenUmsatzFile(string customerNumber)
        {
            var file = GetUmsatzFile(customerNumber);
            if (file == null)
                "Zu dieser Kundennummer gibt es keine Umsatzdatei.".ShowMsgBox();
            else
                Process.Start(file);
        }
    }
}

namespace Elledex.Forms
{
    public static class LookUpUtilities
    {
        /// <summary>A lookup of a field that isn't checked against the master data also takes typed text as its value.</summary>
        public static void PreprareLookupEdit(DevExpress.XtraEditors.GridLookUpEdit edit) =>
            edit.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.True;
    }
}
