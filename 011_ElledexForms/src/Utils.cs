using System;
using System.Collections;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraLayout;
using Elledex.Core;
using Elledex.Core.Items;
using PGK.Extensions;

namespace Elledex.Forms
{
    /// <summary>
    /// Helpers the item forms share: the contact and task form designs, the index lookups and the
    /// notice for an item that is gone.
    /// </summary>
    public static class Utils
    {
        /// <summary>The forms whose layout a user can design (the contact and the task form).</summary>
        public enum FormDesignType { Contact, Task }

        /// <summary>Saves the layout as the user's design, or with publish as the design of the public folder.</summary>
        public static void SaveFormDesign(LayoutControl layout, FormDesignType type, bool publish)
        {
            var path = FormSettingsExtensions.GetCurrentViewXMLPath(type == FormDesignType.Contact, publish);
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            layout.SaveLayoutToXml(path);
        }

        /// <summary>Loads the user's (else the public) design where such a file is.</summary>
        public static void LoadFormDesign(LayoutControl layout, FormDesignType type)
        {
            var path = FormSettingsExtensions.GetCurrentViewXMLPath(type == FormDesignType.Contact);
            if (!File.Exists(path))
                path = FormSettingsExtensions.GetCurrentViewXMLPath(type == FormDesignType.Contact, true);
            if (File.Exists(path))
                layout.RestoreLayoutFromXml(path);
        }

        /// <summary>Asks whether the changed design is to be saved: Yes saves it; false only when the user cancels.</summary>
        public static bool AskForSaveFormDesign(LayoutControl layout, FormDesignType type)
        {
            switch (MessageBox.Show("Möchten Sie das geänderte Formular-Design speichern?", "Formular-Design", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
            {
                case DialogResult.Yes:
                    SaveFormDesign(layout, type, false);
                    return true;
                case DialogResult.No:
                    return true;
                default:
                    return false;
            }
        }

        /// <summary>Writes the contact's name into the index field that holds the company (OIConfig.Documents.IndexIsFirma).</summary>
        public static void SetContactNameToIndex(LayoutControl layout, ContactItem contact)
        {
            var index = Common.OIConfig?.Documents?.IndexIsFirma ?? 0;
            if (index <= 0 || contact == null)
                return;
            if (FindControl(layout, $"Index{index}GridLookUpEdit") is BaseEdit editor)
                editor.EditValue = contact.FileAs;
        }

        /// <summary>The company index is filled from the contact: its field is not edited by hand.</summary>
        public static void CheckIndexIsFirma(Elledex.Core.Configuration.Config.DocumentConfig.IndexConfig index, LayoutControlItem item)
        {
            if (index.Index == Common.OIConfig.Documents.IndexIsFirma && item.Control is BaseEdit editor)
                editor.Properties.ReadOnly = true;
        }

        /// <summary>
        /// Shows in an index lookup only the values that the selection (names separated by ';')
        /// allows; an empty selection shows all of them, or none with hideWithoutSelection.
        /// </summary>
        public static void SetIndexGridLookUpEditFilter(GridLookUpEdit edit, string selection, bool hideWithoutSelection, bool clearOldFilter)
        {
            var view = edit.Properties.View;
            if (clearOldFilter)
                view.ClearColumnsFilter();
            var names = (selection ?? "").Split(new[] { ';', ',' }, StringSplitOptions.RemoveEmptyEntries).Select(n => n.Trim()).Where(n => n.Length > 0).ToList();
            if (names.Count == 0)
                view.ActiveFilterString = hideWithoutSelection ? "1 = 0" : "";
            else
                view.ActiveFilterString = string.Join(" Or ", names.Select(n => $"[Name] = '{n.Replace("'", "''")}'"));
        }

        /// <summary>The grid lookups of a layout (or a form's controls, or a repository) show their saved column layout.</summary>
        public static void LoadGridLookUpEditView(IEnumerable controls)
        {
            foreach (var view in GridLookUpViews(controls))
                view.RestoreLayoutFromXml(FormSettingsExtensions.GetLayoutPath(view));
        }

        /// <summary>Saves the column layout of the grid lookups again, as the forms close.</summary>
        public static void RemoveHandlerGridLookUpEditView(IEnumerable controls)
        {
            foreach (var view in GridLookUpViews(controls))
                view.SaveLayoutToXml(FormSettingsExtensions.GetLayoutPath(view));
        }

        public static void LoadGridLookUpEditView(Control control) => LoadGridLookUpEditView(control.Controls);
        public static void RemoveHandlerGridLookUpEditView(Control control) => RemoveHandlerGridLookUpEditView(control.Controls);

        static System.Collections.Generic.IEnumerable<GridView> GridLookUpViews(IEnumerable controls)
        {
            foreach (var c in controls)
            {
                if (c is GridLookUpEdit edit && edit.Properties.View is GridView v1) yield return v1;
                else if (c is RepositoryItemGridLookUpEdit item && item.View is GridView v2) yield return v2;
                if (c is Control ctl)
                    foreach (var v in GridLookUpViews(ctl.Controls)) yield return v;
            }
        }

        static Control FindControl(Control parent, string name) => parent.Controls.Find(name, true).FirstOrDefault();

        /// <summary>The notice that an item asked for no longer exists.</summary>
        public static void ShowMsgItemIsDeleted() =>
            MessageBox.Show("Das Element wurde gelöscht oder verschoben und kann nicht geöffnet werden.", "Elledex", MessageBoxButtons.OK, MessageBoxIcon.Information);

        /// <summary>The turnover file of a customer number: "&lt;number&gt;.*" in the public folder "Umsatz".</summary>
        static string UmsatzFile(string customerNumber)
        {
            var folder = Common.GetPublicPath("Umsatz");
            if (customerNumber.IsEmptyOrWhiteSpace() || !Directory.Exists(folder))
                return null;
            return Directory.EnumerateFiles(folder, customerNumber.Trim() + ".*").FirstOrDefault();
        }

        /// <summary>Whether a turnover file is there for the customer number (or the second number).</summary>
        public static bool CheckUmsatzButton(string customerNumber, string secondNumber) => UmsatzFile(customerNumber) != null || UmsatzFile(secondNumber) != null;

        /// <summary>Opens the customer's turnover file.</summary>
        public static void OpenUmsatzFile(string customerNumber)
        {
            var file = UmsatzFile(customerNumber);
            if (file != null)
                Process.Start(new ProcessStartInfo(file) { UseShellExecute = true });
        }
    }
}
