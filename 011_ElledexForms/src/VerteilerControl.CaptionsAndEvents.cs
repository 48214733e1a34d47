/*
 * Sets up the contacts grid when the control's handle is created. It loads format rules, binds the
 * type image combo, applies column captions and metadata, restores the saved layout, sorts by
 * recipient type and hooks the parent form's closing. Captions come from the column's EasyInfo
 * attribute, and an entry in Stt.Captions keyed by the upper-cased name replaces them. The layout
 * is saved back only when the user closes the form.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Reactive.Linq;
using System.Windows.Forms;
using PGK.Extensions;
using DevExpress.XtraEditors;
using DevExpress.Xpo;
using DevExpress.Xpo.Metadata;
using DevExpress.XtraGrid;
using DevExpress.XtraBars;

using Elledex.Core;
using Elledex.Transfer;
using Elledex.Contracts;
using Elledex.Enums;
using Elledex.Core.Items;
using DevExpress.LookAndFeel;
using Elledex.SearchEngine;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
    public partial class VerteilerControl : DevExpress.XtraEditors.XtraUserControl
    {
        private void VerteilerControl_HandleCreated(object sender, System.EventArgs e)
        {
            this.VerteilerGridView.LoadFormatRules();
            // Binds the first three image combo items to the recipient types by position; the items
            // must already exist in this order (contact, address book, category).
            RepositoryItemImageComboBox1.Items[0].Value = VerteilerType.Contact;
            RepositoryItemImageComboBox1.Items[1].Value = VerteilerType.OAB;
            RepositoryItemImageComboBox1.Items[2].Value = VerteilerType.Category;

            LoadCaptions();

            VerteilerGridView.RestoreLayoutFromXml(false, false, "");

            // Set after the layout restore, so the grid is sorted by recipient type whatever the
            // restored layout held.
            colVerteilerType.SortOrder = DevExpress.Data.ColumnSortOrder.Ascending;
            LoadEvents();
        }

        private void LoadCaptions()
        {
            XPClassInfo xpClassinfo = XpoDefault.Session.GetClassInfo<XPOContact>();

            VerteilerGridView.Columns.AsEnumerable().Where(col => col.GetEasyInfo() != null).
                ForEach(col =>
                {
                    EasyInfoAttribute info = col.GetEasyInfo();
                    col.Caption = info.HeaderText;

                    // The lookup key is the upper-cased attribute name, so settings keys must be
                    // upper case to match.
                    if (VerteilerControl.Stt.Captions.ContainsKey(info.Name.ToUpper()))
                        col.Caption = VerteilerControl.Stt.Captions[info.Name.ToUpper()];

                    col.ToolTip = info.ToolTip;

                    // Visibility, width and position are applied only when the name resolves to a
                    // member of XPOContact. Otherwise the column gets just its caption and
                    // tooltip.
                    XPMemberInfo member = xpClassinfo.FindMember(info.Name) as XPMemberInfo;
                    if (member != null)
                    {
                        // A Browsable attribute on the member wins; without one the attribute's
                        // Visible flag decides.
                        col.Visible = member.GetAttributeValue<BrowsableAttribute>()?.Browsable ?? info.Visible;
                        col.Width = info.Width;
                        col.VisibleIndex = info.VisibleIndex;
                    }
                });
        }

        private void LoadEvents()
        {
            try
            {
                // Subscribes only when the control sits on a form. The subscription goes into
                // dispColl so it can be disposed with that collection.
                if (this.FindForm().IsNotNull())
                    this.dispColl.Add(ControlExtension.GetEventAsObservable<System.Windows.Forms.FormClosingEventArgs>(base.ParentForm, "FormClosing")
                                .Where(ee => ((System.Windows.Forms.FormClosingEventArgs)ee.EventArgs).CloseReason == CloseReason.UserClosing)
                                .Subscribe(ee =>
                                {
                                    VerteilerGridView.SaveLayoutToXml();
                                }));
            }
            catch (Exception ex)
            {
                // Failures are recorded and swallowed, so setup on handle creation continues.
                MiscellaneousExtension.Save(ex, "");
            }
        }

        private void VerteilerGridView_DoubleClick(object sender, System.EventArgs e)
        {
            EditVerteilerContact();
        }
    }
}
