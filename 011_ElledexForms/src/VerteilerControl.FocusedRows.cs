/*
 * Resolves the grid's focused and selected rows to contacts in Activity.Verteiler through
 * data-source row indexes, so the picks follow the underlying list rather than the on-screen
 * order. GetFocusedRowsAsContactItems builds on GetFocusedRows and turns each contact into a
 * contact item. Failures become null returns instead of exceptions.
 */
using System;
using System.Collections.Generic;
using DevExpress.XtraBars.Docking;
using Elledex.Core.Items;
using Elledex.Core;

namespace Elledex.Forms;

public partial class VerteilerControl
{
    public ContactItem[] GetFocusedRowsAsContactItems()
    {
        var contactItems = new List<ContactItem>();
        try
        {
            var focusedRows = GetFocusedRows();
            // Null means GetFocusedRows failed; an empty selection still gives an empty array
            // here.
            if (focusedRows.IsNull())
            {
                return null;
            }

            for (int i = 0; i < focusedRows.Length; i++)
            {
                var contact = focusedRows[i];
                // Prefers TryGetContactItem and falls back to AsContactItem when that yields null.
                contactItems.Add(contact.TryGetContactItem().IfNull(() => contact.AsContactItem()).IfNull(contact.AsContactItem()));
            }
        }
        catch (Exception)
        {
            return null;
        }

        return contactItems.ToArray();
    }

    public XPOContact GetFocusedRow()
    {
        try
        {
            // A negative index means no data row is focused.
            int index = VerteilerGridView.GetFocusedDataSourceRowIndex();
            if (index >= 0)
            {
                return Activity.Verteiler[index];
            }

            return null;
        }
        catch (Exception ex)
        {
            ex.Save();
            return null;
        }
    }

    public XPOContact[] GetFocusedRows()
    {
        var contacts = new List<XPOContact>();
        try
        {
            var selectedRows = VerteilerGridView.GetSelectedRows();
            foreach (var rowHandle in selectedRows)
            {
                // Row handles are converted to list indexes, and negative ones are skipped.
                int index = VerteilerGridView.GetDataSourceRowIndex(rowHandle);
                if (index > -1)
                {
                    contacts.Add(Activity.Verteiler[index]);
                }
            }
        }
        catch (Exception ex)
        {
            ex.Save();
            return null;
        }

        return contacts.ToArray();
    }

    public void SetParentTextCount()
    {
        try
        {
            if (!Parent.IsDisposed && Parent.IsOfType<ControlContainer>())
            {
                int count = VerteilerGridView.DataRowCount;
                string text = "Verteiler Extern";
                // For example, five rows give "Verteiler Extern (5)", while zero rows leave the
                // bare title.
                if (count > 0)
                {
                    text = "{0} ({1})".FormatWith(text, count);
                }

                Parent.Cast<ControlContainer>().Panel.Text = text;
            }
        }
        catch (Exception)
        {
        }
    }
}
