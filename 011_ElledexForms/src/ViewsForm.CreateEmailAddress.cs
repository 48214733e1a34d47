/*
 * Handles three interactions in the ViewsForm grid window. The first time the mouse enters the
 * grid, the views dock panel is auto-hidden for the mail-merge contacts view. A mail button
 * handler collects email addresses from the focused row and the selected contacts, then raises
 * ElledexNewMailEvent with them placed in To, CC or BCC. A categories editor turns its
 * semicolon-separated value into an OR filter on the categories column. flagFirstActivate is the
 * only shared state, and it keeps the panel step to a single run.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid.Columns;
using Elledex.Core;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    public partial class ViewsForm : RibbonForm
    {
        private void GridControlMain_MouseEnter(object sender, EventArgs e)
        {
            if (flagFirstActivate == false)
            {
                // The flag is set before the try, so the panel change is attempted only once even
                // if it throws.
                flagFirstActivate = true;
                try
                {
                    if (FormViewType == ViewType.ContactsMailMerge)
                    {
                        DockPanelAnsichten.Visibility = DockVisibility.AutoHide;
                    }
                }
                catch (Exception ex)
                {
                }
            }
        }

        private void CreateEmailAdress(ElledexViewEventArgs.BarButtonSender btnSender, BarButtonItem sender)
        {
            try
            {
                // The focused row is resolved through UnitOfWork1; if there is none, no event is
                // raised.
                XPOBaseItem oCont = GridViewMain.GetXPObjectFromGridViewFocusedRow<XPOBaseItem>(UnitOfWork1);
                if (oCont.IsNotNull())
                {
                    var ElledexViewEventArgs = new ElledexViewEventArgs();
                    ElledexViewEventArgs.Sender = btnSender;
                    ElledexViewEventArgs.ViewType = FormViewType;
                    var viewType = FormViewType;
                    // The branch is chosen by the enum name containing "Contact"; all other views
                    // pass only the EntryID.
                    if (viewType.ToString().Contains("Contact"))
                    {
                        // Get all selected ContactItems
                        IEnumerable<XPOContact> selectedContactItems;
                        // When the selection object holds nothing, the grid's own selected rows
                        // are used, and rows that are not XPOContact become null through the as
                        // cast.
                        if (selection.SelectedCount == 0)
                        {
                            selectedContactItems = GridViewMain.GetSelectedRows().Select(selectedRow => GridViewMain.GetRow(selectedRow) as XPOContact, true);
                        }
                        else
                        {
                            // The direct cast throws for a non-contact item, and the catch below
                            // handles it.
                            selectedContactItems = selection.Selection.Cast<object>().Select(item => (XPOContact)item);
                        }

                        // The focused item comes first, and Distinct on Oid keeps a focused row
                        // that is also selected from appearing twice. Null Email1Address values
                        // are dropped before joining with ";".
                        var emailAdresses = new[] { oCont }.Concat(selectedContactItems).Distinct(item => item.Oid).Select(item => item.Email1Address, true).IgnoreNulls().ConcatWith(";", "");
                        // Only these three buttons set an address field; any other sender raises
                        // the event without addresses.
                        if (sender == BarButtonItemNewMail)
                        {
                            ElledexViewEventArgs.EMailAddresses.To = emailAdresses;
                        }
                        else if (sender == BarButtonItemNewMailBCC)
                        {
                            ElledexViewEventArgs.EMailAddresses.BCC = emailAdresses;
                        }
                        else if (sender == BarButtonItemNewMaiCC)
                        {
                            ElledexViewEventArgs.EMailAddresses.CC = emailAdresses;
                        }

                        // NUR wenn nur EINE Zeile aktiv ist, gebe die Id weiter
                        if (GridViewMain.SelectedRowsCount < 2 && selection.SelectedCount < 2)
                        {
                            // Several recipients leave Oid unset, because no single contact then
                            // applies.
                            ElledexViewEventArgs.Oid = oCont?.Oid;
                        }
                    }
                    else
                    {
                        ElledexViewEventArgs.EntryID = oCont?.EntryID;
                    }

                    if (btnSender == ElledexViewEventArgs.BarButtonSender.ContactsToMail)
                    {
                        // For ContactsToMail, the result and the arguments are stored before
                        // closing, so the caller of the dialog can read them; other senders keep
                        // the form open.
                        DialogResult = DialogResult.OK;
                        _ElledexViewEventArgsValue = ElledexViewEventArgs;
                        this.Close();
                        ElledexNewMailEvent?.Invoke(this, ElledexViewEventArgs);
                    }
                    else
                    {
                        ElledexNewMailEvent?.Invoke(this, ElledexViewEventArgs);
                    }
                }
            }
            catch (Exception ex)
            {
                ex.Save("");
            }
        }

        private void BarEditItemKategorien_EditValueChanged(object sender, EventArgs e)
        {
            try
            {

                // Wenn Wert gleich "", dann Filter zurücksetzen
                if (Convert.ToString(BarEditItemKategorien.EditValue) == "")
                {
                    // An empty value removes the column filter instead of building one.
                    colCategories.ClearFilter();
                }
                else
                {
                    string filterString = "";
                    var splitEditValue = Convert.ToString(BarEditItemKategorien.EditValue).Split(";");
                    foreach (var item in splitEditValue)
                    {
                        // Trimming and doubling single quotes keep each term a valid criteria
                        // literal, e.g. "A; B's" gives Contains([F], 'A') OR Contains([F],
                        // 'B''s').
                        var currentFilterString = item.Trim().Replace("'", "''");
                        if (filterString == "")
                        {
                            filterString = string.Format("Contains([{0}], '{1}')", colCategories.FieldName, currentFilterString);
                        }
                        else
                        {
                            filterString = filterString + string.Format(" OR Contains([{0}], '{1}')", colCategories.FieldName, currentFilterString);
                        }
                    }

                    colCategories.FilterInfo = new ColumnFilterInfo(filterString);
                }
            }
            catch (Exception ex)
            {
                // Errors here are shown to the user, not only saved like in the mail handler.
                Common.ShowError(ex, true, "");
            }
        }
    }
}
