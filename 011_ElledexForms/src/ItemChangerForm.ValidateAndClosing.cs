/*
 * Validates the form's child controls while the layout's grid lookups are switched to auto-filter
 * search, and keeps the contact lookup's column layout in an XML file. The layout is saved when
 * the form closes and is read back each time the lookup pops up; with no saved file, the popup
 * hides all but the name, department and company columns.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Reactive;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraLayout;
using DevExpress.XtraLayout.Utils;
using Elledex.Core;
using static Elledex.Core.Configuration.Config.AdrFeldBezAndUser;
using Elledex.Core.Items;
using static Elledex.Core.Items.MasterData;
using Elledex.Transfer;
using PostSharp.Patterns.Diagnostics;
using PGK.Extensions;
using static PGK.Extensions.ObjectExtensions;

namespace Elledex.Forms;

public partial class ItemChangerForm : DevExpress.XtraBars.Ribbon.RibbonForm
{
    private bool ValidateChildren()
    {
        // The flag is true only while base validation runs, and the search mode is switched back
        // to auto-search afterwards.
        isTemplateActivated = true;
        IEnumerable<GridLookUpEdit> lookUpEdits = LayoutControl1.Controls.OfType<GridLookUpEdit>();
        lookUpEdits.ForEach(x => x.Properties.SearchMode = GridLookUpSearchMode.AutoFilter);
        var result = base.ValidateChildren();
        isTemplateActivated = false;
        lookUpEdits.ForEach(x => x.Properties.SearchMode = GridLookUpSearchMode.AutoSearch);
        return result;
    }
        

    private void ItemChangerForm_Closing(object sender, CancelEventArgs e)
    {
        // Writes the contact view's layout so the popup handler can find the file next time.
        ItemChangerFormSearchLookUpEditContactView.SaveLayoutToXml(true, "", false, false);
    }

    private void SearchLookUpEditContactSelection_Popup(object sender, EventArgs e)
    {
        if (File.Exists(ItemChangerFormSearchLookUpEditContactView.GetLayoutPath("", false, false)))
        {
            ItemChangerFormSearchLookUpEditContactView.RestoreLayoutFromXml(false, false, "");
        }
        else
        {
            // Without a saved file, hide every column whose field is none of the six listed; the
            // listed columns keep their current visibility.
            foreach (GridColumn column in ItemChangerFormSearchLookUpEditContactView.Columns)
            {
                if (column.FieldName.EqualsNone("FullName", "FirstName", "LastName", "FileAs", "Department", "CompanyName"))
                    column.Visible = false;
            }
        }
    }
}
