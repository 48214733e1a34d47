/*
 * Grid and lookup event handlers for the master data form, plus a clipboard text reader; the
 * editor handler reopens the cell editor and, for memo editors, reloads the cell text with Windows
 * line breaks.
 */
using System;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms;

partial class MasterDataForm
{
    private void GridViewMain_ShownEditor(object sender, EventArgs e
        )
    {
        try
        {
            // The flag stops re-entry, since the ShowEditor call below can raise this event again;
            // the finally block clears it even after an error.
            if(isShownEditor)
                return;
            
            var gv = (GridView)sender;
            isShownEditor = true;
            edit = gv.ActiveEditor as MemoEdit;
            if (ObjectExtensions.IsNotNull(edit))
            {
                gv.LayoutChanged();
                gv.ShowEditor();
                // For example "a\nb" becomes "a\r\nb" so the memo editor shows two lines; an empty
                // cell gives an empty string.
                gv.ActiveEditor.Text = gv.GetFocusedDisplayText().IsNotEmpty() ? gv.GetFocusedDisplayText().Replace("\n", "\r\n") : string.Empty;
                edit = null;
            }
            else
            {
                gv.LayoutChanged();
                gv.ShowEditor();
            }
        }
        catch (Exception ex)
        {
            ex.Show("");
        }
        finally
        {
            isShownEditor = false;
        }
    }
    
    private void GridViewMain_KeyUp(object sender, KeyEventArgs e)
    {
        if (e.KeyCode == Keys.Delete)
        {
            DeleteSelectedEntries((GridView)sender);
        }
    }
    
    private void RepositoryItemLookUpEditZuständigkeit_KeyUp(object sender, KeyEventArgs e)
    {
        var lookUpEdit = (LookUpEdit)sender;
        if (e.KeyCode == Keys.Delete)
        {
            lookUpEdit.EditValue = "";
        }
    }
    
    private static string GetClipboardData()
    {
        var iData = Clipboard.GetDataObject();
        if(iData is null)
        {
            return "";
        }
        // Returns an empty string when the clipboard holds no data object or no text format.
        return iData.GetDataPresent("Text") ? Conversions.ToString(iData.GetData("Text")) : "";
    }
}
