/*
 * Filters a contacts grid shown in a popup editor as the user types, keeping the popup open. Each
 * typed change applies a find filter over all grid columns and opens the popup if closed, setting
 * a one-shot flag that cancels the next close request.
 */
using PGK.Extensions;
using System;
using System.ComponentModel;
using DevExpress.XtraEditors;
using Elledex.Core;

namespace Elledex.Forms;

public partial class FileCreationForm : XtraForm
{
    private void IndexIsFirmaPopupContainerEdit_EditValueChanged(object sender, EventArgs e)
    {
        // Reacts only to typing: changes before flagShown, without editor focus, or while
        // flagWriteIndexIsFirma is set are ignored.
        if (flagShown && IndexIsFirmaPopupContainerEdit.EditorContainsFocus && !flagWriteIndexIsFirma)
        {
            FilterFirmaIsIndex(IndexIsFirmaPopupContainerEdit.Text);
            if (IndexIsFirmaPopupContainerEdit.IsPopupOpen == false)
            {
                IndexIsFirmaPopupContainerEdit.ShowPopup();
                flagCancelPopupClose = true;
                IndexIsFirmaPopupContainerEdit.Focus();
            }
        }
    }

    private void IndexIsFirmaPopupContainerEdit_QueryCloseUp(object sender, CancelEventArgs e)
    {
        // Cancels exactly one close, then clears the flag so later closes go through.
        e.Cancel = flagCancelPopupClose;
        if (flagCancelPopupClose)
            flagCancelPopupClose = false;
    }

    private void IndexIsFirmaPopupContainerEdit_QueryPopUp(object sender, CancelEventArgs e)
    {
        // The popup is refused until flagShown; its control is attached on first open.
        e.Cancel = !flagShown;
        if (IndexIsFirmaPopupContainerEdit.Properties.PopupControl.IsNull())
            IndexIsFirmaPopupContainerEdit.Properties.PopupControl = PopupContainerControlContacts;
    }

    private void FilterFirmaIsIndex(string text)
    {
        try
        {
            if (PopupGridViewContacts.Columns.Count != 0)
            {
                // "*" makes the find filter search every column; grids without columns are
                // skipped.
                PopupGridViewContacts.OptionsFind.FindFilterColumns = "*";
                PopupGridViewContacts.ApplyFindFilter(text);
            }
        }
        catch (Exception ex)
        {
            ex.Show("");
        }
    }
}
