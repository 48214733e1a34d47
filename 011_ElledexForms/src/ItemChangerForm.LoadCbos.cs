/*
 * Prepares the item changer form's lookup fields and handles validation of the address field
 * lookups. LoadCbosActivity and LoadCbosContact each take the six index layout items of their view
 * and configure them from OIConfig.Documents.Index. An entry with a blank name, or the one marked
 * as the firm index, is hidden; every other entry gets its name as the label. Both methods then
 * bind the same six index binding sources to masterData. AdrFieldGridLookUpEdit_Validated passes
 * the chosen address field and the number taken from the editor's name to
 * SetAdrFieldTemplateProperties.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reactive;
using System.Windows.Forms;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.BandedGrid;
using DevExpress.XtraLayout;
using DevExpress.XtraLayout.Utils;
using DevExpress.XtraVerticalGrid;
using DevExpress.XtraVerticalGrid.Rows;
using Elledex.Core;
using static Elledex.Core.Common;
using static Elledex.Core.Configuration.Config;
using Elledex.Core.Items;
using Elledex.Enums;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using static System.Windows.Forms.LinkLabel;
using MiscellaneousExtension = PGK.Extensions.MiscellaneousExtension;
using DevExpress.XtraEditors.DXErrorProvider;
using DevExpress.XtraBars;
using DevExpress.Xpo;
using DevExpress.Xpo.DB;

namespace Elledex.Forms
{
    public partial class ItemChangerForm : RibbonForm
    {
        public void LoadCbosActivity()
        {
            // List order is the mapping: entry Index 1 uses element 0, so Index 3 drives
            // LayoutControlItemIndex3, and an Index outside 1 to 6 throws.
            var indexLayoutItems = new List<LayoutControlItem>();
            indexLayoutItems.Add(LayoutControlItemIndex1);
            indexLayoutItems.Add(LayoutControlItemIndex2);
            indexLayoutItems.Add(LayoutControlItemIndex3);
            indexLayoutItems.Add(LayoutControlItemIndex4);
            indexLayoutItems.Add(LayoutControlItemIndex5);
            indexLayoutItems.Add(LayoutControlItemIndex6);
            StatesBindingSource.DataSource = masterData.States;

            // Hides grid rows whose OutlookStatus equals 2.
            GridView5.ActiveFilterString = "OutlookStatus <> 2";
            ZustaendigBindingSource.DataSource = masterData.Users;
            foreach (var index in OIConfig.Documents.Index)
            {
                var li = indexLayoutItems[index.Index - 1];
                // An entry whose number equals IndexIsFirma is hidden even when it has a name.
                if (index.Name.IsEmptyOrWhiteSpace() || OIConfig.Documents.IndexIsFirma == index.Index)
                {
                    // Hidden on the running form but still reachable in layout customization mode.
                    li.Visibility = LayoutVisibility.OnlyInCustomization;
                }
                else
                {
                    // A name such as "Project" becomes "Project:", and an existing trailing colon
                    // is not doubled.
                    li.Text = index.Name.EnsureEndsWith(":");
                }
            }

            Index1BindingSource.DataSource = masterData;

            Index2BindingSource.DataSource = masterData;

            Index3BindingSource.DataSource = masterData;

            Index4BindingSource.DataSource = masterData;

            Index5BindingSource.DataSource = masterData;

            Index6BindingSource.DataSource = masterData;

            // Makes the visibility and text changes made above take effect on the layout.
            indexLayoutItems.ForEach(li => li.Update());
        }

        /// <summary>
        /// Same steps as LoadCbosActivity for the contact view's items, without the states binding
        /// or the grid filter.
        /// </summary>
        public void LoadCbosContact()
        {
            var indexLayoutItems = new List<LayoutControlItem>();
            indexLayoutItems.Add(LayoutControlItemIndex1VorbContact);
            indexLayoutItems.Add(LayoutControlItemIndex2VorbContact);
            indexLayoutItems.Add(LayoutControlItemIndex3VorbContact);
            indexLayoutItems.Add(LayoutControlItemIndex4VorbContact);
            indexLayoutItems.Add(LayoutControlItemIndex5VorbContact);
            indexLayoutItems.Add(LayoutControlItemIndex6VorbContact);
            ZustaendigBindingSource.DataSource = masterData.Users;

            foreach (var index in OIConfig.Documents.Index)
            {
                var li = indexLayoutItems[index.Index - 1];
                if (index.Name.IsEmptyOrWhiteSpace() || OIConfig.Documents.IndexIsFirma == index.Index)
                {
                    li.Visibility = LayoutVisibility.OnlyInCustomization;
                }
                else
                {
                    li.Text = index.Name.EnsureEndsWith(":");
                }
            }

            Index1BindingSource.DataSource = masterData;

            Index2BindingSource.DataSource = masterData;

            Index3BindingSource.DataSource = masterData;

            Index4BindingSource.DataSource = masterData;

            Index5BindingSource.DataSource = masterData;

            Index6BindingSource.DataSource = masterData;

            indexLayoutItems.ForEach(li => li.Update());
        }

        private void AdrFieldGridLookUpEdit_Validated(object sender, EventArgs e)
        {
            // The whole handler is skipped while isTemplateActivated is set.
            if (!isTemplateActivated)
            {
                try
                {
                    // A sender that is not a GridLookUpEdit becomes null and ends the handler.
                    var editor = sender as GridLookUpEdit;
                    if (editor.IsNull())
                        return;
                    // A null or non-string old value counts as "", so an unchanged text returns
                    // before any template work.
                    if ((((BaseEdit)editor).OldEditValue as string ?? "").EquivalentTo(editor.Text))
                        return;
                    // The field number comes from the digits in the editor's name, for example
                    // "AdrField3Edit" gives 3; a name without digits makes the conversion throw,
                    // and the catch reports it.
                    SetAdrFieldTemplateProperties(editor.GetSelectedDataRow() as MasterData.AdrField, Conversions.ToInteger(editor.Name.ExtractDigits()));
                    return;
                }
                catch (Exception ex)
                {
                    ex.Show("");
                }
                finally
                {
                    // Clears the flag on every path out of the try: early return, normal return,
                    // or exception.
                    isTemplateActivated = false;
                }
            }
        }
    }
}
